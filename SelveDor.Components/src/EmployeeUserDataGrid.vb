Option Strict On

Imports Deklarit.Components
Imports SMSBusinessFramework

''' <summary>
''' Wraps one EmployeeDataGrid docked to fill the control. It forwards paging, fill method and
''' filter settings to that grid, so the grid holds the state and this control only relays it.
''' </summary>
Public Class EmployeeUserDataGrid
  Inherits System.Windows.Forms.UserControl

	Public Sub New()
		MyBase.New()
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Starts as True to match the DefaultValue attribute. The inner grid's own FillAtStartup is
	''' set to False at initialization, so startup loading is decided only here.
	''' </summary>
	Protected m_FillAtStartup As Boolean = True

#Region " Properties' "

	<System.ComponentModel.Browsable(False)> _
	Public Overridable Property DataGrid() As EmployeeDataGrid
		Get
			Return Me.EmployeeDataGrid1
		End Get
		Set(ByVal Value As EmployeeDataGrid)
			EmployeeDataGrid1 = Value
		End Set
	End Property

	<System.ComponentModel.Category("Deklarit Work With ")> <System.ComponentModel.Description("True= Fill at Startup. False= Not Fill")> _
	 <System.ComponentModel.DefaultValue(True)> _
	Public Overridable Property FillAtStartup() As Boolean
		Get
			Return m_FillAtStartup
		End Get
		Set(ByVal Value As Boolean)
			m_FillAtStartup = Value
		End Set
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable ReadOnly Property DataView() As System.Data.DataView
		Get
			Return Me.DataGrid.DataView
		End Get
	End Property

	''' <summary>
	''' There is no backing field here. The value is read from and written to the inner grid, so it
	''' always reflects the grid's current setting.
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
	    Public Overridable Property PageSize() As Int32
        Get
            Return Me.DataGrid.PageSize
        End Get
        Set(ByVal Value As Int32)
            Me.DataGrid.PageSize = Value
        End Set
    End Property

	''' <summary>
	''' The type converter lets the designer offer the grid's fill method names. The string itself
	''' is passed through unchanged.
	''' </summary>
	<System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), System.ComponentModel.DefaultValue("Fill"), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property FillMethod() As String
		Get
			Return Me.DataGrid.FillMethod
		End Get
		Set(ByVal Value As String)
			Me.DataGrid.FillMethod = Value
		End Set
	End Property

	''' <summary>
	''' The value is forwarded as is. Changing it does not refill the grid, so a caller must call
	''' Fill afterwards.
	''' </summary>
	<System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property FillBySecurityLevelIDsecurityLevelID() As Int32
		Get
			Return Me.DataGrid.FillBySecurityLevelIDsecurityLevelID
		End Get
		Set(ByVal Value As Int32)
			Me.DataGrid.FillBySecurityLevelIDsecurityLevelID = Value
		End Set
	End Property

	<System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property FillByEmployeePositionIDemployeePositionID() As Int32
		Get
			Return Me.DataGrid.FillByEmployeePositionIDemployeePositionID
		End Get
		Set(ByVal Value As Int32)
			Me.DataGrid.FillByEmployeePositionIDemployeePositionID = Value
		End Set
	End Property

#End Region

	''' <summary>
	''' Hooked to Load by AddHandler during initialization. The DesignMode check keeps the designer
	''' from querying data, and with FillAtStartup False nothing loads until a caller fills the
	''' grid.
	''' </summary>
	Private Sub EmployeeUserDataGrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If Not Me.DesignMode Then
			If Me.FillAtStartup Then
				Me.DataGrid.Fill()
			End If
		End If
	End Sub

End Class
