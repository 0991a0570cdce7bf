#Region "Using directives"
Imports System.ComponentModel
#End Region

''' <summary>
''' Has the same wrapper shape as the company panel, around a configuration key/value grid, and adds
''' a forwarded choice of fill method.
''' </summary>
Public Class ConfigUserDataGrid

#Region "Constructors and Destructors"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Variable Declarations"
    ''' <summary>
    ''' Defaults to True. The designer turns off the inner grid's own startup fill, so this flag
    ''' decides whether Load fills.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
#End Region

#Region "Properties"
	<Browsable(False)> _
	Public Overridable Property DataGrid() As SelveDor.Components.ConfigDataGrid
		Get
			Return ConfigDataGrid1
		End Get

		Set(ByVal Value As SelveDor.Components.ConfigDataGrid)
			ConfigDataGrid1 = Value
		End Set
	End Property

    <DefaultValue(True), Category("Deklarit Work With "), Description("True= Fill at Startup. False= Not Fill")> _
     Public Overridable Property FillAtStartup() As Boolean
        Get
            Return m_FillAtStartup
        End Get
        Set(ByVal Value As Boolean)
            m_FillAtStartup = Value
        End Set
    End Property
#End Region

#Region "Additional Deklarations Properites"
    'Delegates these properites to this user control.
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
    ''' As with FillByPage, the default only governs designer serialization, so a page size of 60 is
    ''' not written out. The value itself is held by the inner grid.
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
    ''' The type converter lets the designer offer the inner grid's fill methods as choices. The
    ''' chosen name is passed straight to the inner grid.
    ''' </summary>
    <DefaultValue("Fill"), Category("Deklarit Work With "), TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
	Public Overridable Property FillMethod() As System.String
        Get
            Return DataGrid.FillMethod
        End Get

        Set(ByVal Value As System.String)
            DataGrid.FillMethod = Value
        End Set
    End Property
#End Region

#Region "Event Handlers"
    Private Sub ConfigUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fill when asked to do so.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                Me.DataGrid.Fill()
            End If
        End If
    End Sub
#End Region

End Class
