Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports SMSBusinessFramework

Partial Public Class EmployeeViewUserDataGrid
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Wraps an employee grid in a user control that can load it on Load and exposes the grid's
	''' paging and filter settings to the designer. The constructor builds the child grid and
	''' hooks the Load handler. On Load, outside design mode and only when FillAtStartup is
	''' True, the grid's Fill runs once. Every other property reads or writes the child grid
	''' directly, so the grid, not this control, holds those values.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub EmployeeViewUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' DesignMode is True inside the designer, so no database fill is tried there.
		' InitializeComponent sets the child grid's own FillAtStartup to False, which makes
		' this check the only startup trigger.
		If Not Me.DesignMode Then
			If FillAtStartup Then
				DataGrid.Fill()
			End If
		End If
	End Sub

	''' <summary>
	''' Starts as True, matching FillAtStartup's DefaultValue attribute, so a control placed on
	''' a form fills on Load unless it is turned off.
	''' </summary>
	Protected m_FillAtStartup As Boolean = True

	''' <summary>
	''' All the forwarding properties and the Load handler's Fill call go through this getter,
	''' so assigning another grid redirects every one of them.
	''' </summary>
	<System.ComponentModel.Browsable(False)> _
	Public Overridable Property DataGrid() As EmployeeViewDataGrid
		Get
			Return EmployeeViewDataGrid1
		End Get
		Set(ByVal Value As EmployeeViewDataGrid)
			EmployeeViewDataGrid1 = Value
		End Set
	End Property

	<System.ComponentModel.DefaultValue(True), _
	System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
	System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property FillAtStartup() As Boolean
		Get
			Return m_FillAtStartup
		End Get
		Set(ByVal Value As Boolean)
			m_FillAtStartup = Value
		End Set
	End Property

	<System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
	Public Overridable ReadOnly Property DataView() As System.Data.DataView
		Get
			Return DataGrid.DataView
		End Get
	End Property

	''' <summary>
	''' DefaultValue only tells the designer which value to leave out when saving; the real
	''' value is whatever the grid currently holds.
	''' </summary>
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

	''' <summary>
	''' Filter parameters keep no copy here; each get and set passes straight to the grid, with
	''' no checking or reload in this control.
	''' </summary>
	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrFirstName() As String
		Get
			Return DataGrid.ParameterstrFirstName
		End Get
		Set(ByVal Value As String)
			DataGrid.ParameterstrFirstName = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrLastName() As String
		Get
			Return DataGrid.ParameterstrLastName
		End Get
		Set(ByVal Value As String)
			DataGrid.ParameterstrLastName = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrEmployeePosition() As String
		Get
			Return DataGrid.ParameterstrEmployeePosition
		End Get
		Set(ByVal Value As String)
			DataGrid.ParameterstrEmployeePosition = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterblnInactive() As Boolean
		Get
			Return DataGrid.ParameterblnInactive
		End Get
		Set(ByVal Value As Boolean)
			DataGrid.ParameterblnInactive = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterblnMaster() As Boolean
		Get
			Return DataGrid.ParameterblnMaster
		End Get
		Set(ByVal Value As Boolean)
			DataGrid.ParameterblnMaster = Value
		End Set
	End Property
End Class
