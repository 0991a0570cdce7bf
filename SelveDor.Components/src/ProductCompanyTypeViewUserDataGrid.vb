Option Strict On 
Option Explicit On 

''' <summary>
''' This class provides design-time support in visual studio for the ProductCompanyTypeViewDataGrid component.
''' </summary>
Partial Public Class ProductCompanyTypeViewUserDataGrid

	''' <summary>
	''' Backing value for FillAtStartup, read only by the Load handler. It defaults to True, while
	''' InitializeComponent sets the inner grid's own FillAtStartup to False, so whether data loads
	''' on first show is decided here alone.
	''' </summary>
	Protected m_FillAtStartup As Boolean = True


	'/'' <summary>
	'''	Constructor
	'''</summary>
	Public Sub New()
		' InitializeComponent has to run before any forwarding property is used, because it
		' creates the inner grid that they all dereference and it hooks up the Load handler.
		MyBase.New()
		InitializeComponent()
	End Sub
	'/'' <summary>
	'''	Gets or sets the ProductCompanyTypeViewDataGrid that this databinding
	'''	environment will work with.
	'''</summary>
	<System.ComponentModel.Browsable(False) _
	> _
	Public Overridable Property DataGrid() As ProductCompanyTypeViewDataGrid
		Get
			Return Me.ProductCompanyTypeViewDataGrid1
		End Get
		Set(ByVal Value As ProductCompanyTypeViewDataGrid)
			' Assigning a grid here redirects every forwarding property and the Load fill to it;
			' the control that InitializeComponent placed in Controls is not changed.
			Me.ProductCompanyTypeViewDataGrid1 = Value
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
			' DefaultValue(60) only tells the designer when to skip serializing; the page size
			' itself is held by the inner grid.
			Return Me.DataGrid.PageSize
		End Get
		Set(ByVal Value As Integer)
			Me.DataGrid.PageSize = Value
		End Set
	End Property
	'/'' <summary>
	'''	Gets or sets value for : ParameterstrCompanyType 
	'''</summary>
	<System.ComponentModel.Category("DeKlarit Data Provider Parameters") _
	> _
	Public Overridable Property ParameterstrCompanyType() As String
		Get
			' The wrapper keeps no copy of this value; reads and writes go straight to the inner
			' grid.
			Return Me.DataGrid.ParameterstrCompanyType
		End Get
		Set(ByVal Value As String)
			Me.DataGrid.ParameterstrCompanyType = value
		End Set
	End Property

	Private Sub ProductCompanyTypeViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
		' The design-mode check keeps the designer from loading data. With FillAtStartup False,
		' nothing loads until the host calls DataGrid.Fill itself.
		If Not Me.DesignMode Then
			If Me.FillAtStartup Then
				Me.DataGrid.Fill()
			End If
		End If
	End Sub

End Class
