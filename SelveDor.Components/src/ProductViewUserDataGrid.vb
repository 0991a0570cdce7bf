Public Partial Class ProductViewUserDataGrid
    Inherits System.Windows.Forms.UserControl
#Region " Members"
    ''' <summary>
    ''' Backs FillAtStartup and starts True to match its DefaultValue, so the designer writes this
    ''' setting only when it is switched off. InitializeComponent sets the inner grid's own
    ''' FillAtStartup to False, so this flag alone decides whether Load fills the grid.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
#End Region
#Region " Properties"
    ''' <summary>
    ''' Exposes the docked inner grid that every property below forwards to. It is hidden from the
    ''' property window.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As ProductViewDataGrid
        Get
            Return ProductViewDataGrid1
        End Get
        Set(ByVal Value As ProductViewDataGrid)
            ' Only swaps the field, so the forwarding properties and Load then act on the new
            ' grid.
            ProductViewDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    <System.ComponentModel.DefaultValue(True)> _
     Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Passed straight through from the inner grid, with nothing cached in this control.
            Return DataGrid.DataView
        End Get
    End Property
    ''' <summary>
    ''' The paging state lives in the inner grid, not here. The DefaultValue only tells the designer
    ''' when to write the setting.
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
    ''' Same pass-through as FillByPage. 60 is only the value the designer treats as the default.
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
    ''' Filter parameters are stored on the inner grid, which InitializeComponent starts at empty
    ''' strings, zero and False. Setting one here changes the grid itself, and no copy is kept in
    ''' this control.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductPLUCode() As System.String
        Get
            Return DataGrid.ParameterstrProductPLUCode
        End Get
        Set(ByVal Value As System.String)
            DataGrid.ParameterstrProductPLUCode = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterlngProductEANBarcode() As System.Int64
        Get
            Return DataGrid.ParameterlngProductEANBarcode
        End Get
        Set(ByVal Value As System.Int64)
            DataGrid.ParameterlngProductEANBarcode = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductDescription() As System.String
        Get
            Return DataGrid.ParameterstrProductDescription
        End Get
        Set(ByVal Value As System.String)
            DataGrid.ParameterstrProductDescription = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductAccountingCode() As System.String
        Get
            Return DataGrid.ParameterstrProductAccountingCode
        End Get
        Set(ByVal Value As System.String)
            DataGrid.ParameterstrProductAccountingCode = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnInactive() As System.Boolean
        Get
            Return DataGrid.ParameterblnInactive
        End Get
        Set(ByVal Value As System.Boolean)
            DataGrid.ParameterblnInactive = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterintProductType() As System.Int32
        Get
            Return DataGrid.ParameterintProductType
        End Get
        Set(ByVal Value As System.Int32)
            DataGrid.ParameterintProductType = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' InitializeComponent builds and styles the inner grid. It must run before any property here
    ''' is used, because they all read through ProductViewDataGrid1.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Skipped in the designer, so no data load happens while a form is being edited.
    ''' </summary>
    Private Sub ProductViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.DesignMode Then
            ' The fill uses whatever parameters are on the inner grid at that moment, so callers
            ' should set them before the control is first shown.
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub


End Class
