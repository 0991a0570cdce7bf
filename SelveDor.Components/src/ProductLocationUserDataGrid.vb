''' <summary>
''' Hosts one ProductLocationDataGrid, docked to fill the control, and forwards its paging, fill
''' and view settings so callers configure the wrapper rather than the grid. InitializeComponent
''' turns off the inner grid's own FillAtStartup, which leaves this control's Load handler as
''' the only place that fills at startup.
''' </summary>
Public Class ProductLocationUserDataGrid

    ''' <summary>
    ''' Starts True to match the DefaultValue on FillAtStartup. The Load handler is the only
    ''' place that reads it, so changing it after Load has no effect on the startup fill.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    Public Sub New()
        MyBase.New()

        'Required by the Windows Form Designer
        InitializeComponent()

    End Sub

    <System.ComponentModel.Browsable(False)> Public Overridable Property DataGrid() As Components.ProductLocationDataGrid
        Get
            Return ProductLocationDataGrid1
        End Get
        Set(ByVal Value As Components.ProductLocationDataGrid)
            ' Swaps the instance that every forwarding property and the Load handler use, but
            ' the grid added to Controls in InitializeComponent stays in place.
            ProductLocationDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(True), System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property
    ''' <summary>
    ''' The DefaultValue attributes here and on PageSize only tell the designer what need not be
    ''' serialized; the real values live on the inner grid.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(60)> Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue("Fill"), System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), System.ComponentModel.Category("Deklarit Work With ")> Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent attaches this with AddHandler rather than Handles. The DesignMode
    ''' check stops the form designer from loading data when the control sits on a design
    ''' surface.
    ''' </summary>
    Private Sub ProductLocationUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub

End Class 'ProductLocationUserDataGrid 
