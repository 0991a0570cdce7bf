''' <summary>
''' Strongly typed DataSet that LogViewDataAdapter fills and LogViewDataGrid shows: one Log table
''' holding the log entries with their type description and employee name. Its columns follow the
''' order in which the adapter reads them.
''' </summary>
Public Class LogViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single Log table that InitClass adds.
    ''' </summary>
    Private tableLog As LogDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property Log() As LogDataTable
        Get
            Return Me.tableLog
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "LogViewDataSet"
        Me.Namespace = "http://www.tempuri.org/LogView"
        Me.tableLog = New LogDataTable()
        Me.Tables.Add(Me.tableLog)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always LogRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class LogDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("Log")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("fldLogID", GetType(Long))
            Me.Columns.Add("fldLogDateTime", GetType(Date))
            Me.Columns.Add("fldLogTypeID", GetType(Integer))
            Me.Columns.Add("fldLogTypeDescription", GetType(String))
            Me.Columns.Add("fldLogDescription", GetType(String))
            Me.Columns.Add("EmployeeID", GetType(Integer))
            Me.Columns.Add("EmployeeFirstName", GetType(String))
            Me.Columns.Add("EmployeeLastName", GetType(String))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddLogRow.
        ''' </summary>
        Public Function NewLogRow() As LogRow
            Return CType(Me.NewRow(), LogRow)
        End Function

        Public Sub AddLogRow(ByVal row As LogRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New LogRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LogRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row; the adapter sets its columns by name.
    ''' </summary>
    Public Class LogRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
