Imports System.ComponentModel
Imports DeKlarit.Data
Imports DeKlarit.Data.Smart

Partial Public Class CompanyExceptionsUserDataGrid

    ''' <summary>
    ''' Defaults to True, while the inner grid's own FillAtStartup is set False in
    ''' InitializeComponent, so the single startup fill is decided here in the Load handler.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    ''' <summary>
    ''' InitializeComponent must run first, because every wrapper property below reads or writes
    ''' through CompanyExceptionsDataGrid1, which is Nothing until then.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <Browsable(False)> _
    Public Overridable Property DataGrid() As CompanyExceptionsDataGrid
        Get
            Return Me.CompanyExceptionsDataGrid1
        End Get
        Set(ByVal Value As CompanyExceptionsDataGrid)
            ' Only the field reference is swapped; the wrapper properties then act on the new
            ' grid, while Controls and the table style wired in InitializeComponent are left as
            ' they were.
            Me.CompanyExceptionsDataGrid1 = Value
        End Set
    End Property

    <Category("Deklarit Work With "), Description("True= Fill at Startup. False= Not Fill"), DefaultValue(True)> _
     Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
     Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only guides designer serialization; the stored value lives in the inner grid.
    ''' </summary>
    <DefaultValue(True)> _
     Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
     Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The company and product parameters are passed straight through to the inner grid's provider
    ''' parameters; the designer starts both at 0.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
     Public Overridable Property ParameterlngCompanyID() As Integer
        Get
            Return Me.DataGrid.ParameterlngCompanyID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.ParameterlngCompanyID = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
     Public Overridable Property ParameterlngProductID() As Integer
        Get
            Return Me.DataGrid.ParameterlngProductID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.ParameterlngProductID = Value
        End Set
    End Property


    ''' <summary>
    ''' Picker formats are set before any fill, and the fill is skipped in design mode so the
    ''' designer never loads data.
    ''' </summary>
    Private Sub CompanyExceptionsUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetComboBoxColumnProperties()
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then Me.DataGrid.Fill()
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()
        ' The picker applies CustomFormat only when Format is Custom, which gives a day without a
        ' leading zero, a two-digit month and 12-hour time with AM/PM.
        Me.columnProductExceptionExceptionStartDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        Me.columnProductExceptionExceptionStartDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.columnProductExceptionExceptionEndDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        Me.columnProductExceptionExceptionEndDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    End Sub

End Class
