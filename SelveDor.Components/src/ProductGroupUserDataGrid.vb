Option Strict On 
Option Explicit On 

''' <summary>
''' This class provides design-time support in visual studio for the ProductGroupDataGrid component.
''' </summary>
Partial Public Class ProductGroupUserDataGrid

	''' <summary>
	''' Backing value for FillAtStartup, defaulting to True and consulted only by the Load handler.
	''' InitializeComponent switches off the inner grid's own FillAtStartup, so the first load is
	''' controlled from this wrapper.
	''' </summary>
	Protected m_FillAtStartup As Boolean = True


	'/'' <summary>
	'''	Constructor
	'''</summary>
	Public Sub New()
		' InitializeComponent creates ProductGroupDataGrid1 and wires the Load handler; every
		' forwarding property below would meet Nothing without it.
		MyBase.New()
		InitializeComponent()
	End Sub
	'/'' <summary>
	'''	Gets or sets the ProductGroupDataGrid that this databinding
	'''	environment will work with.
	'''</summary>
	<System.ComponentModel.Browsable(False) _
	> _
	Public Overridable Property DataGrid() As ProductGroupDataGrid
		Get
			Return Me.ProductGroupDataGrid1
		End Get
		Set(ByVal Value As ProductGroupDataGrid)
			' A new grid assigned here receives all forwarded settings and the Load fill, but the
			' control added to Controls in InitializeComponent stays in place.
			Me.ProductGroupDataGrid1 = Value
		End Set
	End Property
	'/'' <summary>
	'''	True= Fill at Startup. False= Not Fill
	'''</summary>
	<System.ComponentModel.Category("Deklarit Work With ") _
	, System.ComponentModel.DefaultValue(True) _
	, System.ComponentModel.Description("True= Fill at Startup. False= Not Fill") _
	> _
	Public Overridable Property FillAtStartup() As Boolean
		Get
			Return Me.m_FillAtStartup
		End Get
		Set(ByVal Value As Boolean)
			Me.m_FillAtStartup = Value
		End Set
	End Property
	'/'' <summary>
	'''	Provides a DataView for the DataSource
	'''</summary>
	<System.ComponentModel.Category("Deklarit Work With ") _
	, System.ComponentModel.Browsable(False) _
	> _
	Public Overridable ReadOnly Property DataView() As System.Data.DataView
		Get
			Return Me.DataGrid.DataView
		End Get
	End Property
	'/'' <summary>
	'''	Gets or sets a value indicating whether Fill by Page is enabled.
	'''</summary>
	<System.ComponentModel.DefaultValue(True) _
	> _
	Public Overridable Property FillByPage() As Boolean
		Get
			Return Me.DataGrid.FillByPage
		End Get
		Set(ByVal Value As Boolean)
			Me.DataGrid.FillByPage = Value
		End Set
	End Property
	'/'' <summary>
	'''	Gets or sets the FillByPage PageSize parameter
	'''</summary>
	<System.ComponentModel.DefaultValue(60) _
	> _
	Public Overridable Property PageSize() As Integer
		Get
			' DefaultValue(60) affects only designer serialization; the inner grid stores the
			' actual page size.
			Return Me.DataGrid.PageSize
		End Get
		Set(ByVal Value As Integer)
			Me.DataGrid.PageSize = Value
		End Set
	End Property
	'/'' <summary>
	''' Gets or sets a value specifying a Fill method.
	'''</summary>
	<System.ComponentModel.Category("Deklarit Work With ") _
	, System.ComponentModel.DefaultValue("Fill") _
	, System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)) _
	> _
	Public Overridable Property FillMethod() As String
		Get
			' FillMethodsConverter offers the designer a list of fill method names. The chosen
			' name is stored on the inner grid, the same grid whose Fill runs at Load.
			Return Me.DataGrid.FillMethod
		End Get
		Set(ByVal Value As String)
			Me.DataGrid.FillMethod = Value
		End Set
	End Property

	Private Sub ProductGroupUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
		' At design time no data is loaded. At run time, with FillAtStartup False, the grid stays
		' empty until the host calls DataGrid.Fill.
		If Not Me.DesignMode Then
			If Me.FillAtStartup Then
				Me.DataGrid.Fill()
			End If
		End If
	End Sub

End Class
