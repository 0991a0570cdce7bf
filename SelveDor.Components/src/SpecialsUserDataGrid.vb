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
Partial Public Class SpecialsUserDataGrid
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Controls whether Load fills the grid. InitializeComponent sets the inner grid's own
    ''' FillAtStartup to False, so filling at startup happens only through this flag.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

#Region "Properties"
    <Browsable(False)> _
    Public Overridable Property DataGrid() As SpecialsDataGrid
        Get
            Return Me.SpecialsDataGrid1
        End Get
        Set(ByVal Value As SpecialsDataGrid)
            ' This only swaps the field. The grid in Controls and the table styles bound in
            ' InitializeComponent stay on the original instance, while the forwarding properties
            ' below act on the new one.
            Me.SpecialsDataGrid1 = Value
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
            ' DataView, FillByPage, PageSize and FillMethod keep no state here; they read and
            ' write the grid currently held in DataGrid.
            Return DataGrid.DataView()
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue only guides designer serialization and reset; it never sets the grid's value.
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

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    <Category("Deklarit Work With "), TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), DefaultValue("Fill")> _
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
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region "SpecialsUserDataGrid_Load"
    Private Sub SpecialsUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The date pickers are formatted before the design-mode check, so the custom format shows
        ' in the designer as well as at run time.
        SetComboBoxColumnProperties()
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                ' This runs only at run time and only when FillAtStartup is True, so code can set
                ' FillAtStartup, FillByPage, PageSize or FillMethod before the control loads.
                Me.DataGrid.Fill()
            End If
        End If
    End Sub

    Private Sub SetComboBoxColumnProperties()

        Me.columnSpecialsSpecialStartDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' CustomFormat takes effect only when Format is Custom: day without leading zero,
        ' two-digit month, four-digit year, 12-hour time with AM or PM.
        Me.columnSpecialsSpecialStartDate.Picker.Format = DateTimePickerFormat.Custom

        Me.columnSpecialsSpecialEndDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        Me.columnSpecialsSpecialEndDate.Picker.Format = DateTimePickerFormat.Custom
    End Sub
#End Region

End Class
