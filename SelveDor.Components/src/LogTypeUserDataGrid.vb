Partial Public Class LogTypeUserDataGrid

    ''' <summary>
    ''' InitializeComponent creates the inner grid and its column styles, and it wires the Load
    ''' handler, so every pass-through property below works only after this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The other members reach the inner grid only through this property, so a grid assigned here
    ''' receives the later Fill calls and paging settings.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As LogTypeDataGrid
        Get
            DataGrid = LogTypeDataGrid1
        End Get
        Set(value As LogTypeDataGrid)
            LogTypeDataGrid1 = value
        End Set
    End Property

    ''' <summary>
    ''' This flag is kept on this control. The designer sets the inner grid's own FillAtStartup to
    ''' False, so the only startup fill is the one made in Load.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            FillAtStartup = m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Returns the inner grid's view, which holds whatever rows the last Fill loaded.
            DataView = DataGrid.DataView
        End Get
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            FillByPage = DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            ' There is no local copy, so the value lives only on the inner grid.
            DataGrid.FillByPage = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            PageSize = DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("Fill")> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            FillMethod = DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            ' The designer offers the choices through FillMethodsConverter. The chosen name is
            ' stored on the inner grid, which uses it when Fill runs.
            DataGrid.FillMethod = Value
        End Set
    End Property

    Private Sub LogTypeUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The DesignMode check keeps the designer from calling the data layer. With FillAtStartup
        ' set to False, nothing is loaded until a caller invokes DataGrid.Fill.
        If Not DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub

End Class
