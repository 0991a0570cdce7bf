Option Strict Off
Option Explicit On

Imports System
Imports Deklarit.Data
Imports System.Data
Imports System.Data.SqlClient

Imports System.Collections


''' <summary>
''' Builds and runs one SQL Server query that joins order line items to their product, product type,
''' packaging, order and optional company details, limited to an inclusive checkout-date range.
''' Callers may set Filter and Order before calling Open. Open turns the Order list of
''' OrderAttribute entries into an ORDER BY clause and splices it and the filter into the query
''' text. Open makes a fresh DataStore and connection each time and hands back the live reader,
''' which this object still owns. Dispose or Close must follow, and they close the reader, the
''' connection and the DataStore in that order.
''' </summary>
Public Class OrderDataDetailsDateRangeDataReader
    Implements IDisposable
    ''' <summary>
    ''' Raw condition as the caller set it; filterString holds the form returned by
    ''' QueryHelper.AddFilterString, and that form is what goes into the query.
    ''' </summary>
    Private filterCondition As String
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' Built from Order by GetOrderString. It is either empty or starts with " ORDER BY ", so it
    ''' can be appended straight after the date condition.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    ''' <summary>
    ''' Guards Dispose so the reader, connection and DataStore are released at most once per Open.
    ''' </summary>
    Private m_Disposed As Boolean

    Dim dsDefault As Deklarit.Data.DataStore
    Dim connDefault As Deklarit.Data.ReadWriteConnection
    Dim cmOrdersDetailsSelect3 As Deklarit.Data.ReadWriteCommand
    Dim OrdersDetailsSelect3 As System.Data.IDataReader

    ''' <summary>
    ''' Member order matches both attributeNames and the first 21 columns of the SELECT in Open, so
    ''' a member's integer value is both its array index and its column ordinal in the returned
    ''' reader. A new member needs entries in the same position in both places.
    ''' </summary>
    Enum Attribute
        OrderID
        OrderCheckoutDate
        ProductID
        ProductPLUCode
        ProductDescription
        CyhperType
        CompanyTypeDesc
        ProductType
        ProductPackaging
        OrderItemWeightBased
        OrderItemType
        ItemUnitPrice
        ItemQuantity
        OrderItemWeight
        OrderItemQuantity
        ProductPick
        PriceChangeReason
        OrderItemNote
        InPickingList
        OrderDetailsID                  'new to identify the row in the DB table (OrderDetailsID field is in OrdersDetails table) for updating (SET)
        OrderItemPickInfo               'new to store information about the pick
    End Enum

    ''' <summary>
    ''' One sort key for Order. The column text is looked up once at construction, so the entry
    ''' carries the exact aliased column used in ORDER BY.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, _
                       ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = attributeNames(CInt(Me.OrderAttributeName))
        End Sub
        ''' <summary>
        ''' Defaults to ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(CInt(Me.OrderAttributeName))
        End Sub
    End Class

    ''' <summary>
    ''' Runs at the start of every Open, so changes made to Order after construction still reach the
    ''' query. A new DataStore is made each time and released by Cleanup.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        Initialize()
        Me.orderString = GetOrderString(Me.Order)
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
        Me.m_Disposed = False

    End Sub

    ''' <summary>
    ''' Both bounds are inclusive, so an end value at midnight leaves out items checked out later
    ''' that day. filterString sits between WHERE and the date conditions, so any filter must join
    ''' onto them as valid SQL. When Filter was never set, it adds nothing.
    ''' </summary>
    Public Function Open(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As IDataReader
        init_reader()
        connDefault = Me.dsDefault.GetReadWriteConnection
        ' The four INNER JOINs drop line items whose product, product type, packaging or order row
        ' is missing. The two LEFT JOINs keep items whose order has no company, and
        ' CompanyTypeDesc is null for those items.
        cmOrdersDetailsSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], " + _
                                                        "T5.[OrderCheckoutDate], " + _
                                                        "T1.[ProductID], " + _
                                                        "T2.[ProductPLUCode], " + _
                                                        "T2.[ProductDescription], " + _
                                                        "T2.[CyhperType], " + _
                                                        "T7.[CompanyTypeDesc], " + _
                                                        "T3.[ProductType], " + _
                                                        "T4.[ProductPackaging], " + _
                                                        "T1.[OrderItemWeightBased], " + _
                                                        "T1.[OrderItemType], " + _
                                                        "T1.[ItemUnitPrice], " + _
                                                        "T1.[ItemQuantity], " + _
                                                        "T1.[OrderItemWeight], " + _
                                                        "T1.[OrderItemQuantity], " + _
                                                        "T1.[ProductPick], " + _
                                                        "T1.[PriceChangeReason], " + _
                                                        "T1.[OrderItemNote], " + _
                                                        "T1.[InPickingList], " + _
                                                        "T1.[OrderDetailsID], " + _
                                                        "T1.[OrderItemPickInfo], " + _
                                                        "T5.[CompanyID], " + _
                                                        "T2.[ProductTypeID], " + _
                                                        "T2.[ProductPackagingID], " + _
                                                        "T6.[CompanyTypeID] " + _
                                                        "FROM (((((([OrdersDetails] T1 " + _
                                                        "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " + _
                                                        "INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T2.[ProductTypeID]) " + _
                                                        "INNER JOIN [ProductPackaging] T4 ON T4.[ProductPackagingID] = T2.[ProductPackagingID]) " + _
                                                        "INNER JOIN [Orders] T5 ON T5.[OrderID] = T1.[OrderID]) " + _
                                                        "LEFT JOIN [Company] T6 ON T6.[CompanyID] = T5.[CompanyID]) " + _
                                                        "LEFT JOIN [CompanyType] T7 ON T7.[CompanyTypeID] = T6.[CompanyTypeID]) WHERE " + filterString + _
                                                        "  T5.[OrderCheckoutDate] >= @dteStartCheckoutDate and " + _
                                                        "T5.[OrderCheckoutDate] <= @dteEndCheckoutDate" + _
                                                        orderString + _
                                                        "  ", _
                                                        False)
        ' Parameters are added only when the command has none, so it never carries duplicates. The
        ' adding order makes index 0 the start date and index 1 the end date for the calls below.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)

        cmOrdersDetailsSelect3.ErrorMask = Deklarit.Data.ErrorMask.ValueOutOfRange

        ' CloseConnection ties the connection to the reader, so closing the reader also closes the
        ' connection. Dispose still closes both explicitly.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Open = OrdersDetailsSelect3
    End Function

    ''' <summary>
    ''' Each later step sits in a Finally, so the connection and DataStore are released even if
    ''' closing the reader throws. A reader or connection that Open never assigned is skipped.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Me.m_Disposed Then
            Me.m_Disposed = True
            Try
                If OrdersDetailsSelect3 IsNot Nothing Then OrdersDetailsSelect3.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as Dispose.
    ''' </summary>
    Public Sub [Close]()
        Dispose()
    End Sub

    ''' <summary>
    ''' Example: OrderID ascending then ProductDescription descending gives " ORDER BY
    ''' T1.[OrderID],  T2.[ProductDescription] DESC". An empty list gives an empty string, so the
    ''' query has no ORDER BY. The list must not be Nothing, because its Count is read first.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim orderString As String = ""
        Dim sComma As String = ""
        Dim aThisOrderAttribute As OrderAttribute

        If ListOrder.Count > 0 Then sComma = " ORDER BY "

        For Each aThisOrderAttribute In ListOrder
            If aThisOrderAttribute.OrderAttributeAscending Then
                orderString = orderString & sComma & " " & aThisOrderAttribute.OrderAttributeString
            Else
                orderString = orderString + sComma + " " + aThisOrderAttribute.OrderAttributeString + " DESC"
            End If

            ' From the second key on, keys are joined by a comma instead of the ORDER BY keyword.
            sComma = ", "
        Next

        Return orderString
    End Function

    Public Property Filter() As String
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            Me.filterCondition = Value
            ' Recomputed on every set, so the last assignment before Open is the one used.
            Me.filterString = Deklarit.Data.QueryHelper.AddFilterString(Me.filterCondition)
        End Set
    End Property

    ''' <summary>
    ''' Holds OrderAttribute entries. Open reads this list only while building the query, so keys
    ''' added afterwards do not affect a reader that was already returned.
    ''' </summary>
    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property
    Private Sub Init_order_Ordersdetails()
        Order = New ArrayList
    End Sub

    ''' <summary>
    ''' Shared lookup used by OrderAttribute and GetAttributeName. Its indexes follow the Attribute
    ''' enum.
    ''' </summary>
    Private Shared attributeNames() As String = _
                        {"T1.[OrderID]", _
                         "T5.[OrderCheckoutDate]", _
                         "T1.[ProductID]", _
                         "T2.[ProductPLUCode]", _
                         "T2.[ProductDescription]", _
                         "T2.[CyhperType]", _
                         "T7.[CompanyTypeDesc]", _
                         "T3.[ProductType]", _
                         "T4.[ProductPackaging]", _
                         "T1.[OrderItemWeightBased]", _
                         "T1.[OrderItemType]", _
                         "T1.[ItemUnitPrice]", _
                         "T1.[ItemQuantity]", _
                         "T1.[OrderItemWeight]", _
                         "T1.[OrderItemQuantity]", _
                         "T1.[ProductPick]", _
                         "T1.[PriceChangeReason]", _
                         "T1.[OrderItemNote]", _
                         "T1.[InPickingList]", _
                         "T1.[OrderDetailsID]", _
                         "T1.[OrderItemPickInfo]"}

    ''' <summary>
    ''' Gives the aliased column text for an Attribute, the same text Open selects for it.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        GetAttributeName = attributeNames(CInt(attribute))
    End Function
    ''' <summary>
    ''' Starts with an empty sort list, so unless Order is changed the query has no ORDER BY and
    ''' rows come back in whatever order SQL Server returns.
    ''' </summary>
    Public Sub New()
        Init_order_Ordersdetails()
        Me.orderString = GetOrderString(Order)
    End Sub
    ''' <summary>
    ''' Frees the DataStore that init_reader created. Dispose calls it as the last step.
    ''' </summary>
    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub
End Class
