Imports System.Data
Imports System.ComponentModel
Imports DeKlarit.Expressions
Imports DeKlarit.Mapper


''' <summary>
''' Wraps a ProductSearchViewDataGrid in a user control so a host form can set the inner grid's
''' search parameters and paging through this control's own properties. Each forwarding property
''' reads or writes through DataGrid, so they all act on whatever grid that property holds.
''' FillAtStartup is stored here and checked on Load, which calls the grid's Fill outside design
''' mode. The parameters should be set before Load so that the first fill uses them.
''' </summary>
Public Class ProductSearchViewUserDataGrid
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Defaults to True, while the designer sets the inner grid's own FillAtStartup to False, so
    ''' only this control's Load starts the initial fill.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    ''' <summary>
    ''' InitializeComponent creates the inner grid, so it must run before any property that reads
    ''' DataGrid.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Propriedades utilizadas para acessar


    <Browsable(False)> _
    Public Overridable Property DataGrid() As SelveDor.Components.ProductSearchViewDataGrid
        Get
            Return Me.ProductSearchViewDataGrid1
        End Get
        Set(ByVal Value As SelveDor.Components.ProductSearchViewDataGrid)
            ' Every forwarding property below reads through DataGrid, so assigning here redirects
            ' all of them to Value.
            Me.ProductSearchViewDataGrid1 = Value
        End Set
    End Property

    <CategoryAttribute("Deklarit Work With "), _
      Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Read from the current inner grid on each call rather than kept here.
            Return Me.DataGrid.DataView
        End Get
    End Property


    <Category("Deklarit Work With "), _
        DefaultValue(True), _
        Description("True= Fill at Startup. False= Not Fill")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            Me.m_FillAtStartup = Value
        End Set
    End Property

    '' Expose the Parameters of the Data Provider

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductPLUCode() As String
        Get
            Return Me.DataGrid.ParameterstrProductPLUCode
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrProductPLUCode = Value
        End Set
    End Property
    
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterlngProductEANBarcode() As Long
        Get
            Return Me.DataGrid.ParameterlngProductEANBarcode
        End Get
        Set(ByVal Value As Long)
            Me.DataGrid.ParameterlngProductEANBarcode = Value
        End Set
    End Property
    
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductAccountingCode() As String
        Get
            Return Me.DataGrid.ParameterstrProductAccountingCode
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.ParameterstrProductAccountingCode = Value
        End Set
    End Property
    

    '' Paged DataGrid
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property
    ''' <summary>
    ''' DefaultValue affects only designer serialization; the real starting value comes from the
    ''' inner grid.
    ''' </summary>
    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property

    Private Sub ProductSearchViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.DesignMode Then
            ' Skipped in design mode so the designer never runs Fill, which happens once per Load.
            If Me.FillAtStartup Then Me.DataGrid.Fill()
        End If
    End Sub

End Class
