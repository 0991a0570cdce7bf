Partial Public Class dgEmployeeViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Defaults to True, so the lookup fills itself when first shown. The inner grid's own
    ''' FillAtStartup is set to False in InitializeComponent, which leaves this field as the only
    ''' switch for the startup fill.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Get EmployeeView DataGrid"
    ''' <summary>
    ''' Gives callers the hosted view grid. All forwarding properties below go through this accessor
    ''' rather than the field, and the property is hidden from the property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
Public Overridable Property DataGrid() As EmployeeViewDataGrid
        Get
            Return EmployeeViewDataGrid1
        End Get
        Set(ByVal Value As EmployeeViewDataGrid)
            EmployeeViewDataGrid1 = Value
        End Set
    End Property
#End Region

    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
    System.ComponentModel.DefaultValue(True), _
    System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads through to the grid on every call, so it reflects the rows of the grid's current view
    ''' rather than a copy.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property
    ''' <summary>
    ''' Like PageSize below, DefaultValue only guides designer serialization. The value itself is
    ''' stored on the grid.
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


#Region "@strFirstName Parameter"
    ''' <summary>
    ''' Each filter property forwards to the same-named property on the grid and keeps no copy. A
    ''' value set here or directly on DataGrid reads back the same from either place.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrFirstName() As System.String
        Get
            Return DataGrid.ParameterstrFirstName
        End Get
        Set(ByVal Value As System.String)
            DataGrid.ParameterstrFirstName = Value
        End Set
    End Property
#End Region

#Region "@strLastName Parameter"
    ''' <summary>
    ''' This is a String, so it can be Nothing. This control does not check or trim it before
    ''' passing it on.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrLastName() As System.String
        Get
            Return DataGrid.ParameterstrLastName
        End Get
        Set(ByVal Value As System.String)
            DataGrid.ParameterstrLastName = Value
        End Set
    End Property
#End Region

#Region "@strEmployeePosition Parameter"
    ''' <summary>
    ''' Same forwarding as the name filters, with no validation here.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrEmployeePosition() As System.String
        Get
            Return DataGrid.ParameterstrEmployeePosition
        End Get
        Set(ByVal Value As System.String)
            DataGrid.ParameterstrEmployeePosition = Value
        End Set
    End Property
#End Region

#Region "@blnInactive Parameter"
    ''' <summary>
    ''' This is a Boolean, so it cannot be unset. Whatever the grid holds is always passed along,
    ''' even when the caller never assigned it.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnInactive() As System.Boolean
        Get
            Return DataGrid.ParameterblnInactive
        End Get
        Set(ByVal Value As System.Boolean)
            DataGrid.ParameterblnInactive = Value
        End Set
    End Property
#End Region

#Region "@blnMaster Parameter"
    ''' <summary>
    ''' Forwarded like the inactive flag, and it holds the grid's current value whenever it is read.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnMaster() As System.Boolean
        Get
            Return DataGrid.ParameterblnMaster
        End Get
        Set(ByVal Value As System.Boolean)
            DataGrid.ParameterblnMaster = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' InitializeComponent wires this handler to Load. The design-mode check keeps the designer
    ''' from querying data. Filter values assigned before Load are already on the grid when this
    ''' single startup Fill runs.
    ''' </summary>
    Private Sub dgEmployeeViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub
End Class
