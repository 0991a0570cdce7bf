Imports System.ComponentModel

Public Class ProductAreaUserDataGrid

    ''' <summary>
    ''' InitializeComponent creates the inner grid with its editable ID, description and active
    ''' columns and wires the Load handler.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Properties to Expose DataGrid Properties "

    <Browsable(False)> _
    Public Overridable Property DataGrid() As ProductAreaDataGrid
        Get
            Return ProductAreaDataGrid1
        End Get
        Set(ByVal Value As ProductAreaDataGrid)
            ProductAreaDataGrid1 = Value
        End Set
    End Property

#End Region

#Region " Specific UI Properties "
    ''' <summary>
    ''' Defaults to True. InitializeComponent sets the inner grid's own FillAtStartup to False, so
    ''' only this flag triggers the startup fill.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    <Category("Deklarit Work With "), _
    DefaultValue(True), _
    Description("True= Fill at Startup. False= Not Fill")> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property

    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return DataGrid.DataView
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

    ''' <summary>
    ''' These defaults only guide designer serialization; the actual paging settings are read from
    ''' and written to the inner grid.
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

    ''' <summary>
    ''' The converter supplies the designer's choices for this string; the value is stored on the
    ''' inner grid, and "Fill" is the default the designer leaves out of generated code.
    ''' </summary>
    <TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    <Category("Deklarit Work With ")> _
    <DefaultValue("Fill")> _
    Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Fills only at run time and only when FillAtStartup is True; unlike the report grid, no
    ''' column setup is done here.
    ''' </summary>
    Private Sub ProductAreaUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not Me.DesignMode Then
            If FillAtStartup Then DataGrid.Fill()
        End If

    End Sub

End Class
