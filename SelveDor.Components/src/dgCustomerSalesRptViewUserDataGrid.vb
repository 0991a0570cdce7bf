Public Class dgCustomerSalesRptViewUserDataGrid
    ''' <summary>
    ''' A startup switch kept on the wrapper. The designer sets the inner grid's own FillAtStartup
    ''' to False, so only this flag decides whether the Load handler fills the grid, once.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As CustomerSalesRptViewDataGrid
        Get
            ' Assigning to the property name inside its getter sets the return value, so this
            ' returns the inner grid created in InitializeComponent. Every forwarding member below
            ' reaches the grid through this getter.
            DataGrid = CustomerSalesRptViewDataGrid1
        End Get
        Set(ByVal value As CustomerSalesRptViewDataGrid)
            CustomerSalesRptViewDataGrid1 = value
        End Set
    End Property

    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
    System.ComponentModel.Category("Deklarit Work With "), _
    System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer when to skip serializing the property. The real value
    ''' is read from and written to the inner grid, whatever it currently holds.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The three filter parameters are stored on the inner grid and this wrapper keeps no copy, so
    ''' a read always returns the grid's current value.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrCompanyName() As String
        Get
            Return Me.DataGrid.ParameterstrCompanyName
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrCompanyName = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtStartOrderDate() As Date
        Get
            Return Me.DataGrid.ParameterdtStartOrderDate
        End Get
        Set(ByVal Value As Date)
            Me.DataGrid.ParameterdtStartOrderDate = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtEndOrderDate() As Date
        Get
            Return Me.DataGrid.ParameterdtEndOrderDate
        End Get
        Set(ByVal Value As Date)
            Me.DataGrid.ParameterdtEndOrderDate = Value
        End Set
    End Property

    Private Sub dgCustomerSalesRptViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Column formatting runs before the design-mode check, so the date format applies in the
        ' designer as well as at run time.
        Call SetComboBoxColumnProperties()
        ' Fill is skipped in design mode so that opening the control in the designer does not load
        ' data.
        If Not Me.DesignMode Then
            If FillAtStartup Then Me.DataGrid.Fill()
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()

        ' "d" gives the day without a leading zero, "MM" a two-digit month and "yyyy" a four-digit
        ' year. CustomFormat only takes effect because the next line sets Format to Custom.
        columnOrdersOrderedDate.Picker.CustomFormat = "d/MM/yyyy"
        columnOrdersOrderedDate.Picker.Format = DateTimePickerFormat.Custom

    End Sub

End Class
