Partial Public Class dgEmployeeUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts True, so a control placed on a form loads its rows when it first shows.
    ''' InitializeComponent sets the inner grid's own FillAtStartup to False, so this field alone
    ''' decides whether the startup fill runs.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Get Employee DataGrid"
    ''' <summary>
    ''' Gives callers the hosted grid for members this control does not forward. Every other
    ''' property here reads and writes through this accessor. It is hidden from the property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As EmployeeDataGrid
        Get
            Return EmployeeDataGrid1
        End Get
        Set(ByVal Value As EmployeeDataGrid)
            EmployeeDataGrid1 = Value
        End Set
    End Property
#End Region

    <System.ComponentModel.DefaultValue(True), _
    System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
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
    ''' Reads through to the grid on each call and is not cached, so it always shows what the grid's
    ''' current view holds.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property
    ''' <summary>
    ''' DefaultValue only tells the designer when to skip writing the value out. The real value
    ''' lives on the grid, and this control stores nothing for it.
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

#Region "FillMethod Property "
    ''' <summary>
    ''' The converter lets the property grid offer a list of fill method names. The chosen string
    ''' goes straight to the grid unchanged.
    ''' </summary>
    <System.ComponentModel.TypeConverterAttribute(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
   <System.ComponentModel.DefaultValue("Fill"), _
     System.ComponentModel.Category("Deklarit Work With ")> _
   Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property
#End Region

#Region "FillByEmployeePositionIDemployeePositionID Parameter"
    ''' <summary>
    ''' Forwards to the grid without keeping a copy, so reading it returns whatever the grid holds,
    ''' even a value set directly on DataGrid.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByEmployeePositionIDemployeePositionID() As Integer
        Get
            Return DataGrid.FillByEmployeePositionIDemployeePositionID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillByEmployeePositionIDemployeePositionID = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' InitializeComponent attaches this handler to Load. The handler skips the fill in design
    ''' mode, so opening the form in the designer never loads data. Properties set before Load are
    ''' already on the grid when this first Fill runs.
    ''' </summary>
    Private Sub dgEmployeeUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub
End Class
