Option Strict Off
Option Explicit On

Imports DeklaritLibrary
Imports Deklarit.WinHelper
Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Security.Permissions
<Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Naming", "CA1726")> _
Partial Public Class SpecieUserDataGrid
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Controls whether Load fills the grid. InitializeComponent sets the inner grid's own
    ''' FillAtStartup to False, so filling at startup goes only through this flag.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Properties"
    <Browsable(False)> _
    Public Overridable Property DataGrid() As SpecieDataGrid
        Get
            Return Me.SpecieDataGrid1
        End Get
        Set(ByVal Value As SpecieDataGrid)
            ' This only swaps the field. The grid placed in Controls and bound to styleSpecie in
            ' InitializeComponent stays the original instance, while the forwarding properties
            ' below act on the new one.
            Me.SpecieDataGrid1 = Value
        End Set
    End Property
    <Description("True= Fill at Startup. False= Not Fill"), DefaultValue(True), Category("Deklarit Work With ")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return Me.m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            Me.m_FillAtStartup = value
        End Set
    End Property

    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            ' DataView, FillByPage, PageSize and FillMethod keep no state here and forward to the
            ' grid held in DataGrid. DefaultValue only guides designer serialization and does not
            ' set the value.
            Return DataGrid.DataView()
        End Get
    End Property

    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    <TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), Category("Deklarit Work With "), DefaultValue("Fill")> _
    Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
        ' InitializeComponent must run before anything else here: it creates the grid, its column
        ' styles and the Load handler that the properties and fill rely on.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region "SpecieUserDataGrid_Load"
    Private Sub SpecieUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                ' This fills only at run time and only when FillAtStartup is True, so callers can
                ' set FillAtStartup, FillByPage, PageSize or FillMethod before the control loads.
                Me.DataGrid.Fill()
            End If
        End If
    End Sub
#End Region

End Class
