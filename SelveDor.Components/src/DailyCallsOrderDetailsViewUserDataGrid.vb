Imports System.ComponentModel

Public Class DailyCallsOrderDetailsViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

#Region " Control Declarations "

#Region " Control Variables Declarations "

#Region " DailyCallsOrderDetailsViewDataGrid Control Variables Declarations "
#Region " DailyCallsOrderDetailsViewDataGrid Control "

    ''' <summary>
    ''' Returns the grid that InitializeComponent creates, docked to fill this control, so callers
    ''' can reach members this wrapper does not forward.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property DataGrid() As DailyCallsOrderDetailsViewDataGrid
        Get
            Return DailyCallsOrderDetailsViewDataGrid1
        End Get
        Set(ByVal Value As DailyCallsOrderDetailsViewDataGrid)
            DailyCallsOrderDetailsViewDataGrid1 = Value
        End Set
    End Property
#End Region
#End Region
#End Region
#End Region

#Region " Private Variables Declared "
#Region " FillAtStartup "
    ''' <summary>
    ''' Starts True, while the designer sets the inner grid's own FillAtStartup to False, so the
    ''' fill on showing comes from this control's Load handler.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
#End Region
#End Region

#Region " Constructor "

    Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " FillAtStartup "

    <Description("True= Fill at Startup. False= Not Fill"), _
    Category("Deklarit Work With "), _
    DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property
#End Region

    ' Property of DataView
    <Browsable(False), _
     Category("Deklarit Work With ")> Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' Passes the view straight through from the inner grid; this control keeps no data of
            ' its own.
            Return DataGrid.DataView
        End Get
    End Property
#Region " ""FillByPage"" Property Overridden"

    ''' <summary>
    ''' The DefaultValue attribute only guides the designer's property grid and code serialization;
    ''' the value read and written is the inner grid's.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property
#End Region
#Region " ""PageSize"" Property Overridden"

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Wired to Load in InitializeComponent, so any parameter such as ParameterintOrderID must be
    ''' set before the control is first shown for that fill to use it.
    ''' </summary>
    Private Sub DailyCallsOrderDetailsViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Skips filling while hosted in the designer.
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub

#Region "Properties Of DeKlarit Data Provider Parameters category "
#Region " intOrderID "
    ''' <summary>
    ''' Forwards the order number filter to the inner grid; changing it after Load does not refill
    ''' by itself, so call DataGrid.Fill afterwards.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterintOrderID() As Integer
        Get
            Return DataGrid.ParameterintOrderID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.ParameterintOrderID = Value
        End Set
    End Property
#End Region

#End Region

End Class
