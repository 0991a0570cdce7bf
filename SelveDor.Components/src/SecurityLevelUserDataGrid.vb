Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data
Imports System.Data.SqlClient
Imports RALBETOBusinessFramework


Partial Public Class SecurityLevelUserDataGrid

#Region " Default "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Properties "

    ''' <summary>
    ''' Every pass-through property below reads the inner grid through this property, so assigning a
    ''' different grid redirects DataView, paging and FillMethod to it.
    ''' </summary>
    <Browsable(False)> _
         Public Overridable Property DataGrid() As SelveDor.Components.SecurityLevelDataGrid
        Get
            Return SecurityLevelDataGrid1
        End Get
        Set(ByVal newDataGrid As SelveDor.Components.SecurityLevelDataGrid)
            SecurityLevelDataGrid1 = newDataGrid
        End Set
    End Property
    ''' <summary>
    ''' Decides whether Load fills the grid. The inner grid's own FillAtStartup is set False in the
    ''' designer, so the load-time fill is driven from this control.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
    <DefaultValue(True), _
     Category("Deklarit Work With "), _
     Description("True= Fill at Startup. False= Not Fill")> _
     Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal newValue As Boolean)
            m_FillAtStartup = newValue
        End Set
    End Property


    <Browsable(False), _
     Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return DataGrid.DataView
        End Get
    End Property

#Region " Paging "

    ''' <summary>
    ''' No local storage: the value lives on the inner grid, and DefaultValue only guides designer
    ''' serialization rather than setting the value.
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

    ''' <summary>
    ''' DefaultValue(60) does not set the size. The effective page size is whatever the inner grid
    ''' holds.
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

#End Region

#Region " FillMethod "

    ''' <summary>
    ''' The TypeConverter offers the inner grid's fill method names as a designer drop-down. The
    ''' chosen name is stored on the inner grid.
    ''' </summary>
    <DefaultValue("Fill"), _
    TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), _
    Category("Deklarit Work With ")> _
         Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property
#End Region

#End Region

#End Region

#Region " Load "

    Private Sub SecurityLevelUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips data access while the control is hosted in the designer.
        If DesignMode Then Exit Sub
        '---------------------------------------------------------------------------------------
        '   Diferir Fill del Grid hasta tener el Binding Correcto
        '---------------------------------------------------------------------------------------
        If FillAtStartup Then
            ' Load runs after the host has applied designer-set properties, so paging and
            ' FillMethod already hold their configured values when Fill is called.
            DataGrid.Fill()
        End If
    End Sub


#End Region


End Class
