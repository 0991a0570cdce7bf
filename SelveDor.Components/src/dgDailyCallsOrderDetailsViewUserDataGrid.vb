''' <summary>
''' Wraps a single DailyCallsOrderDetailsViewDataGrid, and every paging and parameter property
''' below reads or writes that inner grid directly rather than keeping its own copy.
''' </summary>
Public Class dgDailyCallsOrderDetailsViewUserDataGrid

    ''' <summary>
    ''' Defaults to True to match the property's DefaultValue attribute, and is read only by the
    ''' Load handler.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    ''' <summary>
    ''' InitializeComponent creates the inner grid, so the delegating properties dereference
    ''' Nothing if used before it runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every other delegating property goes through this accessor, so assigning Nothing makes
    ''' them throw.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As SelveDor.Components.DailyCallsOrderDetailsViewDataGrid
        Get
            Return Me.DailyCallsOrderDetailsViewDataGrid1
        End Get
        Set(ByVal Value As SelveDor.Components.DailyCallsOrderDetailsViewDataGrid)
            DailyCallsOrderDetailsViewDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            Me.m_FillAtStartup = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property

#Region " Deklarit Fill in return... (Fill By Page) "

    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only guides the designer's serialization; the effective page size lives on
    ''' the inner grid.
    ''' </summary>
    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property
#End Region
#Region " Deklarit Work with Parameters "

    ''' <summary>
    ''' The order number is stored on the inner grid, so setting it before Load lets the startup
    ''' fill use it.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterintOrderID() As Integer
        Get
            Return Me.DataGrid.ParameterintOrderID
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.ParameterintOrderID = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The designer attaches this handler to Load and sets the inner grid's own FillAtStartup
    ''' to False, so this is the only automatic fill; DesignMode stops the designer from
    ''' querying data.
    ''' </summary>
    Private Sub dgDailyCallsOrderDetailsViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                Me.DataGrid.Fill()
            End If

        End If

    End Sub
End Class
