Option Explicit On
Option Strict On

''' <summary>
''' Wraps the designer-built SearchOrderItemsDataGrid1, which is docked to fill this control, and
''' forwards its paging, filter parameters and DataView so callers configure the inner grid through
''' this control.
''' </summary>
Public Class SearchOrderItemsUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts True, while the inner grid's own FillAtStartup is set False in the designer, so the
    ''' only automatic fill is the one this control runs from Load.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Constructors"

    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region " Properties "

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As SearchOrderItemsDataGrid
        Get
            Return SearchOrderItemsDataGrid1
        End Get
        Set(ByVal Value As SearchOrderItemsDataGrid)
            ' Only the field is reassigned, and every forwarding property below then reads and
            ' writes whichever grid was last assigned here.
            SearchOrderItemsDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Read straight from the inner grid, so it reflects whatever the last fill loaded.
            Return DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' The DefaultValue attribute only guides designer serialization; the actual value always lives
    ''' on the inner grid.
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

    ''' <summary>
    ''' The 60 here is designer metadata only; the getter returns whatever the inner grid holds.
    ''' </summary>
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
    ''' These four filter values are stored on the inner grid; the automatic fill in Load runs with
    ''' whatever they hold at that moment, so set them before the control loads.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrSearchData() As String
        Get
            Return DataGrid.ParameterstrSearchData
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrSearchData = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductCode() As String
        Get
            Return DataGrid.ParameterstrProductCode
        End Get
        Set(ByVal Value As String)
            DataGrid.ParameterstrProductCode = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdteStartCheckoutDate() As Date
        Get
            Return DataGrid.ParameterdteStartCheckoutDate
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdteStartCheckoutDate = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdteEndCheckoutDate() As Date
        Get
            Return DataGrid.ParameterdteEndCheckoutDate
        End Get
        Set(ByVal Value As Date)
            DataGrid.ParameterdteEndCheckoutDate = Value
        End Set
    End Property

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Date pickers are configured first so the columns are formatted before any rows arrive.
    ''' </summary>
    Private Sub SearchOrderItemsUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetComboBoxColumnProperties()

        ' Skipping the fill in design mode keeps the designer surface from querying data.
        If Not Me.DesignMode Then
            If (FillAtStartup = True) Then
                DataGrid.Fill()
            End If
        End If
    End Sub

#End Region

#Region "Methods"

    Private Sub SetComboBoxColumnProperties()
        ' CustomFormat takes effect only once Format is Custom, which the next line sets; it shows
        ' day without a leading zero, two-digit month, four-digit year and a 12-hour time with an
        ' AM/PM designator.
        columnOrdersDetailsOrderedDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        columnOrdersDetailsOrderedDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        columnOrdersDetailsOrderedDate.Picker.ShowCheckBox = True

        ' The checkout column gets the same picker settings as the ordered column.
        columnOrdersDetailsOrderCheckoutDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        columnOrdersDetailsOrderCheckoutDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        columnOrdersDetailsOrderCheckoutDate.Picker.ShowCheckBox = True
    End Sub

#End Region

End Class
