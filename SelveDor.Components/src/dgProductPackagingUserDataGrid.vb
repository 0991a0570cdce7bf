Option Strict On
Option Explicit On
''' <summary>
''' Wraps a docked product-packaging grid and forwards its paging settings and fill method straight
''' to that grid. On Load, at run time and only when FillAtStartup is True, it fills the grid once;
''' the inner grid's own FillAtStartup is set False in InitializeComponent, so this flag alone
''' decides the first load.
''' </summary>
Public Class dgProductPackagingUserDataGrid

  ''' <summary>
  ''' Defaults to True, matching the DefaultValue attribute.
  ''' </summary>
  Protected m_FillAtStartup As Boolean = True

  Public Sub New()
    InitializeComponent()
  End Sub

#Region "DataGrid Control"

  <System.ComponentModel.Browsable(False)> _
  Public Overridable Property DataGrid() As Global.SelveDor.Components.ProductPackagingDataGrid
    Get
      Return ProductPackagingDataGrid1
    End Get
    Set(ByVal aProductPackagingDataGrid As Global.SelveDor.Components.ProductPackagingDataGrid)
      ' Swaps only the field; later forwarding and the Load fill use the new grid, not the one
      ' added to Controls.
      ProductPackagingDataGrid1 = aProductPackagingDataGrid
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

  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Category("Deklarit Work With ")> _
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

  ''' <summary>
  ''' Stored only on the inner grid; the TypeConverter governs how the designer edits this value.
  ''' </summary>
  <System.ComponentModel.Category("Deklarit Work With "), _
System.ComponentModel.DefaultValue("Fill"), _
System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
  Public Overridable Property FillMethod() As String
    Get
      Return DataGrid.FillMethod
    End Get
    Set(ByVal Value As String)
      DataGrid.FillMethod = Value
    End Set
  End Property

#End Region

#Region "Form Events"

  ''' <summary>
  ''' Wired to Load in InitializeComponent; the DesignMode check keeps the designer from querying
  ''' data.
  ''' </summary>
  Private Sub dgProductPackagingUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    If Not Me.DesignMode Then
      If FillAtStartup() = True Then
        Me.DataGrid.Fill()
      End If
    End If
  End Sub

#End Region

End Class
