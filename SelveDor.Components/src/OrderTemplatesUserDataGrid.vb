#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

''' <summary>
''' Wraps the designer-built grid in a UserControl; every data-related property below forwards to
''' that inner grid instead of keeping its own copy.
''' </summary>
Public Class OrderTemplatesUserDataGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Defaults to True. InitializeComponent sets the inner grid's own FillAtStartup to False, so
    ''' this flag, checked in the Load handler, decides whether Fill runs when the control loads.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' The setter only swaps the field reference: the new grid is not added to Controls and does
    ''' not receive the table styles. The forwarding properties below then read from and write to
    ''' the new grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Overridable Property DataGrid() As OrderTemplatesDataGrid
        Get
            Return OrderTemplatesDataGrid1
        End Get
        Set(ByVal Value As OrderTemplatesDataGrid)
            OrderTemplatesDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
     System.ComponentModel.Category("Deklarit Work With "), _
     System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("Deklarit Work With ")> _
     Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

    ''' <summary>
    ''' The DefaultValue attribute only guides the designer. The actual value is whatever the inner
    ''' grid holds.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)>
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(60)>
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The TypeConverter supplies the designer's list of choices. The chosen string is stored only
    ''' on the inner grid.
    ''' </summary>
    <System.ComponentModel.DefaultValue("Fill"), _
     System.ComponentModel.Category("Deklarit Work With "), _
     System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByCompanyIDcompanyID() As Integer
        Get
            Return DataGrid.FillByCompanyIDcompanyID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillByCompanyIDcompanyID = Value
        End Set
    End Property

#End Region

#Region "Methods by UserDataGridDesigner"

    ''' <summary>
    ''' Attached with AddHandler in InitializeComponent, so it runs once the control loads.
    ''' </summary>
    Private Sub OrderTemplatesUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The DesignMode check stops Fill from running while the control is on a design surface.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then Me.DataGrid.Fill()
        End If
    End Sub

#End Region

End Class
