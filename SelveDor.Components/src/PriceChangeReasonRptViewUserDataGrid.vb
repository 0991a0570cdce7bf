Imports System.ComponentModel

Public Class PriceChangeReasonRptViewUserDataGrid

    ''' <summary>
    ''' InitializeComponent builds the inner grid and its column styles and wires the Load handler,
    ''' so every wrapper property below has a grid to forward to once construction ends.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Properties to Expose DataGrid Properties "

    ''' <summary>
    ''' The other properties read and write through this getter, so they act on whatever grid it
    ''' currently returns.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property DataGrid() As PriceChangeReasonRptViewDataGrid
        Get
            Return PriceChangeReasonRptViewDataGrid1
        End Get
        Set(ByVal Value As PriceChangeReasonRptViewDataGrid)
            PriceChangeReasonRptViewDataGrid1 = Value
        End Set
    End Property

#End Region

#Region " Specific UI Properties "
    ''' <summary>
    ''' Defaults to True. InitializeComponent switches off the inner grid's own FillAtStartup, so
    ''' this flag alone decides whether data loads at startup.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <Category("Deklarit Work With "), _
    DefaultValue(True), _
    Description("True= Fill at Startup. False= Not Fill")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer when to write the value into generated code; the real
    ''' value lives on the inner grid.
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
    ''' The company name and both order dates are stored on the inner grid; set them before the
    ''' control loads so the startup fill uses them.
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
    Public Overridable Property ParameterdtStartOrderDate() As Date
        Get
            Return DataGrid.ParameterdtStartOrderDate
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdtStartOrderDate = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtEndOrderDate() As Date
        Get
            Return DataGrid.ParameterdtEndOrderDate
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdtEndOrderDate = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Column setup runs even in the designer, but the fill is skipped there so no data is fetched
    ''' at design time.
    ''' </summary>
    Private Sub PriceChangeReasonRptViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetComboBoxColumnProperties()
        If Not Me.DesignMode Then
            If FillAtStartup Then DataGrid.Fill()
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()

        ' Day without a leading zero, two-digit month, four-digit year, then 12-hour time with
        ' AM/PM; CustomFormat only takes effect because Format is set to Custom next.
        columnOrdersDetailsOrderedDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        columnOrdersDetailsOrderedDate.Picker.Format = DateTimePickerFormat.Custom
        ' Adds a check box so the picker can show that no date is chosen.
        columnOrdersDetailsOrderedDate.Picker.ShowCheckBox = True

    End Sub

End Class
