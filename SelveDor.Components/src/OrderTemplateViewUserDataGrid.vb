Imports System.ComponentModel

Partial Public Class OrderTemplateViewUserDataGrid

    ''' <summary>
    ''' Builds the inner grid from the designer code. The inner grid's own FillAtStartup is set
    ''' False there, so only this control's Load handler starts the first fill.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Component Inner DataGrid  "
    ''' <summary>
    '''   DataGrid.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property DataGrid() As OrderTemplateViewDataGrid
        Get
            Return OrderTemplateViewDataGrid1
        End Get
        Set(ByVal Value As OrderTemplateViewDataGrid)
            ' Every pass-through property below reads this field, so after a swap they all act on
            ' the new grid.
            OrderTemplateViewDataGrid1 = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Kept on this control rather than forwarded to the grid; only the Load handler reads it.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
    ''' <summary>
    ''' == True, Do fill at load. Default true.
    ''' </summary>
    <DefaultValue(True), _
    Description("True= Fill at Startup. False= Not Fill"), _
    Category("Deklarit Work With ")> _
        Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property
    ''' <summary>
    '''   DataView.
    ''' </summary>
    <Browsable(False), _
        Category("Deklarit Work With ")> _
        Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            ' FillByPage, PageSize and ParameterlngCompanyID store nothing here; they forward to
            ' the inner grid, so values set before Load are in place for the first Fill.
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property
    ''' <summary>
    '''   Size of the Page.
    ''' </summary>
    <DefaultValue(60)> _
          Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

#Region "Data provider parameters"
    ''' <summary>
    '''   Parameter for stored procedure: lngCompanyID.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
        Public Overridable Property ParameterlngCompanyID() As Integer
        Get
            Return DataGrid.ParameterlngCompanyID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.ParameterlngCompanyID = Value
        End Set
    End Property
#End Region

    Private Sub OrderTemplateViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The DesignMode check stops the data query from running when the control is drawn in the
        ' designer.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                ' Runs once per Load, using whatever company parameter and paging settings the
                ' inner grid holds at that moment.
                Me.DataGrid.Fill()
            End If
        End If
    End Sub

End Class
