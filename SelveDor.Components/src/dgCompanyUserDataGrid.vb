Option Strict On
Option Explicit On
Imports Deklarit.Components

Partial Class dgCompanyUserDataGrid

    ''' <summary>
    ''' Wraps one company grid in a user control and forwards its paging, fill-method and filter
    ''' settings straight to that grid, so those values live on the grid rather than in this
    ''' class. The only state kept here is this flag, which the Load handler reads to decide
    ''' whether to fill the grid once when the control first loads at run time. The designer
    ''' turns off the inner grid's own startup fill, so this flag alone governs it.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Every forwarding property below reads DataGrid, so assigning a different grid here sends
    ''' all of their gets and sets to that grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataGrid() As CompanyDataGrid
        Get
            Return CompanyDataGrid1
        End Get
        Set(ByVal Value As CompanyDataGrid)
            CompanyDataGrid1 = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With "), _
            System.ComponentModel.DefaultValue(True), _
            System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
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
            ' Pass-through with nothing cached, so it always returns the view of whichever
            ' grid DataGrid currently holds.
            Return DataGrid.DataView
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

    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return DataGrid.PageSize
        End Get
        Set(ByVal Value As Integer)
            DataGrid.PageSize = Value
        End Set
    End Property

    <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), _
            System.ComponentModel.DefaultValue("Fill"), _
            System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillMethod() As String
        Get
            Return DataGrid.FillMethod
        End Get
        Set(ByVal Value As String)
            DataGrid.FillMethod = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByCompanyTypeIDcompanyTypeID() As Integer
        Get
            Return DataGrid.FillByCompanyTypeIDcompanyTypeID
        End Get
        Set(ByVal Value As Integer)
            ' The property is exposed as Integer but the grid stores a Short. CType checks the
            ' range, so a value outside -32768 to 32767, such as 40000, throws
            ' OverflowException instead of being truncated.
            DataGrid.FillByCompanyTypeIDcompanyTypeID = CType(Value, Short)
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByStateIDstateID() As Integer
        Get
            Return DataGrid.FillByStateIDstateID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillByStateIDstateID = Value
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillBySuburbIDsuburbID() As Integer
        Get
            Return DataGrid.FillBySuburbIDsuburbID
        End Get
        Set(ByVal Value As Integer)
            DataGrid.FillBySuburbIDsuburbID = Value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent wires this handler to Load. DesignMode is tested so the designer
    ''' surface never triggers a data fill. With FillAtStartup set to False, the grid stays
    ''' empty until a caller fills it.
    ''' </summary>
    Private Sub dgCompanyUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.DesignMode Then
            If FillAtStartup Then
                DataGrid.Fill()
            End If
        End If
    End Sub
End Class
