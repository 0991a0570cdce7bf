Option Strict Off
Option Explicit On
Imports System.ComponentModel

Public Class DeliveryRptViewUserDataGrid
   Inherits System.Windows.Forms.UserControl
#Region " Windows Form Designer generated code "

   ''' <summary>
   ''' InitializeComponent must run first: every forwarding property below dereferences
   ''' DeliveryRptViewDataGrid1, which is Nothing until that call creates it.
   ''' </summary>
   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

   End Sub

	
#End Region

#Region " Event and Property Forwarding "

	''' <summary>
	''' Exposes the inner grid itself; all the properties after this one read and write through it,
	''' so a grid assigned here becomes their target.
	''' </summary>
	<Browsable(False)> _
	Public Overridable Shadows Property DataGrid() As DeliveryRptViewDataGrid
		Get
			DataGrid = DeliveryRptViewDataGrid1
		End Get
		Set (ByVal Value As DeliveryRptViewDataGrid)
			DeliveryRptViewDataGrid1 = Value
		End Set
	End Property
	
	
	''' <summary>
	''' Defaults to True, while the inner grid is given FillAtStartup = False in
	''' InitializeComponent, so the Load handler alone decides whether data is filled when shown.
	''' </summary>
	Protected m_FillAtStartup As Boolean = True
	<Description("True= Fill at Startup. False= Not Fill"), _
	 Category("Deklarit Work With "), _
	 DefaultValue(True)> _
	Public Overridable Property FillAtStartup() As Boolean
		Get
			FillAtStartup = m_FillAtStartup
		End Get
		Set(ByVal Val As Boolean)
			m_FillAtStartup = Val
		End Set
	End Property
	
	''' <summary>
	''' Holds no view of its own; each read returns whatever view the inner grid currently exposes.
	''' </summary>
	<Browsable(False), _
			 Category("Deklarit Work With ")> _
	Public Shadows Overridable ReadOnly Property DataView() As System.Data.DataView
		Get
			'Returns the currently bound dataview
			Return DataGrid.DataView
		End Get
	End Property
	
	<DefaultValue(True)> _
	Public Overridable Property FillByPage() As Boolean
		Get
			FillByPage = DataGrid.FillByPage
		End Get
		Set(ByVal Val As Boolean)
			DataGrid.FillByPage = Val
		End Set
	End Property
	
	''' <summary>
	''' The DefaultValue attribute only guides the designer's serialization; the actual page size is
	''' whatever the inner grid holds.
	''' </summary>
	<DefaultValue(60)> _
	Public Overridable Property PageSize() As Integer
		Get
			PageSize = DataGrid.PageSize
		End Get
		Set(ByVal Val As Integer)
			DataGrid.PageSize = Val
		End Set
	End Property

#End Region

#Region " OLEDB Data Provider Parameters "

	''' <summary>
	''' None of these filter properties keeps a value here; get and set pass straight to the
	''' same-named property on the inner grid.
	''' </summary>
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrDriverFirstName() As String
		Get
			ParameterstrDriverFirstName = DataGrid.ParameterstrDriverFirstName
		End Get
		Set(ByVal Val As String)
			DataGrid.ParameterstrDriverFirstName = Val
		End Set
	End Property
	
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrDriverLastName() As String
		Get
			ParameterstrDriverLastName = DataGrid.ParameterstrDriverLastName
		End Get
		Set(ByVal Val As String)
			DataGrid.ParameterstrDriverLastName = Val
		End Set
	End Property
	
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrCarPlate() As String
		Get
			ParameterstrCarPlate = DataGrid.ParameterstrCarPlate
		End Get
		Set(ByVal Val As String)
			DataGrid.ParameterstrCarPlate = Val
		End Set
	End Property
	
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterdtDeliveryDate() As System.DateTime
		Get
			ParameterdtDeliveryDate = DataGrid.ParameterdtDeliveryDate
		End Get
		Set(ByVal Val As System.DateTime)
			DataGrid.ParameterdtDeliveryDate = Val
		End Set
	End Property

#End Region

   ''' <summary>
   ''' Column setup runs even in design mode, but Fill is skipped there so the designer never
   ''' queries data.
   ''' </summary>
   Private Sub DeliveryRptViewUserDataGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs)
      'Set date picker column properties programatically
      SetComboBoxColumnProperties()

      'Fill data
      If Not Me.DesignMode Then
         If FillAtStartup Then
            DataGrid.Fill()
         End If
      End If
   End Sub

   Private Sub SetComboBoxColumnProperties()
      ' Short format shows only the date part, and ShowCheckBox adds a check box to the picker.
      columnDeliveryDetailsDeliveryDate.Picker.Format = DateTimePickerFormat.Short
      columnDeliveryDetailsDeliveryDate.Picker.ShowCheckBox = True
   End Sub

End Class
