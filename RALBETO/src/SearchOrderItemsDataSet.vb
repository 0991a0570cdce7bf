''' <summary>
''' Strongly typed DataSet that SearchOrderItemsDataAdapter
''' fills and SearchOrderItemsDataGrid shows: one OrdersDetails table holding the order lines found
''' by a text, a product code and a checkout date range. Its columns follow the order in which the
''' adapter reads them.
''' </summary>
Public Class SearchOrderItemsDataSet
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
        Me.DataSetName = "SearchOrderItemsDataSet"
        Me.Namespace = "http://www.tempuri.org/SearchOrderItems"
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
            Me.Columns.Add("OrderedDate", GetType(Date))
            Me.Columns.Add("OrderNo", GetType(String))
            Me.Columns.Add("OrderCheckoutDate", GetType(Date))
            Me.Columns.Add("CompanyName", GetType(String))
            Me.Columns.Add("EmployeeFirstName", GetType(String))
            Me.Columns.Add("EmployeeLastName", GetType(String))
            Me.Columns.Add("OrderNote", GetType(String))
            Me.Columns.Add("OrderInstructions", GetType(String))
            Me.Columns.Add("ProductPLUCode", GetType(String))
            Me.Columns.Add("ItemQuantity", GetType(Decimal))
            Me.Columns.Add("ProductDescription", GetType(String))
            Me.Columns.Add("OrderItemType", GetType(String))
            Me.Columns.Add("OrderItemNote", GetType(String))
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
    ''' Typed row; the adapter sets its columns by name.
    ''' </summary>
    Public Class OrdersDetailsRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
