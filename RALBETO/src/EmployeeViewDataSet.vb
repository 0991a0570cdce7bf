''' <summary>
''' Strongly typed DataSet that EmployeeViewDataAdapter fills and EmployeeViewDataGrid shows: one
''' Employee table holding the employees with their position. Its columns follow the order in which
''' the adapter reads them.
''' </summary>
Public Class EmployeeViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single Employee table that InitClass adds.
    ''' </summary>
    Private tableEmployee As EmployeeDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property Employee() As EmployeeDataTable
        Get
            Return Me.tableEmployee
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "EmployeeViewDataSet"
        Me.Namespace = "http://www.tempuri.org/EmployeeView"
        Me.tableEmployee = New EmployeeDataTable()
        Me.Tables.Add(Me.tableEmployee)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always EmployeeRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class EmployeeDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("Employee")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("EmployeeID", GetType(Integer))
            Me.Columns.Add("EmployeeFirstName", GetType(String))
            Me.Columns.Add("EmployeeLastName", GetType(String))
            Me.Columns.Add("EmployeePhone", GetType(String))
            Me.Columns.Add("EmployeePositionID", GetType(Integer))
            Me.Columns.Add("EmployeePosition", GetType(String))
            Me.Columns.Add("EmployeeNote", GetType(String))
            Me.Columns.Add("EmployeeInactive", GetType(Boolean))
            Me.Columns.Add("EmployeeDomainUser", GetType(String))
            Me.Columns.Add("EmployeeMaster", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddEmployeeRow.
        ''' </summary>
        Public Function NewEmployeeRow() As EmployeeRow
            Return CType(Me.NewRow(), EmployeeRow)
        End Function

        Public Sub AddEmployeeRow(ByVal row As EmployeeRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New EmployeeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(EmployeeRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row; the adapter sets its columns by name.
    ''' </summary>
    Public Class EmployeeRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
