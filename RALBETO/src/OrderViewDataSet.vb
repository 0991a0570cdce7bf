''' <summary>
''' Strongly typed DataSet that OrderViewDataAdapter fills and OrderViewDataGrid shows: one Orders
''' table holding the orders found by the order search, with customer, employee and the totals
''' worked out from their lines. Its columns follow the order in which the adapter reads them.
''' </summary>
Public Class OrderViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single Orders table that InitClass adds.
    ''' </summary>
    Private tableOrders As OrdersDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property Orders() As OrdersDataTable
        Get
            Return Me.tableOrders
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "OrderViewDataSet"
        Me.Namespace = "http://www.tempuri.org/OrderView"
        Me.tableOrders = New OrdersDataTable()
        Me.Tables.Add(Me.tableOrders)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always OrdersRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class OrdersDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("Orders")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("OrderID", GetType(Integer))
            Me.Columns.Add("EmployeeFirstName", GetType(String))
            Me.Columns.Add("EmployeeLastName", GetType(String))
            Me.Columns.Add("CompanyName", GetType(String))
            Me.Columns.Add("CompanyTel", GetType(String))
            Me.Columns.Add("OrderNo", GetType(String))
            Me.Columns.Add("OrderDiscount", GetType(Decimal))
            Me.Columns.Add("OrderedDate", GetType(Date))
            Me.Columns.Add("OrderPackaged", GetType(Boolean))
            Me.Columns.Add("OrderHalfPackaged", GetType(Boolean))
            Me.Columns.Add("OrderCheckoutDate", GetType(Date))
            Me.Columns.Add("CompanyTruckRunNo", GetType(Integer))
            Me.Columns.Add("FreightCompanyDescription", GetType(String))
            Me.Columns.Add("OrdersLocationDescription", GetType(String))
            Me.Columns.Add("OrderInactive", GetType(Boolean))
            Me.Columns.Add("OrderReady", GetType(Boolean))
            Me.Columns.Add("OrderExported", GetType(Boolean))
            Me.Columns.Add("OrderPrinted", GetType(Boolean))
            Me.Columns.Add("OrderAccountID", GetType(String))
            Me.Columns.Add("OrderTotalCost", GetType(Decimal))
            Me.Columns.Add("OrderTotalWeight", GetType(Decimal))
            Me.Columns.Add("OrderTotalCostWithDiscount", GetType(Decimal))
            Me.Columns.Add("OrderTotalItemOrdered", GetType(Integer))
            Me.Columns.Add("OrderTotalItemPicked", GetType(Integer))
            Me.Columns.Add("OrderTotalItemPickedWeight", GetType(Integer))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddOrdersRow.
        ''' </summary>
        Public Function NewOrdersRow() As OrdersRow
            Return CType(Me.NewRow(), OrdersRow)
        End Function

        Public Sub AddOrdersRow(ByVal row As OrdersRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrdersRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OrdersRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row. The adapter sets most columns by name; the totals it works out itself go
    ''' through the typed properties below.
    ''' </summary>
    Public Class OrdersRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property OrderTotalCost() As Decimal
            Get
                Return CType(Me("OrderTotalCost"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me("OrderTotalCost") = Value
            End Set
        End Property

        Public Property OrderTotalWeight() As Decimal
            Get
                Return CType(Me("OrderTotalWeight"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me("OrderTotalWeight") = Value
            End Set
        End Property

        Public Property OrderTotalCostWithDiscount() As Decimal
            Get
                Return CType(Me("OrderTotalCostWithDiscount"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me("OrderTotalCostWithDiscount") = Value
            End Set
        End Property

        Public Property OrderTotalItemOrdered() As Integer
            Get
                Return CType(Me("OrderTotalItemOrdered"), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me("OrderTotalItemOrdered") = Value
            End Set
        End Property

        Public Property OrderTotalItemPicked() As Integer
            Get
                Return CType(Me("OrderTotalItemPicked"), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me("OrderTotalItemPicked") = Value
            End Set
        End Property

        Public Property OrderTotalItemPickedWeight() As Integer
            Get
                Return CType(Me("OrderTotalItemPickedWeight"), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me("OrderTotalItemPickedWeight") = Value
            End Set
        End Property
    End Class
End Class
