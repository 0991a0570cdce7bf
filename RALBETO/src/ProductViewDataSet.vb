''' <summary>
''' Strongly typed DataSet that ProductViewDataAdapter fills and ProductViewDataGrid shows: one
''' Product table holding the products found by code, barcode, description, accounting code and
''' type. Its columns follow the order in which the adapter reads them.
''' </summary>
Public Class ProductViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single Product table that InitClass adds.
    ''' </summary>
    Private tableProduct As ProductDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property Product() As ProductDataTable
        Get
            Return Me.tableProduct
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "ProductViewDataSet"
        Me.Namespace = "http://www.tempuri.org/ProductView"
        Me.tableProduct = New ProductDataTable()
        Me.Tables.Add(Me.tableProduct)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always ProductRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class ProductDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("Product")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("ProductID", GetType(Integer))
            Me.Columns.Add("ProductPLUCode", GetType(String))
            Me.Columns.Add("ProductEANBarcode", GetType(Long))
            Me.Columns.Add("ProductAccountingCode", GetType(String))
            Me.Columns.Add("ProductDescription", GetType(String))
            Me.Columns.Add("CompanyTypeDesc", GetType(String))
            Me.Columns.Add("ProductType", GetType(String))
            Me.Columns.Add("ProductAreaDescription", GetType(String))
            Me.Columns.Add("ProductGroupDescription", GetType(String))
            Me.Columns.Add("CyhperType", GetType(String))
            Me.Columns.Add("ProductTypeID", GetType(Integer))
            Me.Columns.Add("ProductPackagingID", GetType(Integer))
            Me.Columns.Add("ProductPackaging", GetType(String))
            Me.Columns.Add("ProductPrice", GetType(Decimal))
            Me.Columns.Add("ProductWeightBased", GetType(Boolean))
            Me.Columns.Add("ProductInactive", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddProductRow.
        ''' </summary>
        Public Function NewProductRow() As ProductRow
            Return CType(Me.NewRow(), ProductRow)
        End Function

        Public Sub AddProductRow(ByVal row As ProductRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ProductRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(ProductRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row; the adapter sets its columns by name.
    ''' </summary>
    Public Class ProductRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
