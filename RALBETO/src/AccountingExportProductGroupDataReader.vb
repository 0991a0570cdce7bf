Public Class AccountingExportProductGroupDataReader
    Implements IDisposable

#Region "Member Variables"
    ''' <summary>
    ''' Pairs a column from the Attribute enum with a sort direction. The constructors resolve the
    ''' SQL column text once, so GetOrderString can build the ORDER BY clause without looking up the
    ''' enum again.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal attributeName As Attribute, ByVal ascending As Boolean)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = ascending
            OrderAttributeString = attributeNames(CInt(OrderAttributeName))
        End Sub
        ''' <summary>
        ''' The overload without a direction always sorts ascending.
        ''' </summary>
        Public Sub New(ByVal attributeName As Attribute)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = True
            OrderAttributeString = attributeNames(CInt(OrderAttributeName))
        End Sub
    End Class
    Public Enum Attribute
        OrderID
        OrderNo
        OrderAccountID
        OrderedDate
        OrderCheckoutDate
        CompanyID
        CompanyCode
        CompanyName
        GroupID
        GroupName
        CompanyTruckRunNo
        SpecieDescription
        ProductPLUCode
        ProductDescription
        OrderItemWeight
        OrderItemQuantity
        ProductWeightBased
    End Enum

    ''' <summary>
    ''' Filter keeps the caller's raw condition here, and keeps the text derived from it in
    ''' filterString, which Open splices into the WHERE clause.
    ''' </summary>
    Dim filterCondition As String
    Dim filterString As String
    Dim filterStringCond As String
    ''' <summary>
    ''' This holds the ORDER BY text. init_reader rebuilds it from Order on every Open, so changes
    ''' to Order take effect on the next Open.
    ''' </summary>
    Dim orderString As String
    Dim orderArray As ArrayList
    Dim m_Disposed As Boolean
#End Region

#Region "DataStores and Connections"
    Dim dsDefault As Deklarit.Data.DataStore
    Dim connDefault As Deklarit.Data.ReadWriteConnection
    Dim cmOrdersDetailsSelect3 As Deklarit.Data.ReadWriteCommand
    Dim OrdersDetailsSelect3 As System.Data.IDataReader
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Order starts as an empty list, which gives an empty ORDER BY clause. If Order is later set
    ''' to Nothing, GetOrderString will fail when it reads Count.
    ''' </summary>
    Public Sub New()
        Init_order_Ordersdetails()
        orderString = GetOrderString(Me.Order)
    End Sub

    ''' <summary>
    ''' init_reader resets the disposed flag and creates a new DataStore, so one instance can be
    ''' opened again after it has been disposed.
    ''' </summary>
    Private Sub init_reader()
        Initialize()
        orderString = GetOrderString(Me.Order)
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False
    End Sub
#End Region

#Region "Datareader"
    ''' <summary>
    ''' Both date bounds are inclusive because the query uses &gt;= and &lt;=. The group test runs
    ''' against the LEFT JOINed Company row, so orders with no company never match.
    ''' </summary>
    Public Function Open(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngGroupID As Integer) As System.Data.IDataReader
        Dispose()
        init_reader()

        connDefault = dsDefault.GetReadWriteConnection

        ' Columns 0 to 16 follow the order of the Attribute enum. ProductID, SpecieCode,
        ' OrderItemWeightBased and ItemUnitPrice come after them at ordinals 17 to 20 and have no
        ' enum member. Nothing is placed between the WHERE keyword and the date condition except
        ' filterString, so the filter text must join cleanly onto that condition.
        cmOrdersDetailsSelect3 = connDefault.GetCommand( _
                "SELECT T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[GroupID], T6.[GroupName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) LEFT JOIN [Group] T6 ON T6.[GroupID] = T5.[GroupID]) WHERE " + Me.filterString + _
                "  (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[GroupID] = @lngGroupID)" + orderString + _
                "  ", False)

        ' Parameters are added only when the command has none. Their order must match indexes 0, 1
        ' and 2 used by the Set calls below.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lngGroupID", SqlDbType.Int))
        End If

        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersDetailsSelect3.SetParameter(2, lngGroupID)
        cmOrdersDetailsSelect3.ErrorMask = Deklarit.Data.ErrorMask.NoOverflowException
        ' CloseConnection ties the connection to the reader, so the connection closes when the
        ' caller closes the reader.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        Return OrdersDetailsSelect3
    End Function

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' The flag is set before any close runs, so a second Dispose or Close does nothing.
        If Me.m_Disposed = False Then
            Me.m_Disposed = True
            ' The nested Finally blocks make sure the connection close and the DataStore disposal
            ' still run if closing the reader throws.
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

    Sub Close()
        Dispose()
    End Sub
#End Region

#Region "Order and Filter Functions"
    Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' For example, [CompanyName ascending, OrderItemWeight descending] gives " ORDER BY
    ''' T5.[CompanyName],  T1.[OrderItemWeight] DESC". The first item gets the ORDER BY prefix and
    ''' each later item gets a comma. An empty list returns "".
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim Result As String = ""
        Dim separator As String = ""

        If ListOrder.Count > 0 Then separator = " ORDER BY "
        For Each ord As OrderAttribute In ListOrder
            If ord.OrderAttributeAscending Then
                Result = Result & separator & " " & ord.OrderAttributeString
            Else
                Result = Result & separator & " " & ord.OrderAttributeString & " DESC"
            End If
            separator = ", "
        Next
        Return Result
    End Function

    Property Filter() As String
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            ' filterString is recomputed each time Filter is set. Until then it is Nothing, and
            ' string concatenation treats Nothing as empty text, so the query adds nothing.
            filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    Private Sub Init_order_Ordersdetails()
        Order = New ArrayList()
    End Sub
#End Region

#Region "Attribute Functions"
    ''' <summary>
    ''' The array is indexed by the Attribute value through CInt. Any new enum member needs its
    ''' entry at the same position here, or the names shift and run out of range.
    ''' </summary>
    Private Shared attributeNames() As String = New String() _
        {"T1.[OrderID]", "T4.[OrderNo]", "T4.[OrderAccountID]", "T4.[OrderedDate]", "T4.[OrderCheckoutDate]", "T4.[CompanyID]", "T5.[CompanyCode]", "T5.[CompanyName]", "T5.[GroupID]", "T6.[GroupName]", "T5.[CompanyTruckRunNo]", "T3.[SpecieDescription]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T2.[ProductWeightBased]"}

    Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
        Return attributeNames(CInt(attributeValue))
    End Function
#End Region

#Region "Cleanup Functions"
    Protected Overloads Sub Cleanup()
        If Not dsDefault Is Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub
#End Region
End Class
