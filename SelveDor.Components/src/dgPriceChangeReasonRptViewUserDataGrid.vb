Option Strict On
Option Explicit On
''' <summary>
''' Wraps a docked price-change report grid and forwards its paging settings and its company and
''' order-date filters straight to that grid. On Load it sets the date column's picker to a
''' day/month/year pattern, then, at run time and only if FillAtStartup is True, fills the grid
''' once. The inner grid's own FillAtStartup is set False in InitializeComponent, so this flag alone
''' decides the first load, and the filters must be set before Load to affect it.
''' </summary>
Public Class dgPriceChangeReasonRptViewUserDataGrid

  ''' <summary>
  ''' Defaults to True, matching the DefaultValue attribute, so a control placed without changing it
  ''' loads data when it opens.
  ''' </summary>
  Protected m_FillAtStartup As Boolean = True

  Public Sub New()
    InitializeComponent()
  End Sub

#Region "DataGrid Control"

  <System.ComponentModel.Browsable(False)> _
  Public Overridable Property DataGrid() As Global.SelveDor.Components.PriceChangeReasonRptViewDataGrid
    Get
      Return PriceChangeReasonRptViewDataGrid1
    End Get
    Set(ByVal aPriceChangeReasonRptViewDataGrid As Global.SelveDor.Components.PriceChangeReasonRptViewDataGrid)
      ' Replaces only the field: the forwarding properties, DataView and the Load fill then act on
      ' the new grid, while the grid added to Controls in InitializeComponent stays where it is.
      PriceChangeReasonRptViewDataGrid1 = aPriceChangeReasonRptViewDataGrid
    End Set
  End Property

  <System.ComponentModel.Category("Deklarit Work With "), _
   System.ComponentModel.DefaultValue(True), _
   System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
  Public Overridable Property FillAtStartup() As Boolean
    Get
      Return m_FillAtStartup
    End Get
    Set(ByVal aFillAtStartup As Boolean)
      m_FillAtStartup = aFillAtStartup
    End Set
  End Property

  <System.ComponentModel.Category("Deklarit Work With "), _
   System.ComponentModel.Browsable(False)> _
  Public Overridable ReadOnly Property DataView() As DataView
    Get
      Return (Me.DataGrid.DataView)
    End Get
  End Property

  <System.ComponentModel.DefaultValue(True)> _
  Public Overridable Property FillByPage() As Boolean
    Get
      Return DataGrid.FillByPage
    End Get
    Set(ByVal aFillByPage As Boolean)
      DataGrid.FillByPage = aFillByPage
    End Set
  End Property

  <System.ComponentModel.DefaultValue(60)> _
  Public Overridable Property PageSize() As Integer
    Get
      Return DataGrid.PageSize
    End Get
    Set(ByVal aPageSize As Integer)
      DataGrid.PageSize = aPageSize
    End Set
  End Property

#Region "Data Provider Parameters"

  <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
  Public Overridable Property ParameterstrCompanyName() As System.String
    Get
      Return DataGrid.ParameterstrCompanyName
    End Get
    Set(ByVal p1 As System.String)
      DataGrid.ParameterstrCompanyName = p1
    End Set
  End Property

  <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
  Public Overridable Property ParameterdtStartOrderDate() As System.DateTime
    Get
      Return DataGrid.ParameterdtStartOrderDate
    End Get
    Set(ByVal p2 As System.DateTime)
      DataGrid.ParameterdtStartOrderDate = p2
    End Set
  End Property

  <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
  Public Overridable Property ParameterdtEndOrderDate() As System.DateTime
    Get
      Return DataGrid.ParameterdtEndOrderDate
    End Get
    Set(ByVal p3 As System.DateTime)
      DataGrid.ParameterdtEndOrderDate = p3
    End Set
  End Property

#End Region

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Wired to Load by AddHandler in InitializeComponent; the picker setup runs even in design
    ''' mode, but the data fill runs only at run time.
    ''' </summary>
    Private Sub dgPriceChangeReasonRptViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    SetComboBoxColumnProperties()
    If Not Me.DesignMode Then
      If FillAtStartup() = True Then
        Me.DataGrid.Fill()
      End If
    End If
  End Sub

  Private Sub SetComboBoxColumnProperties()

    Me.columnOrdersDetailsOrderedDate.Picker.CustomFormat = "d/MM/yyyy"
    ' CustomFormat takes effect only when Format is Custom; with this pattern, day 5 of month 3
    ' shows as 5/03 followed by the four-digit year.
    Me.columnOrdersDetailsOrderedDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
    Me.columnOrdersDetailsOrderedDate.Picker.ShowCheckBox = True
  End Sub
#End Region
End Class
