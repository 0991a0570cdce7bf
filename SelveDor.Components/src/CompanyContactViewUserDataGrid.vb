Imports System.ComponentModel

''' <summary>
''' Wraps one CompanyContactViewDataGrid and exposes its paging and filter settings as forwarding
''' properties, so the designer can set them on this control while the inner grid does the work.
''' </summary>
Public Class CompanyContactViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Properties"
    ''' <summary>
    ''' Hidden from the property window; it is the reference that every other property and the Load
    ''' handler go through.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property DataGrid() As SelveDor.Components.CompanyContactViewDataGrid
        Get
            Return CompanyContactViewDataGrid1
        End Get
        Set(ByVal Value As SelveDor.Components.CompanyContactViewDataGrid)
            ' Replacing the grid sends all forwarding properties and the startup fill to the new
            ' instance.
            CompanyContactViewDataGrid1 = Value
        End Set
    End Property
    <DefaultValue(True), Category("Deklarit Work With "), Description("True= Fill at Startup. False= Not Fill")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)

            m_FillAtStartup = Value

        End Set
    End Property
    ''' <summary>
    ''' Starts True to match the DefaultValue above, so the designer writes the property out only
    ''' when it is set to False.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property
    ''' <summary>
    ''' DefaultValue only guides designer serialization and reset; the actual starting value is
    ''' whatever the inner grid holds.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property [FillByPage]() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property
    ''' <summary>
    ''' As with FillByPage, 60 is only the designer default; the value read back is the inner
    ''' grid's.
    ''' </summary>
    <DefaultValue(60)> _
    Public Overridable Property [PageSize]() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Each Parameter property stores straight into the inner grid, so a filter set before Load is
    ''' already in place when the startup fill runs.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property [ParameterstrCompanyName]() As String
        Get
            Return DataGrid.ParameterstrCompanyName
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrCompanyName = Value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property [ParameterstrFirstName]() As String
        Get
            Return DataGrid.ParameterstrFirstName
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrFirstName = Value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property [ParameterstrLastName]() As String
        Get
            Return DataGrid.ParameterstrLastName
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrLastName = Value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property [ParameterblnInactive]() As Boolean
        Get
            Return DataGrid.ParameterblnInactive
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.ParameterblnInactive = Value
        End Set
    End Property
#End Region

    Private Sub CompanyContactViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' We fill the grid if the FillAtStartup property
        ' is set to True and we are not in design mode.
        ' We work in the Load event so that we make sure that the control is in it's final position in the 
        ' Parent's controls collection.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                ' Runs only here, and never in design mode or when FillAtStartup is False; in
                ' those cases the grid stays unfilled until something calls DataGrid.Fill.
                DataGrid.Fill()
            End If
        End If
    End Sub
End Class
