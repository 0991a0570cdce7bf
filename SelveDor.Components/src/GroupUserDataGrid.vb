Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports SMSBusinessFramework

Partial Public Class GroupUserDataGrid
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Wraps a group grid with editable columns in a user control that can fill it on Load and
	''' exposes its paging and fill-method settings. The constructor builds the child grid and
	''' hooks the Load handler. That handler calls the grid's Fill once when not in design mode
	''' and FillAtStartup is True. All other properties forward straight to the child grid.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub GroupUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If Not Me.DesignMode Then
			If FillAtStartup Then
				DataGrid.Fill()
			End If
		End If
	End Sub


	''' <summary>
	''' True by default, so the control fills on Load unless a form sets it False.
	''' InitializeComponent switches off the inner grid's own startup fill.
	''' </summary>
	Protected m_FillAtStartup As Boolean = True

	<System.ComponentModel.Browsable(False)> _
	Public Overridable Property DataGrid() As GroupDataGrid
		Get
			Return GroupDataGrid1
		End Get
		Set(ByVal Value As GroupDataGrid)
			GroupDataGrid1 = Value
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
	''' The type converter supplies the designer's list of fill method names, and the chosen
	''' name is stored only in the grid. DefaultValue("Fill") just marks which value the
	''' designer leaves out.
	''' </summary>
	<System.ComponentModel.TypeConverterAttribute(GetType(Global.Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), System.ComponentModel.DefaultValue("Fill"), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property FillMethod() As String
		Get
			Return DataGrid.FillMethod
		End Get
		Set(ByVal Value As String)
			DataGrid.FillMethod = Value
		End Set
	End Property

End Class
