''' <summary>
''' Strongly typed DataSet that DailyCallDataAdapter fills and DailyCallDataGrid shows: one
''' CompanyContact table holding the active, not completed contacts to call on a chosen weekday. Its
''' columns follow the order in which the adapter reads them.
''' </summary>
Public Class DailyCallDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single CompanyContact table that InitClass adds.
    ''' </summary>
    Private tableCompanyContact As CompanyContactDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    Public ReadOnly Property CompanyContact() As CompanyContactDataTable
        Get
            Return Me.tableCompanyContact
        End Get
    End Property

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        Me.DataSetName = "DailyCallDataSet"
        Me.Namespace = "http://www.tempuri.org/DailyCall"
        Me.tableCompanyContact = New CompanyContactDataTable()
        Me.Tables.Add(Me.tableCompanyContact)
    End Sub

    ''' <summary>
    ''' Typed table whose rows are always CompanyContactRow, because NewRowFromBuilder creates
    ''' that type.
    ''' </summary>
    Public Class CompanyContactDataTable
        Inherits DataTable

        Friend Sub New()
            MyBase.New("CompanyContact")
            InitClass()
        End Sub

        '''<summary>
        '''Adds the columns, named as the grids' table styles map them and typed as the
        '''adapter reads them.
        '''</summary>
        Private Sub InitClass()
            Me.Columns.Add("CompanyName", GetType(String))
            Me.Columns.Add("CompanyContactID", GetType(Integer))
            Me.Columns.Add("CompanyContactFirstName", GetType(String))
            Me.Columns.Add("CompanyContactLastName", GetType(String))
            Me.Columns.Add("CompanyContactNo", GetType(String))
            Me.Columns.Add("CompanyContactMonday", GetType(Boolean))
            Me.Columns.Add("CompanyContactTuesday", GetType(Boolean))
            Me.Columns.Add("CompanyContactWednesday", GetType(Boolean))
            Me.Columns.Add("CompanyContactThursday", GetType(Boolean))
            Me.Columns.Add("CompanyContactFriday", GetType(Boolean))
            Me.Columns.Add("CompanyContactCallTime", GetType(String))
            Me.Columns.Add("CompanyContactInactive", GetType(Boolean))
            Me.Columns.Add("CompanyContactCompleted", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' A detached row with every column DBNull; it joins the table through
        ''' AddCompanyContactRow.
        ''' </summary>
        Public Function NewCompanyContactRow() As CompanyContactRow
            Return CType(Me.NewRow(), CompanyContactRow)
        End Function

        Public Sub AddCompanyContactRow(ByVal row As CompanyContactRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CompanyContactRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CompanyContactRow)
        End Function
    End Class

    ''' <summary>
    ''' Typed row; the adapter sets its columns by name.
    ''' </summary>
    Public Class CompanyContactRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
