Partial Public Class LogUserDataGrid

    ''' <summary>
    ''' InitializeComponent builds the inner grid and its eight column styles, and it attaches the
    ''' Load handler. The pass-through properties and the date column are only usable after this
    ''' call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Every member below reaches the inner grid through this property, so a grid assigned here
    ''' receives the later Fill calls.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As LogDataGrid
        Get
            DataGrid = LogDataGrid1
        End Get
        Set(value As LogDataGrid)
            LogDataGrid1 = value
        End Set
    End Property

    ''' <summary>
    ''' This flag belongs to this control. The designer sets the inner grid's own FillAtStartup to
    ''' False, so Load makes the single startup fill.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            FillAtStartup = m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Returns the inner grid's view, which reflects the rows loaded by the last Fill.
            DataView = DataGrid.DataView
        End Get
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            FillByPage = DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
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
            ' The designer lists the choices through FillMethodsConverter. The name is stored on
            ' the inner grid for its Fill to use.
            DataGrid.FillMethod = Value
        End Set
    End Property


    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByfldLogTypeIDfldLogTypeID() As Int32
        Get
            ' The log type ID is stored on the inner grid. When FillAtStartup is True, set it
            ' before Load, because that is when the startup Fill runs.
            FillByfldLogTypeIDfldLogTypeID = DataGrid.FillByfldLogTypeIDfldLogTypeID
        End Get
        Set(ByVal Value As Int32)
            DataGrid.FillByfldLogTypeIDfldLogTypeID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByEmployeeIDemployeeID() As Int32
        Get
            ' The employee ID is stored on the inner grid. When FillAtStartup is True, set it
            ' before Load, because the startup Fill reads grid state then.
            FillByEmployeeIDemployeeID = DataGrid.FillByEmployeeIDemployeeID
        End Get
        Set(ByVal Value As Int32)
            DataGrid.FillByEmployeeIDemployeeID = Value
        End Set
    End Property

    Private Sub LogUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This runs before the DesignMode check, so the date picker format also applies in the
        ' designer, and it is set before any rows are loaded.
        SetComboBoxColumnProperties()
        If Not DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()
        ' CustomFormat only takes effect when Format is Custom, so both are set. The pattern shows
        ' the day without a leading zero, a two-digit month, a four-digit year, and the time on a
        ' 12-hour clock with AM or PM.
        columnLogfldLogDateTime.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        columnLogfldLogDateTime.Picker.Format = DateTimePickerFormat.Custom
    End Sub

End Class
