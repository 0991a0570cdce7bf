Imports Deklarit.Components.DeklaritDataGrid
Imports Deklarit.Win.Helper
Imports System.ComponentModel.TypeConverter
Imports System.ComponentModel
Partial  Public Class dgCallTransactionUserDataGrid

    ''' <summary>
    ''' InitializeComponent creates the inner grid, its table style and the Load handler, so it must
    ''' run before any property below reads DataGrid.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Defaults to True, apart from the inner grid's own FillAtStartup, which InitializeComponent
    ''' sets to False; the Load handler uses this flag to decide whether to fill.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Properties"
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As CallTransactionDataGrid
        Get
            Return Me.CallTransactionDataGrid1
        End Get
        Set(ByVal Value As CallTransactionDataGrid)
            ' Replaces only the reference that every delegating property here reads; the grid
            ' already added to Controls is not touched.
            Me.CallTransactionDataGrid1 = Value
        End Set
    End Property

    <Category("Deklarit Work With ") _
    , DefaultValue(True) _
    , System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Category("Deklarit Work With "), _
    System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Comes from the inner grid, so it reflects whatever its last fill loaded.
            Return DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' FillByPage and PageSize keep no state here; they read and write the inner grid directly.
    ''' </summary>
    <DefaultValue(True)> _
    Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
    Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The converter gives the designer a list of fill names to pick from, and the chosen name is
    ''' stored on the inner grid.
    ''' </summary>
    <Category("Deklarit Work With "), _
        DefaultValue("Fill"), _
        TypeConverter(GetType(FillMethodsConverter))> _
      Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the contact filter below, the value lives on the inner grid, not on this control.
    ''' </summary>
    <Category("Deklarit Work With ")> _
    Public overridable property FillByEmployeeIDemployeeID() as Integer
        get
            Return DataGrid.FillByEmployeeIDemployeeID
        end get
        Set(ByVal Value as Integer)
            DataGrid.FillByEmployeeIDemployeeID = Value
        End Set
    End Property

    <Category("Deklarit Work With ")> _
    Public overridable property FillByCompanyContactIDcompanyContactID() as Integer
        get
            Return DataGrid.FillByCompanyContactIDcompanyContactID
        end get
        Set(ByVal Value as Integer)
            DataGrid.FillByCompanyContactIDcompanyContactID = Value
        End Set
    End Property


#End Region 'Properties
#Region "Methods"

    Private Sub CallTransactionUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Runs before the DesignMode check, so the date format also shows in the designer.
        SetComboBoxColumnProperties()
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()
        columnCallTransactionCallDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' A DateTimePicker only uses CustomFormat when Format is Custom, so both settings are
        ' needed.
        columnCallTransactionCallDate.Picker.Format = DateTimePickerFormat.Custom
    End Sub

#End Region 'Methods

End Class
