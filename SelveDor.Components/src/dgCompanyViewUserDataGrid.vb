Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Data
Imports SMSBusinessFramework.Data
Imports SMSBusinessFramework


''' <summary>
''' Wraps one CompanyViewDataGrid built in InitializeComponent and forwards every data property
''' to it, so the inner grid holds the real state and this control holds only FillAtStartup.
''' </summary>
Public Class dgCompanyViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent must run before any property below is read, because they all
    ''' dereference the grid it creates; before that the field is Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows UserControl Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


#Region " Custom Control Properties"
    <Browsable(False)> _
    Public Overridable Property DataGrid() As CompanyViewDataGrid
        Get
            Return CompanyViewDataGrid1
        End Get

        Set(ByVal Value As CompanyViewDataGrid)
            ' Only the field changes: the grid placed in Controls and given styleCompany in
            ' InitializeComponent stays on screen, while the forwarding properties and the
            ' Load fill then use the new instance.
            CompanyViewDataGrid1 = Value
        End Set
    End Property
#End Region

#Region " Data Access Properties"
    ''' <summary>
    ''' This flag is separate from the inner grid's own FillAtStartup, which InitializeComponent
    ''' sets to False; the fill decision is made here in the Load handler instead. The field
    ''' starts True.
    ''' </summary>
    <DefaultValue(True), Description("True= Fill at Startup. False= Not Fill"), _
            Category("Deklarit Work With ")> _
            Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Browsable(False), _
            Category("Deklarit Work With ")> _
                Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return DataGrid.DataView
        End Get

    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer which value not to serialize; the actual value is
    ''' whatever the inner grid currently holds.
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

    ''' <summary>
    ''' As with FillByPage, the 60 is a designer hint and does not set the grid's page size.
    ''' </summary>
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
    ''' The filter values are kept on the inner grid, not here, so they must be set before it
    ''' fills and are lost if DataGrid is replaced.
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
           Public Overridable Property ParameterintTruckRunNo() As Int16
        Get
            Return DataGrid.ParameterintTruckRunNo
        End Get
        Set(ByVal Value As Int16)
            DataGrid.ParameterintTruckRunNo = Value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
           Public Overridable Property ParameterintDeliveryPriority() As Int16
        Get
            Return DataGrid.ParameterintDeliveryPriority
        End Get
        Set(ByVal Value As Int16)
            DataGrid.ParameterintDeliveryPriority = Value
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

#End Region


    ''' <summary>
    ''' Wired to Load by AddHandler in InitializeComponent, it fills at most once per Load. It
    ''' skips design mode so the designer never queries data. When FillAtStartup is False,
    ''' callers must call DataGrid.Fill themselves, typically after setting the parameters.
    ''' </summary>
    Private Sub dgCompanyViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub
End Class
