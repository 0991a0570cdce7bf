''' <summary>
''' Strongly typed DataSet that ProductExceptionsDataAdapter fills: one ProductException table
''' holding the special product prices of the customers. Its columns follow the order in which the
''' adapter reads them.
''' </summary>
Public Class ProductExceptionsDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single ProductException table that InitClass adds.
    ''' </summary>
    Private tableProductException As ProductExceptionDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property ProductException() As ProductExceptionDataTable
        Get
            Return Me.tableProductException
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "ProductExceptionsDataSet"
        Me.Namespace = "http://www.tempuri.org/ProductExceptions"
        Me.tableProductException = New ProductExceptionDataTable()
        Me.Tables.Add(Me.tableProductException)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always ProductExceptionRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class ProductExceptionDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("ProductException")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("CompanyName", GetType(String))
            Me.Columns.Add("ProductPLUCode", GetType(String))
            Me.Columns.Add("ProductDescription", GetType(String))
            Me.Columns.Add("ExceptionPrice", GetType(Decimal))
            Me.Columns.Add("ExceptionStartDate", GetType(Date))
            Me.Columns.Add("ExceptionEndDate", GetType(Date))
            Me.Columns.Add("ExceptionDateRequired", GetType(Boolean))
            Me.Columns.Add("ExceptionActive", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddProductExceptionRow.
        ''' </summary>
        Public Function NewProductExceptionRow() As ProductExceptionRow
            Return CType(Me.NewRow(), ProductExceptionRow)
        End Function

        Public Sub AddProductExceptionRow(ByVal row As ProductExceptionRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ProductExceptionRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(ProductExceptionRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row; the adapter sets its columns by name.
    ''' </summary>
    Public Class ProductExceptionRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
