Imports System.ComponentModel
Imports System.Windows.Forms
Public Class DailyCallUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Defaults to True, while the designer sets the inner grid's own FillAtStartup to False, so
    ''' only this control's Load handler starts loading.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Properties"
    <Browsable(False)> _
Public Overridable Property DataGrid() As DailyCallDataGrid
        Get
            Return Me.DailyCallDataGrid1
        End Get
        Set(ByVal Value As DailyCallDataGrid)
            Me.DailyCallDataGrid1 = Value
        End Set
    End Property
    <Description("True= Fill at Startup. False= Not Fill"), Category("Deklarit Work With "), DefaultValue(True)> _
Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            Me.m_FillAtStartup = Value
        End Set
    End Property
    ''' <summary>
    ''' This and the properties below pass straight through to the inner grid and keep no state
    ''' here; their DefaultValue attributes only guide designer serialization and set nothing.
    ''' </summary>
    <Browsable(False), Category("Deklarit Work With ")> _
Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property
    <DefaultValue(True)> _
Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property
    <DefaultValue(60)> _
Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
Public Overridable Property ParameterDailyCall() As Integer
        Get
            Return Me.DataGrid.ParameterDailyCall
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.ParameterDailyCall = Value
        End Set
    End Property
#End Region

#Region " Ctor "
    ''' <summary>
    ''' InitializeComponent must run before any property is used, because it creates the inner grid
    ''' that the pass-through properties read and hooks up the Load handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub
#End Region

#Region "Override"
    Private Sub DailyCallUserDataGrid_Load(ByVal sender As Object, _
        ByVal e As System.EventArgs)
        ' Skipped in the designer so placing the control on a form does not fetch data.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                ' Runs once when the control loads; any paging set through FillByPage and PageSize
                ' is left to the inner grid.
                Me.DataGrid.Fill()
            End If
        End If
    End Sub
#End Region

End Class
