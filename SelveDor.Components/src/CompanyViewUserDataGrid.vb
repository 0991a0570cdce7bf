#Region "Using directives"
Imports System.ComponentModel
#End Region

''' <summary>
''' Wraps a company grid and forwards its settings so that forms configure one control. No state is
''' kept here except the startup-fill flag.
''' </summary>
Public Class CompanyViewUserDataGrid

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
    ''' alone decides whether data loads when the control is first shown.
    ''' </summary>
    Protected m_FillAtStartup As Boolean = True
#End Region

#Region "Properties"
	''' <summary>
	''' Every forwarding property below reads whatever grid is stored here, so replacing it
	''' redirects all of them.
	''' </summary>
	<Browsable(False)> _
	Public Overridable Property DataGrid() As SelveDor.Components.CompanyViewDataGrid
		Get
			Return CompanyViewDataGrid1
		End Get

		Set(ByVal Value As SelveDor.Components.CompanyViewDataGrid)
			CompanyViewDataGrid1 = Value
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

    ''' <summary>
    ''' The attribute only affects designer serialization. The actual value lives in the inner grid.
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

	''' <summary>
	''' The four parameters have no storage here. They read and write the inner grid's values, which
	''' the designer starts at an empty string, 0, 0 and False.
	''' </summary>
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrCompanyName() As String
		Get
			Return DataGrid.ParameterstrCompanyName
		End Get

		Set(ByVal Value As System.String)
			DataGrid.ParameterstrCompanyName = Value
		End Set
	End Property

	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterintTruckRunNo() As Short
		Get
			Return DataGrid.ParameterintTruckRunNo
		End Get

		Set(ByVal Value As System.Int16)
			DataGrid.ParameterintTruckRunNo = Value
		End Set
	End Property

	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterintDeliveryPriority() As Short
		Get
			Return DataGrid.ParameterintDeliveryPriority
		End Get

		Set(ByVal Value As System.Int16)
			DataGrid.ParameterintDeliveryPriority = Value
		End Set
	End Property

	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterblnInactive() As Boolean
		Get
			Return DataGrid.ParameterblnInactive
		End Get

		Set(ByVal Value As System.Boolean)
			DataGrid.ParameterblnInactive = Value
		End Set
	End Property

#End Region

#Region "Event Handlers"
    Private Sub CompanyViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fill when asked to do so.
        If Not Me.DesignMode Then
            If Me.FillAtStartup Then
                Me.DataGrid.Fill()
            End If
        End If
    End Sub
#End Region

End Class
