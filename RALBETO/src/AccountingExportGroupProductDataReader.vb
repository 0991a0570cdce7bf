' Runs one parameterized SQL Server query that joins order details with products, species, product
' groups, orders and companies, limited to a checkout date range and one product group, and
' returns the open reader to the caller. Sorting comes from the Order list of OrderAttribute
' entries, which GetOrderString turns into an ORDER BY clause using the column expressions in
' attributeNames, indexed by the Attribute enum. Optional Filter text is placed at the start of
' the WHERE clause. Open reads both Order and Filter when it runs, so set them before calling it.
' Dispose, also reached through Close, closes the reader, then the connection, then the data
' store.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Deklarit.Data

Public Class AccountingExportGroupProductDataReader
    Implements IDisposable
    ' Filter condition
    Private filterCondition As String
    ''' <summary>
    ''' Holds what QueryHelper.AddFilterString returned for the current Filter; while it is Nothing
    ''' it joins the SQL as empty text.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ' Order conditions
    Private orderString As String
    Private orderArray As ArrayList
    ''' <summary>
    ''' Lets Dispose release resources once per Open, however often it is called.
    ''' </summary>
    Private m_Disposed As Boolean
    ' Data store, connection and command
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmOrdersDetailsSelect3 As ReadWriteCommand
    Private OrdersDetailsSelect3 As IDataReader

    ''' <summary>
    ''' Starts with an empty order list, so the query has no ORDER BY until entries are added to
    ''' Order.
    ''' </summary>
    Sub New()
        Init_order_Ordersdetails()
        orderString = GetOrderString(Order)
    End Sub

    Private Sub init_reader()
        ' Releases a previous Open's reader, connection and store if they were not already
        ' disposed, so reuse does not leak them.
        If Not dsDefault Is Nothing Then Dispose()
        Me.Initialize()
        ' Order by
        orderString = GetOrderString(Order)

        dsDefault = New DataStore( _
            New SqlServerHandler(), _
            Configuration.ConnectionString _
            )

        ' Re-arms Dispose for the resources this Open is about to create.
        m_Disposed = False
    End Sub

    ''' <summary>
    ''' Both date bounds are inclusive (&gt;= and &lt;=). The returned reader is the one Dispose
    ''' closes, so it becomes unusable once this object is disposed.
    ''' </summary>
    Public Function Open(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngGroupID As Integer) As IDataReader
        Init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        ' Filter and order text are joined directly into the SQL, while the dates and the group id
        ' go in as parameters.
        cmOrdersDetailsSelect3 = connDefault.GetCommand( _
            "SELECT T1.[OrderID], T5.[OrderNo], T5.[OrderAccountID], T5.[OrderedDate], " & _
            "T5.[OrderCheckoutDate], T5.[CompanyID], T6.[CompanyName], T6.[CompanyCode], " & _
            "T2.[ProductGroupID], T4.[ProductGroupDescription], T6.[CompanyTruckRunNo], " & _
            "T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], " & _
            "T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], " & _
            "T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], " & _
            "T1.[ItemUnitPrice] " & _
            "FROM ((((([OrdersDetails] T1 " & _
            "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " & _
            "LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) " & _
            "LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T2.[ProductGroupID]) " & _
            "INNER JOIN [Orders] T5 ON T5.[OrderID] = T1.[OrderID]) " & _
            "LEFT JOIN [Company] T6 ON T6.[CompanyID] = T5.[CompanyID]) " & _
            "WHERE " & filterString & _
            "  (T5.[OrderCheckoutDate] >= @dteStartCheckoutDate and T5.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T2.[ProductGroupID] = @lngGroupID)" & orderString & _
            "  " _
            , False)

        ' Parameters are added only to a command that has none. Their positions 0, 1 and 2 must
        ' match the SetParameter calls below.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@lngGroupID", SqlDbType.Int))
        End If
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersDetailsSelect3.SetParameter(2, lngGroupID)
        cmOrdersDetailsSelect3.ErrorMask = CType(1, ErrorMask)
        ' CloseConnection makes closing the reader also close its connection.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return OrdersDetailsSelect3
    End Function

    ' IDisposable
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            ' The nested Try/Finally blocks make sure the connection close and Cleanup still run
            ' if closing the reader throws.
            Try
                If Not OrdersDetailsSelect3 Is Nothing Then OrdersDetailsSelect3.Close()
            Finally
                Try
                    If Not connDefault Is Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub

    Public Sub Close()
        Me.Dispose()
    End Sub

    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal ar As ArrayList)
            orderArray = ar
        End Set
    End Property

    ''' <summary>
    ''' Example: OrderNo ascending, then OrderedDate descending, gives " ORDER BY  T5.[OrderNo],
    ''' T5.[OrderedDate] DESC". An empty list gives "". A Nothing list fails at Count, and items
    ''' must be OrderAttribute or the loop's cast fails.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim Str As String = ""
        Dim Sep As String = ""
        If (ListOrder.Count > 0) Then
            Sep = " ORDER BY "
        End If
        Dim attr As OrderAttribute
        For Each attr In ListOrder
            If attr.OrderAttributeAscending Then
                Str &= Sep & " " & attr.OrderAttributeString
            Else
                Str &= Sep & " " & attr.OrderAttributeString & " DESC"
            End If
            Sep = ", "
        Next
        Return Str
    End Function

    Public Property Filter() As String
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            ' The filter fragment is built when Filter is set, not when Open runs.
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    Private Sub Init_order_Ordersdetails()
        Order = New ArrayList()
    End Sub

    ''' <summary>
    ''' Indexes attributeNames by the enum's integer value, so the enum and the array must stay in
    ''' the same order.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal [attribute] As Attribute) As String
        Return attributeNames([attribute])
    End Function

    Protected Sub Cleanup()
        If Not dsDefault Is Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub

    ''' <summary>
    ''' Values 0 to 16 match attributeNames by position. Only 17 of the 21 selected columns can be
    ''' used for sorting.
    ''' </summary>
    Public Enum Attribute
        OrderID
        OrderNo
        OrderAccountID
        OrderedDate
        OrderCheckoutDate
        CompanyID
        CompanyName
        CompanyCode
        ProductGroupID
        ProductGroupDescription
        CompanyTruckRunNo
        SpecieDescription
        ProductPLUCode
        ProductDescription
        OrderItemWeight
        OrderItemQuantity
        ProductWeightBased
    End Enum

    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            ' The column expression is resolved once, at construction, and GetOrderString reads
            ' OrderAttributeString directly.
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' These expressions use the T1 to T6 aliases from the query in Open, so they are valid only
    ''' inside that statement.
    ''' </summary>
    Private Shared attributeNames() As String = { _
        "T1.[OrderID]", "T5.[OrderNo]", "T5.[OrderAccountID]", "T5.[OrderedDate]", "T5.[OrderCheckoutDate]", "T5.[CompanyID]", _
        "T6.[CompanyName]", "T6.[CompanyCode]", "T2.[ProductGroupID]", "T4.[ProductGroupDescription]", "T6.[CompanyTruckRunNo]", _
        "T3.[SpecieDescription]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", _
        "T2.[ProductWeightBased]"}
End Class
