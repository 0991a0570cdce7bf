''' <summary>
''' Strongly typed DataSet that SuburbSearchDataAdapter fills and
''' SuburbSearchDataGrid shows: one Suburb table holding the suburbs whose name contains a search
''' text. Its columns follow the order in which the adapter reads them.
''' </summary>
Public Class SuburbSearchDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single Suburb table that InitClass adds.
    ''' </summary>
    Private tableSuburb As SuburbDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property Suburb() As SuburbDataTable
        Get
            Return Me.tableSuburb
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "SuburbSearchDataSet"
        Me.Namespace = "http://www.tempuri.org/SuburbSearch"
        Me.tableSuburb = New SuburbDataTable()
        Me.Tables.Add(Me.tableSuburb)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always SuburbRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class SuburbDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("Suburb")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("SuburbID", GetType(Integer))
            Me.Columns.Add("SuburbName", GetType(String))
            Me.Columns.Add("SuburbPostcode", GetType(String))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddSuburbRow.
        ''' </summary>
        Public Function NewSuburbRow() As SuburbRow
            Return CType(Me.NewRow(), SuburbRow)
        End Function

        Public Sub AddSuburbRow(ByVal row As SuburbRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SuburbRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(SuburbRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row; the adapter sets its columns by name.
    ''' </summary>
    Public Class SuburbRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
