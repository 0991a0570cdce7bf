Option Strict Off
Option Explicit On 

Imports Deklarit.Data
Imports System.Data.SqlClient

''' <summary>
''' Runs one parameterised SQL query that joins order lines to their product, location, area, type,
''' order, company and company type, and returns a live IDataReader for a checkout date range.
''' Callers set Filter and Order before calling Open. The filter text goes ahead of the fixed WHERE
''' conditions, and the ORDER BY suffix is rebuilt from Order each time Open runs. Open keeps the
''' connection, command and reader in fields, so each instance holds one reader at a time. Dispose
''' or Close releases the reader, the connection and the data store in that order.
''' </summary>
Public Class ProductionLevelReportDataReader
Implements IDisposable
    ''' <summary>
    ''' The sort list starts empty, so Open adds no ORDER BY until callers put OrderAttribute
    ''' entries into Order.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init_order_Ordersdetails()
        orderString = GetOrderString(Order)
    End Sub
    ''' <summary>
    ''' Runs at the start of every Open. It clears the disposed flag so Dispose works again after
    ''' reuse, recomputes the sort suffix from the current Order list, and builds a new DataStore
    ''' from the configured connection string.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        Initialize()
        orderString = GetOrderString(Order)
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False
    End Sub
    ''' <summary>
    ''' Both bounds are inclusive. If the end bound carries a midnight time, orders checked out
    ''' later that same day are left out. Company is a LEFT JOIN, but the name test compares against
    ''' NULL for lines whose order has no matching company, so those lines are dropped too.
    ''' </summary>
    Public Function Open(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date) _
    As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        ' filterString is placed directly before the date condition, so any text it holds has to
        ' supply its own joining AND. When no filter was set it is Nothing, and it concatenates as
        ' empty text.
        cmOrdersDetailsSelect3 = connDefault.GetCommand("SELECT " & _
            "T2.[ProductPLUCode], " & _
            "T2.[ProductAccountingCode], " & _
            "T2.[ProductDescription], " & _
            "T2.[ProductTypeID], " & _
            "T5.[ProductType], " & _
            "T1.[OrderItemType], " & _
            "T1.[ItemQuantity], " & _
            "T1.[OrderItemQuantity], " & _
            "T1.[OrderItemWeight], " & _
            "T1.[OrderItemNote], " & _
            "T3.[ProductLocationDescription], " & _
            "T4.[ProductAreaDescription], " & _
            "T4.[ProductAreaSortOrder], " & _
            "T7.[CompanyTypeID], " & _
            "T8.[CompanyTypeDesc], " & _
            "T7.[CompanyTruckRunNo], " & _
            "T7.[CompanyDeliveryPriority], " & _
            "T6.[CompanyID], " & _
            "T7.[CompanyName], " & _
            "T1.[OrderID], " & _
            "T6.[OrderNo], " & _
            "T6.[OrderInstructions], " & _
            "T2.[ProductCurrentQTY], " & _
            "T2.[ProductCurrentWeight], " & _
            "T1.[ProductID], " & _
            "T2.[ProductLocationID], " & _
            "T2.[ProductAreaID], " & _
            "T1.[ProductPick], " & _
            "T6.[OrderCheckoutDate] " & _
        "FROM " & _
            "(((((((" & _
            "[OrdersDetails] T1 " & _
            "INNER JOIN " & _
            "[Product] T2 " & _
            "ON T2.[ProductID] = T1.[ProductID]) " & _
            "LEFT JOIN " & _
            "[ProductLocation] T3 " & _
            "ON T3.[ProductLocationID] = T2.[ProductLocationID]) " & _
            "LEFT JOIN " & _
            "[ProductArea] T4 " & _
            "ON T4.[ProductAreaID] = T2.[ProductAreaID]) " & _
            "INNER JOIN " & _
            "[ProductType] T5 " & _
            "ON T5.[ProductTypeID] = T2.[ProductTypeID]) " & _
            "INNER JOIN " & _
            "[Orders] T6 " & _
            "ON T6.[OrderID] = T1.[OrderID]) " & _
            "LEFT JOIN " & _
            "[Company] T7 " & _
            "ON T7.[CompanyID] = T6.[CompanyID]) " & _
            "LEFT JOIN " & _
            "[CompanyType] T8 " & _
            "ON T8.[CompanyTypeID] = T7.[CompanyTypeID]) " & _
        "WHERE " & _
            filterString & _
            "  (T6.[OrderCheckoutDate] >= @dteStartCheckoutDate and T6.[OrderCheckoutDate] <= " & _
            "@dteEndCheckoutDate) AND (T1.[ProductPick] = 0) AND (T7.[CompanyName] <> 'RETAIL " & _
            "CHRISTMAS ORDERS')" & _
            orderString & _
            "  ", False)
        ' Parameters are added only when the collection is empty, so a command that already has
        ' them gets no duplicates. Values are then set by position: 0 is the start and 1 is the
        ' end, in the order they were added.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count() = 0 Then
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersDetailsSelect3.ErrorMask = 1

        ' CloseConnection makes closing the returned reader also close its connection. The data
        ' store is released only by Dispose or Close on this object.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return OrdersDetailsSelect3
    End Function
    ''' <summary>
    ''' Calls after the first do nothing. The nested Try/Finally blocks still close the connection
    ''' and run Cleanup when closing the reader throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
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
    Public Sub Close()
        Dispose()
    End Sub
    ''' <summary>
    ''' Pairs a sortable column with a direction. The SQL column text is looked up once, at
    ''' construction, from attributeNames by the enum value.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal attributeName As Attribute, ByVal ascending As Boolean)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = ascending
            Me.OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub
        ''' <summary>
        ''' Sorts ascending when no direction is given.
        ''' </summary>
        Public Sub New(ByVal attributeName As Attribute)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub
    End Class
    ''' <summary>
    ''' Each member's numeric value indexes attributeNames, so members must keep the same order as
    ''' that array, with 24 entries on each side.
    ''' </summary>
    Public Enum Attribute
        ProductPLUCode
        ProductAccountingCode
        ProductDescription
        ProductTypeID
        ProductType
        OrderItemType
        ItemQuantity
        OrderItemQuantity
        OrderItemWeight
        OrderItemNote
        ProductLocationDescription
        ProductAreaDescription
        ProductAreaSortOrder
        CompanyTypeID
        CompanyTypeDesc
        CompanyTruckRunNo
        CompanyDeliveryPriority
        CompanyID
        CompanyName
        OrderID
        OrderNo
        OrderInstructions
        ProductCurrentQTY
        ProductCurrentWeight
    End Enum
    Private filterCondition As String
    ''' <summary>
    ''' Holds the SQL fragment made from the Filter text, and only Open reads it.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    Private orderString As String
    Private orderArray As ArrayList
    Private m_Disposed As Boolean
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmOrdersDetailsSelect3 As ReadWriteCommand
    Private OrdersDetailsSelect3 As IDataReader

    ''' <summary>
    ''' These column names carry the T1 to T8 aliases from Open's FROM clause, so sort columns
    ''' resolve against the same joined tables.
    ''' </summary>
    Private Shared attributeNames() As String = New String() { _
        "T2.[ProductPLUCode]", _
        "T2.[ProductAccountingCode]", _
        "T2.[ProductDescription]", _
        "T2.[ProductTypeID]", _
        "T5.[ProductType]", _
        "T1.[OrderItemType]", _
        "T1.[ItemQuantity]", _
        "T1.[OrderItemQuantity]", _
        "T1.[OrderItemWeight]", _
        "T1.[OrderItemNote]", _
        "T3.[ProductLocationDescription]", _
        "T4.[ProductAreaDescription]", _
        "T4.[ProductAreaSortOrder]", _
        "T7.[CompanyTypeID]", _
        "T8.[CompanyTypeDesc]", _
        "T7.[CompanyTruckRunNo]", _
        "T7.[CompanyDeliveryPriority]", _
        "T6.[CompanyID]", _
        "T7.[CompanyName]", _
        "T1.[OrderID]", _
        "T6.[OrderNo]", _
        "T6.[OrderInstructions]", _
        "T2.[ProductCurrentQTY]", _
        "T2.[ProductCurrentWeight]" _
    }

    ''' <summary>
    ''' Example: ProductAreaSortOrder ascending, then CompanyDeliveryPriority descending, gives "
    ''' ORDER BY  T4.[ProductAreaSortOrder],  T7.[CompanyDeliveryPriority] DESC". An empty list
    ''' returns an empty string.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim orderItem As OrderAttribute
        Dim orderList As String = ""
        Dim orderDelimiter As String = ""
        If (ListOrder.Count > 0) Then
            orderDelimiter = " ORDER BY "
        End If
        For Each orderItem In ListOrder
            If (orderItem.OrderAttributeAscending) Then
                orderList = orderList & orderDelimiter & " " & _
                orderItem.OrderAttributeString
            Else
                orderList = orderList & orderDelimiter & " " & _
                orderItem.OrderAttributeString & " DESC"
            End If
            ' After the first item the delimiter becomes a comma, so ORDER BY appears only once.
            orderDelimiter = ", "
        Next
        Return orderList
    End Function
    ''' <summary>
    ''' Get returns the raw text exactly as it was set, while the translated fragment is stored
    ''' separately.
    ''' </summary>
    Public Property Filter() As String
        Set(ByVal Value As String)
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
        Get
            Return (filterCondition)
        End Get
    End Property
    Private Sub Init_order_Ordersdetails()
        Order = New ArrayList
    End Sub
    ''' <summary>
    ''' Returns the same alias-qualified column text that ORDER BY uses for that enum value.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
        Return (attributeNames(attributeValue))
    End Function

    ''' <summary>
    ''' The list is kept by reference, so edits made after setting it still affect the next Open,
    ''' which reads it when building the sort suffix.
    ''' </summary>
    Public Property Order() As ArrayList
        Set(ByVal Value As ArrayList)
            Me.orderArray = Value
        End Set
        Get
            Return (orderArray)
        End Get
    End Property

    ''' <summary>
    ''' Disposes only the data store. Dispose has already closed the reader and the connection
    ''' before this runs.
    ''' </summary>
    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub
End Class
