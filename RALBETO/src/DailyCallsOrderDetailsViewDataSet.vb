''' <summary>
''' Strongly typed DataSet that DailyCallsOrderDetailsViewDataAdapter fills and
''' DailyCallsOrderDetailsViewDataGrid shows: one OrdersDetails table holding the lines of one order
''' with their product, type and packaging. Its columns follow the order in which the adapter reads
''' them.
''' </summary>
Public Class DailyCallsOrderDetailsViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single OrdersDetails table that InitClass adds.
    ''' </summary>
    Private tableOrdersDetails As OrdersDetailsDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
        Get
            Return Me.tableOrdersDetails
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "DailyCallsOrderDetailsViewDataSet"
        Me.Namespace = "http://www.tempuri.org/DailyCallsOrderDetailsView"
        Me.tableOrdersDetails = New OrdersDetailsDataTable()
        Me.Tables.Add(Me.tableOrdersDetails)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always OrdersDetailsRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class OrdersDetailsDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("OrdersDetails")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("OrderID", GetType(Integer))
            Me.Columns.Add("ProductID", GetType(Integer))
            Me.Columns.Add("ProductPLUCode", GetType(String))
            Me.Columns.Add("ProductEANBarcode", GetType(Long))
            Me.Columns.Add("ProductDescription", GetType(String))
            Me.Columns.Add("CyhperType", GetType(String))
            Me.Columns.Add("ProductType", GetType(String))
            Me.Columns.Add("ProductPackaging", GetType(String))
            Me.Columns.Add("OrderItemType", GetType(String))
            Me.Columns.Add("ItemUnitPrice", GetType(Decimal))
            Me.Columns.Add("ItemQuantity", GetType(Decimal))
            Me.Columns.Add("ItemTotalPrice", GetType(Decimal))
            Me.Columns.Add("OrderItemWeight", GetType(Decimal))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddOrdersDetailsRow.
        ''' </summary>
        Public Function NewOrdersDetailsRow() As OrdersDetailsRow
            Return CType(Me.NewRow(), OrdersDetailsRow)
        End Function

        Public Sub AddOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrdersDetailsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OrdersDetailsRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row. The adapter sets most columns by name; the totals it works out itself go
    ''' through the typed properties below.
    ''' </summary>
    Public Class OrdersDetailsRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ItemTotalPrice() As Decimal
            Get
                Return CType(Me("ItemTotalPrice"), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me("ItemTotalPrice") = Value
            End Set
        End Property
    End Class
End Class
