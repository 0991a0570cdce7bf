Partial Public Class dgEmployeePositionUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Rows load only at run time and only when FillAtStartup is True. The inner grid's own flag is
    ''' set False in InitializeComponent, so this one alone decides.
    ''' </summary>
    Private Sub dgEmployeePositionUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'To load the data only if not design mode
        If Not Me.DesignMode Then

            'Load the data at startup depends on the property FillAtstartup
            If FillAtStartup Then
                ' Calls Fill directly instead of going through the FillMethod property below,
                ' whatever name that property holds.
                Me.DataGrid.Fill()
            End If
        End If


    End Sub


#Region " DataGrid Properties "


    'DataGrid property
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As EmployeePositionDataGrid
        Get
            Return Me.EmployeePositionDataGrid1
        End Get
        Set(ByVal Value As EmployeePositionDataGrid)
            ' Only the field changes. The grid shown in Controls and bound to
            ' styleEmployeePosition stays the old instance.
            Me.EmployeePositionDataGrid1 = Value
        End Set
    End Property


    ''' <summary>
    ''' Starts True to match the DefaultValue attribute, so the designer saves the property only
    ''' when it is False.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
    <System.ComponentModel.Category("Deklarit Work With ")> _
   <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
   <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property


    <System.ComponentModel.Category("Deklarit Work With ")> _
     <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As Data.DataView
        Get
            Return Me.DataGrid.DataView
        End Get
    End Property


    ''' <summary>
    ''' FillByPage and PageSize keep no local state. They read and write the inner grid, and
    ''' DefaultValue only guides the designer.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.DataGrid.FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.DataGrid.FillByPage = Value
        End Set
    End Property


    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.DataGrid.PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored on the inner grid. The TypeConverter shapes how the designer edits it,
    ''' with "Fill" as the default.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
                  <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    <System.ComponentModel.DefaultValue("Fill")> _
       Public Overridable Property FillMethod() As String
        Get
            Return Me.DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            Me.DataGrid.FillMethod = Value
        End Set
    End Property

#End Region

End Class
