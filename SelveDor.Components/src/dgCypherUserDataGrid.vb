Public Class dgCypherUserDataGrid
    ''' <summary>
    ''' This is the same startup switch as the report grid. The inner CypherDataGrid has its own
    ''' FillAtStartup set to False in the designer, so only this flag triggers the single Fill in
    ''' the Load handler.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As CypherDataGrid
        Get
            ' Assigning to the property name sets the getter's return value, which here is the
            ' inner grid created in InitializeComponent.
            DataGrid = CypherDataGrid1
        End Get
        Set(ByVal value As CypherDataGrid)
            CypherDataGrid1 = value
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
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            DataGrid.FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' The default of 60 only affects designer serialization. The page size itself is held by the
    ''' inner grid.
    ''' </summary>
    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' This forwards to the inner grid, which stores the value. The DefaultValue of "Fill" only
    ''' controls whether the designer serializes the property.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With "), _
   System.ComponentModel.DefaultValue("Fill"), _
   System.ComponentModel.TypeConverterAttribute(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Overloads Property FillMethod() As String
        Get
            Return Me.DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.FillMethod = Value
        End Set
    End Property

    Private Sub CypherUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Unlike the report grid, there is no column formatting step here. Design mode skips Fill
        ' so the designer loads no data.
        If Not Me.DesignMode Then
            If FillAtStartup Then Me.DataGrid.Fill()
        End If
    End Sub

End Class
