Imports System.ComponentModel
Imports SMSBusinessFramework
''' <summary>
''' Wraps the designer-built CompanyContactViewDataGrid and republishes its paging and filter
''' settings. The inner grid is created with its own FillAtStartup turned off, so only this
''' control's Load handler decides whether data is loaded.
''' </summary>
Public Class dgCompanyContactViewUserDataGrid

    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Backs FillAtStartup and starts True to match its DefaultValue attribute, so a panel dropped
    ''' on a form loads data unless the designer turns this off.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    ''' <summary>
    ''' Every forwarding property below reads through this property, so assigning another grid here
    ''' redirects them all.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property DataGrid() As CompanyContactViewDataGrid
        Get
            Return CompanyContactViewDataGrid1
        End Get
        Set(ByVal Value As CompanyContactViewDataGrid)
            CompanyContactViewDataGrid1 = Value
        End Set
    End Property

    <Category("Deklarit Work With "), Description("True= Fill at Startup. False= Not Fill")> _
    <DefaultValue(True)> _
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
    ''' DefaultValue only tells the designer when to skip writing code; the value itself lives in
    ''' the inner grid.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Filter values are kept in the inner grid, not here, so this and the three properties below
    ''' read and write the same instance that the Load handler fills.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrCompanyName() As String
        Get
            Return DataGrid.ParameterstrCompanyName
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrCompanyName = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrFirstName() As String
        Get
            Return DataGrid.ParameterstrFirstName
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrFirstName = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrLastName() As String
        Get
            Return DataGrid.ParameterstrLastName
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrLastName = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnInactive() As Boolean
        Get
            Return DataGrid.ParameterblnInactive
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.ParameterblnInactive = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs once when the control is first loaded. The DesignMode check keeps the designer from
    ''' querying data, and turning FillAtStartup off lets a form set filters first and then call
    ''' DataGrid.Fill itself.
    ''' </summary>
    Private Sub dgCompanyContactViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub
End Class
