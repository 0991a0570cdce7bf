''' <summary>
''' Wraps a CompanyContactDataGrid, created in the designer partial, in a user control and forwards
''' paging, fill-method and filter properties straight to that inner grid. On Load, which
''' InitializeComponent wires up, it formats the next-call date picker column and then fills the
''' grid once, unless in design mode or FillAtStartup is False. The inner grid's own FillAtStartup
''' is set False in the designer, so this control's flag alone decides startup loading.
''' </summary>
Public Class CompanyContactUserDataGrid
	Protected m_FillAtStartup As Boolean = True
	Sub new()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	''' <summary>
	''' Setting this swaps only the reference used by the forwarding properties and by Load's Fill
	''' call; the new grid is not added to Controls and gets no table style.
	''' </summary>
	<System.ComponentModel.Browsable(False)> Public Overridable Property DataGrid() As CompanyContactDataGrid
		Get
			Return CompanyContactDataGrid1
		End Get
		Set(ByVal Value As CompanyContactDataGrid)
			CompanyContactDataGrid1 = Value
		End Set
	End Property
	<System.ComponentModel.Description("True= Fill at Startup. False= Not Fill"), _
	 System.ComponentModel.Category("Deklarit Work With "), _
	 System.ComponentModel.DefaultValue(True)> Public Overridable Property FillAtStartup() As Boolean
		Get
			Return m_FillAtStartup
		End Get
		Set(ByVal Value As Boolean)
			m_FillAtStartup = Value
		End Set
	End Property
	<System.ComponentModel.Browsable(False), _
	 System.ComponentModel.Category("Deklarit Work With ")> Public Overridable ReadOnly Property DataView() As System.Data.DataView
		Get
			Return DataGrid.DataView
		End Get
	End Property
	<System.ComponentModel.DefaultValue(True)> Public Overridable Property FillByPage() As Boolean
		Get
			Return DataGrid.FillByPage
		End Get
		Set(ByVal Value As Boolean)
			DataGrid.FillByPage = Value
		End Set
	End Property
	''' <summary>
	''' The DefaultValue attribute only guides designer serialization; the real page size is
	''' whatever the inner grid holds.
	''' </summary>
	<System.ComponentModel.DefaultValue(60)> Public Overridable Property PageSize() As Integer
		Get
			Return DataGrid.PageSize
		End Get
		Set(ByVal Value As Integer)
			DataGrid.PageSize = Value
		End Set
	End Property
	<System.ComponentModel.Category("Deklarit Work With "), _
	 System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), _
	 System.ComponentModel.DefaultValue("Fill")> Public Overridable Property FillMethod() As String
		Get
			Return DataGrid.FillMethod
		End Get
		Set(ByVal Value As String)
			DataGrid.FillMethod = Value
		End Set
	End Property
	<System.ComponentModel.Category("Deklarit Work With ")> Public Overridable Property FillByCompanyIDcompanyID() As Integer
		Get
			Return DataGrid.FillByCompanyIDcompanyID
		End Get
		Set(ByVal Value As Integer)
			DataGrid.FillByCompanyIDcompanyID = Value
		End Set
	End Property

	Private Sub CompanyContactUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
		SetComboBoxColumnProperties()
		' The picker format is applied even in the designer, but filling is skipped there so no
		' data is loaded at design time.
		If Not Me.DesignMode Then
			If FillAtStartup Then
				DataGrid.Fill()
			End If
		End If
	End Sub

	Private Sub SetComboBoxColumnProperties()
		With Me.columnCompanyContactCompanyContactAnotherCallDateTime.Picker
			' The day is unpadded and the month is padded, so the fifth of March at 14:07 shows
			' day 5, month 03 and time 2:07 PM.
			.CustomFormat = "d/MM/yyyy h:mm tt"
			.Format = System.Windows.Forms.DateTimePickerFormat.Custom
			.ShowCheckBox = True
		End With
	End Sub
End Class
