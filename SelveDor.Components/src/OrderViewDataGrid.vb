Public Class OrderViewDataGrid
	Inherits Deklarit.Components.DeklaritDataGrid


#Region " Component Designer generated fields - do not remove or change : Add fields here "
	''' <summary>
	''' Dataset that Fill and ReFill load into; its Orders table is what the grid shows through dv1.
	''' </summary>
	Protected dsOrderViewDataSet1 As RALBETO.OrderViewDataSet
	''' <summary>
	''' Fetched from RALBETO.DataAdapterFactory in the constructor and fetched again at the start of
	''' every Fill, so a provider set after construction is used from the next Fill on.
	''' </summary>
	Protected daOrderViewDataAdapter1 As RALBETO.IOrderViewDataAdapter
	''' <summary>
	''' View over dsOrderViewDataSet1.Orders that serves as the grid's DataSource; it is wired only
	''' in the constructor.
	''' </summary>
	Protected dv1 As DataView
	''' <summary>
	''' The m_Parameter fields are the filter values passed in this order to both FillPage and Fill.
	''' A new value takes effect only on the next Fill or ReFill.
	''' </summary>
	Protected m_ParameterlngOrderID As Integer = 0
	Protected m_ParameterstrOrderNo As String = ""
	Protected m_ParameterstrCompanyName As String = ""
	''' <summary>
	''' Both checkout-date bounds start as the moment the control was constructed, so until they are
	''' set the range covers a single instant.
	''' </summary>
	Protected m_ParameterdteStartCheckoutDate As DateTime = Now()
	Protected m_ParameterdteEndCheckoutDate As DateTime = Now()
	Protected m_ParameterblnUnpackaged As Boolean = false
	Protected m_ParameterblnHalfPackaged As Boolean = false
	Protected m_ParameterblnPackaged As Boolean = false
	Protected m_ParameterblnOrderInactive As Boolean = false
	Protected m_ParameterblnExported As Boolean = false
	Protected m_ParameterblnReady As Boolean = false
	Protected m_ParameterintTruckRun As Int16 = 0
	Protected m_ParameterstrInvoiceNo As String = ""
	Protected m_ParameterintOrdersLocationID As Int16 = 0
#End Region

	''' <summary>
	''' When True, rows are fetched in pages of m_PageSize and more pages are requested while
	''' scrolling; when False, Fill requests the whole result with no paging arguments.
	''' </summary>
	Protected m_FillByPage As Boolean = true
	Protected m_PageSize As Integer = 60
	''' <summary>
	''' First row of the most recently loaded page. Fill resets it to 0, and each scroll to the
	''' bottom that loads rows advances it by m_PageSize.
	''' </summary>
	Protected m_StartRow As Integer = 0

	''' <summary>
	''' Sets up the adapter, dataset and view and binds the grid to the view. It loads no data
	''' itself; that happens in InitLayout through myLoadData.
	''' </summary>
	Public Sub New()
		MyBase.New()
		
		'Zobrazeni dat v gridu
		If RALBETO.DataAdapterFactory.Provider Is Nothing Then
			' Falls back to the simple factory when no provider has been configured, so the
			' adapter lookup below has a provider to use.
			RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
		End If

		If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
			daOrderViewDataAdapter1 = RALBETO.DataAdapterFactory.GetOrderViewDataAdapter()
		End If
		
		' The view must point at the Orders table before it becomes DataSource, so the grid binds
		' to the same table that Fill later loads.
		dsOrderViewDataSet1 = new RALBETO.OrderViewDataSet
		dv1 = New DataView
		dv1.Table = dsOrderViewDataSet1.Orders
		me.DataSource=dv1
		'Grid child tables
        SetGridProperties(daOrderViewDataAdapter1, dsOrderViewDataSet1)
		
		' Paging is driven by the grid's own vertical scrollbar; each value change is checked for
		' having reached the bottom.
		AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
		
	End Sub
	
#Region " Prozperties : Place here the properties you need to add  "
	''' <summary>
	''' Hidden from the property window. Setting this replaces the dataset that Fill and ReFill load
	''' into, and points dv1.Table at its Orders table so the grid shows what they load.
	''' </summary>
	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property DataSet() As RALBETO.OrderViewDataSet
		Get
			DataSet = dsOrderViewDataSet1
		End Get
		Set(ByVal Value As RALBETO.OrderViewDataSet)
			dsOrderViewDataSet1 = Value
			dv1.Table = dsOrderViewDataSet1.Orders
		End Set
	End Property
	
	''' <summary>
	''' Returns the adapter currently held; Fill may replace it with a fresh one from the factory.
	''' </summary>
	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable ReadOnly Property DataAdapter() As RALBETO.IOrderViewDataAdapter
		Get
			DataAdapter = daOrderViewDataAdapter1
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
		Public Overridable ReadOnly Property DataView() As DataView
		Get
			Return dv1
		End Get
	End Property

	''' <summary>
	''' The DefaultValue attributes here and on PageSize match the field initializers, so the
	''' designer omits these properties from generated code while they hold their defaults.
	''' </summary>
	<System.ComponentModel.DefaultValue(true)> _
	Public Overridable Property FillByPage() As Boolean
		Get
			FillByPage = m_FillByPage
		End Get
		Set(ByVal Value As Boolean)
			m_FillByPage = Value
		End Set
	End Property

	''' <summary>
	''' Number of rows per request in paged mode, and also the step by which m_StartRow advances on
	''' each scroll to the bottom that loads rows.
	''' </summary>
	<System.ComponentModel.DefaultValue(60)> _
	Public Overridable Property PageSize() As Integer
		Get
			PageSize = m_PageSize
		End Get
		Set ( ByVal Value As Integer )
      m_PageSize = Value
		End Set
	End Property

	''' <summary>
	''' The Parameter properties store filter values only; nothing is reloaded when one changes, so
	''' callers set them and then call Fill.
	''' </summary>
	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterintOrdersLocationID() As Int16
		Get
			ParameterintOrdersLocationID = m_ParameterintOrdersLocationID
		End Get
		Set ( ByVal Value As Int16 )
			m_ParameterintOrdersLocationID = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterlngOrderID() As Integer
		Get
			ParameterlngOrderID = m_ParameterlngOrderID
		End Get
		Set ( ByVal Value As Integer )
			m_ParameterlngOrderID = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterstrOrderNo() As String
		Get
			ParameterstrOrderNo = m_ParameterstrOrderNo
		End Get
		Set ( ByVal Value As String )
			m_ParameterstrOrderNo = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterstrCompanyName() As String
		Get
			ParameterstrCompanyName = m_ParameterstrCompanyName
		End Get
		Set ( ByVal Value As String )
			m_ParameterstrCompanyName = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterdteStartCheckoutDate() As DateTime
		Get
			ParameterdteStartCheckoutDate = m_ParameterdteStartCheckoutDate
		End Get
		Set ( ByVal Value As DateTime )
			m_ParameterdteStartCheckoutDate = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterdteEndCheckoutDate() As DateTime
		Get
			ParameterdteEndCheckoutDate = m_ParameterdteEndCheckoutDate
		End Get
		Set ( ByVal Value As DateTime )
			m_ParameterdteEndCheckoutDate = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterblnUnpackaged() As Boolean
		Get
			ParameterblnUnpackaged = m_ParameterblnUnpackaged
		End Get
		Set ( ByVal Value As Boolean )
			m_ParameterblnUnpackaged = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterblnHalfPackaged() As Boolean
		Get
			ParameterblnHalfPackaged = m_ParameterblnHalfPackaged
		End Get
		Set ( ByVal Value As Boolean )
			m_ParameterblnHalfPackaged = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterblnPackaged() As Boolean
		Get
			ParameterblnPackaged = m_ParameterblnPackaged
		End Get
		Set ( ByVal Value As Boolean )
			m_ParameterblnPackaged = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterblnOrderInactive() As Boolean
		Get
			ParameterblnOrderInactive = m_ParameterblnOrderInactive
		End Get
		Set ( ByVal Value As Boolean )
			m_ParameterblnOrderInactive = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterblnExported() As Boolean
		Get
			ParameterblnExported = m_ParameterblnExported
		End Get
		Set ( ByVal Value As Boolean )
			m_ParameterblnExported = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterblnReady() As Boolean
		Get
			ParameterblnReady = m_ParameterblnReady
		End Get
		Set ( ByVal Value As Boolean )
			m_ParameterblnReady = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterintTruckRun() As Int16
		Get
			ParameterintTruckRun = m_ParameterintTruckRun
		End Get
		Set ( ByVal Value As Int16 )
			m_ParameterintTruckRun = Value
		End Set
	End Property

	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterstrInvoiceNo() As String
		Get
			ParameterstrInvoiceNo = m_ParameterstrInvoiceNo
		End Get
		Set ( ByVal Value As String )
			m_ParameterstrInvoiceNo = Value
		End Set
	End Property

#End Region
	
	''' <summary>
	''' Runs once the control is laid out on its parent. In design mode it stops early so the
	''' designer neither builds styles nor queries for data.
	''' </summary>
	Protected overrides sub InitLayout()
		mybase.initLayout()
		If me.DesignMode = True Then
			Exit Sub
		End If
		' Styles are built before any rows arrive, so the first load is already shown with the
		' custom columns.
		CreateGridTablesStyles()
		myLoadData()
	End Sub

	''' <summary>
	''' Builds the column layout only when the base class's CreateTableStyles flag is set; otherwise
	''' the grid keeps the layout it would build itself from the bound table.
	''' </summary>
	Public Sub CreateGridTablesStyles()
		If Me.CreateTableStyles Then
			SetDataGridStyle(Me)
		End If
	End Sub

	''' <summary>
	''' Loads data at startup only when the base class's FillAtStartup flag is set; otherwise the
	''' first load waits for a caller to run Fill.
	''' </summary>
	Public Overridable Sub myLoadData()
		
		If Me.FillAtStartup Then
			Fill()
		End If

	End Sub

#Region " Funkce pro práci s gridem  "
	''' <summary>
	''' Reloads from scratch with the current filter values. It clears the dataset, resets the page
	''' cursor, then loads either the first page (start 0, PageSize rows) or the whole result.
	''' </summary>
	Public Overridable Sub Fill()
		
		Try
			If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
				daOrderViewDataAdapter1 = RALBETO.DataAdapterFactory.GetOrderViewDataAdapter()
			End If	
				
			' Clearing first keeps rows from an earlier filter from mixing with the new result,
			' since the dataset is refilled in place.
			dsOrderViewDataSet1.Clear
			' Resetting the cursor means the next scroll-triggered page after a new filter starts
			' at PageSize rather than continuing from the old position.
			m_StartRow = 0
				
			If Me.FillByPage Then
				daOrderViewDataAdapter1.FillPage(dsOrderViewDataSet1, m_ParameterlngOrderID, m_ParameterstrOrderNo, m_ParameterstrCompanyName, m_ParameterdteStartCheckoutDate, m_ParameterdteEndCheckoutDate, m_ParameterblnUnpackaged, m_ParameterblnHalfPackaged, m_ParameterblnPackaged, m_ParameterblnOrderInactive, m_ParameterblnExported, m_ParameterblnReady, m_ParameterintTruckRun, m_ParameterstrInvoiceNo, m_ParameterintOrdersLocationID, 0, PageSize)
				Else
				daOrderViewDataAdapter1.Fill(dsOrderViewDataSet1, m_ParameterlngOrderID, m_ParameterstrOrderNo, m_ParameterstrCompanyName, m_ParameterdteStartCheckoutDate, m_ParameterdteEndCheckoutDate, m_ParameterblnUnpackaged, m_ParameterblnHalfPackaged, m_ParameterblnPackaged, m_ParameterblnOrderInactive, m_ParameterblnExported, m_ParameterblnReady, m_ParameterintTruckRun, m_ParameterstrInvoiceNo, m_ParameterintOrdersLocationID)
			End If
		Catch excp As Deklarit.Exception
			' Only DeKlarit exceptions are caught and shown as a message; any other exception type
			' propagates to the caller.
			ShowMessage(excp.Message)
		End Try
	End Sub

	''' <summary>
	''' Requests the page starting at startRow into the existing dataset without clearing it, unlike
	''' Fill. When FillByPage is False it requests nothing, because Fill already loaded with no page
	''' arguments.
	''' </summary>
	Public Overridable Sub ReFill( ByVal startRow As Integer )
		Try
			If Me.FillByPage Then
				daOrderViewDataAdapter1.FillPage(dsOrderViewDataSet1, m_ParameterlngOrderID, m_ParameterstrOrderNo, m_ParameterstrCompanyName, m_ParameterdteStartCheckoutDate, m_ParameterdteEndCheckoutDate, m_ParameterblnUnpackaged, m_ParameterblnHalfPackaged, m_ParameterblnPackaged, m_ParameterblnOrderInactive, m_ParameterblnExported, m_ParameterblnReady, m_ParameterintTruckRun, m_ParameterstrInvoiceNo, m_ParameterintOrdersLocationID, startRow, PageSize)
			End If
		Catch excp As Deklarit.Exception
			ShowMessage(excp.Message)
		End TRy
	End Sub

	''' <summary>
	''' Loads the next page when the scrollbar reaches its end. With PageSize 60, the first Fill
	''' loads from row 0, the first scroll to the bottom asks for rows from 60, and the next asks
	''' for rows from 120 if that page brought rows, or from 60 again if it did not.
	''' </summary>
	Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' An exact type match: only a sender whose runtime type is VScrollBar itself is handled,
		' not a subclass.
		If sender.GetType.Equals( GetType(VScrollBar) ) Then
			Dim sb As ScrollBar = DirectCast( sender, ScrollBar  )
			' The position is saved before ReFill so it can be written back after the reload.
			Dim value As Integer = sb.Value
			
			' True when the visible window touches the end. For example, with Maximum 100 and
			' LargeChange 20, a value of 80 gives 80 + 20 = 100, so the next page is requested; a
			' value of 79 gives 99, so nothing happens.
			If ( sb.value + sb.LargeChange ) >= sb.Maximum Then
				Dim loadedRows As Integer = dsOrderViewDataSet1.Orders.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				If dsOrderViewDataSet1.Orders.Rows.Count > loadedRows Then
					m_StartRow += m_PageSize
				End If
			End If
			sb.value = value
		End If
	End Sub

#End Region

	''' <summary>
	''' Adds the Orders layout only if the grid has no table styles yet, so repeated calls never add
	''' a second style for the same table.
	''' </summary>
	Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
		If  TableStyles.Count = 0 Then 
			TableStyles.Clear()
			
			'Orders TableStyle
			TableStyles.Add(GetTableStyleOrders(dataGrid1))
		End IF
	End Sub
	
	''' <summary>
	''' Builds the Orders layout: one read-only column style per field, added in the left-to-right
	''' order shown, then the grid's current appearance is copied onto the table style.
	''' </summary>
	Private Function GetTableStyleOrders(ByVal dataGrid As DataGrid) As DataGridTableStyle
            
        ' TypeOfTableStyleGridTableStyle - General
		Dim dataGridTableStyleOrders As New DataGridTableStyle
		' The DataGrid applies a table style only when its MappingName equals the bound table's
		' name, here the Orders table that dv1 wraps.
		dataGridTableStyleOrders.MappingName = "Orders"

		Dim PrototypeDataGridColumnStyle As DataGridColumnStyle = Nothing
		
		' Order ID DataGridColumn Property
		
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.Alignment = HorizontalAlignment.Right
		PrototypeDataGridColumnStyle.HeaderText = "Order ID"
		' Each column's MappingName must equal a column name in the Orders table; a column style
		' with a name that does not match is not shown.
		PrototypeDataGridColumnStyle.MappingName = "OrderID"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 72
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' EmployeeFirstName DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.HeaderText = "Employee First Name"
		PrototypeDataGridColumnStyle.MappingName = "EmployeeFirstName"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 450
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' EmployeeLastName DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.HeaderText = "Employee Last Name"
		PrototypeDataGridColumnStyle.MappingName = "EmployeeLastName"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 450
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' CompanyName DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.HeaderText = "Company Name"
		PrototypeDataGridColumnStyle.MappingName = "CompanyName"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 450
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' CompanyTel DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.HeaderText = "Company Phone"
		PrototypeDataGridColumnStyle.MappingName = "CompanyTel"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 450
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderNo DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.HeaderText = "Order No"
		PrototypeDataGridColumnStyle.MappingName = "OrderNo"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 90
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderedDate DataGridColumn Property
		PrototypeDataGridColumnStyle = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
		' The custom format shows the day without a leading zero, a two-digit month, a four-digit
		' year and a 12-hour clock with an AM/PM marker. It applies only because Format is set to
		' Custom on the next line.
		DirectCast(PrototypeDataGridColumnStyle, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.CustomFormat="d/MM/yyyy h:mm tt"
		DirectCast(PrototypeDataGridColumnStyle, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.Format=DateTimePickerFormat.Custom		
		
		PrototypeDataGridColumnStyle.HeaderText = "Ordered Date"
		PrototypeDataGridColumnStyle.MappingName = "OrderedDate"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 153
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderTotalWeight DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.Alignment = HorizontalAlignment.Right

		' F2 is fixed-point with two decimals, so a weight of 12.5 is displayed as 12.50 and 3 as
		' 3.00.
		DirectCast(PrototypeDataGridColumnStyle, DataGridTextBoxColumn).Format = "F2"
		
		PrototypeDataGridColumnStyle.HeaderText = "Order Total Weight"
		PrototypeDataGridColumnStyle.MappingName = "OrderTotalWeight"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 162
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderTotalCost DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.Alignment = HorizontalAlignment.Right

		DirectCast(PrototypeDataGridColumnStyle, DataGridTextBoxColumn).Format = "F2"
		
		PrototypeDataGridColumnStyle.HeaderText = "Order Total Cost"
		PrototypeDataGridColumnStyle.MappingName = "OrderTotalCost"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 144
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderPackaged DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridBoolColumn
		PrototypeDataGridColumnStyle.HeaderText = "Order Packaged"
		PrototypeDataGridColumnStyle.MappingName = "OrderPackaged"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 126
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderHalfPackaged DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridBoolColumn
		PrototypeDataGridColumnStyle.HeaderText = "Order Half Packaged"
		PrototypeDataGridColumnStyle.MappingName = "OrderHalfPackaged"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 171
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderCheckoutDate DataGridColumn Property
		PrototypeDataGridColumnStyle = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
		DirectCast(PrototypeDataGridColumnStyle, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.CustomFormat="d/MM/yyyy h:mm tt"
		DirectCast(PrototypeDataGridColumnStyle, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.Format=DateTimePickerFormat.Custom 
		
		PrototypeDataGridColumnStyle.HeaderText = "Order Checkout Date"
		PrototypeDataGridColumnStyle.MappingName = "OrderCheckoutDate"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 171
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' CompanyTruckRunNo DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.Alignment = HorizontalAlignment.Right
		PrototypeDataGridColumnStyle.HeaderText = "Company Truck Run No"
		PrototypeDataGridColumnStyle.MappingName = "CompanyTruckRunNo"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 180
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderInactive DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridBoolColumn
		PrototypeDataGridColumnStyle.HeaderText = "Order Inactive"
		PrototypeDataGridColumnStyle.MappingName = "OrderInactive"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 126
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderReady DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridBoolColumn
		PrototypeDataGridColumnStyle.HeaderText = "Order Ready"
		PrototypeDataGridColumnStyle.MappingName = "OrderReady"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 99
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderExported DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridBoolColumn
		PrototypeDataGridColumnStyle.HeaderText = "Order Exported"
		PrototypeDataGridColumnStyle.MappingName = "OrderExported"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 126
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		' OrderAccountID DataGridColumn Property
		PrototypeDataGridColumnStyle = New DataGridTextBoxColumn
		PrototypeDataGridColumnStyle.HeaderText = "Order Account ID"
		PrototypeDataGridColumnStyle.MappingName = "OrderAccountID"
		PrototypeDataGridColumnStyle.ReadOnly = true
		PrototypeDataGridColumnStyle.Width = 450
		dataGridTableStyleOrders.GridColumnStyles.Add(PrototypeDataGridColumnStyle)

		
		' Once a table style is in use, its colours, fonts and flags take over from the grid's
		' own, so they are copied from the grid here. They are copied at creation time only, so
		' later changes to the grid's appearance do not reach this style.
		dataGridTableStyleOrders.AlternatingBackColor = dataGrid.AlternatingBackColor
		dataGridTableStyleOrders.BackColor = dataGrid.BackColor
		dataGridTableStyleOrders.ForeColor = dataGrid.ForeColor
		dataGridTableStyleOrders.GridLineColor = dataGrid.GridLineColor
		dataGridTableStyleOrders.HeaderBackColor = dataGrid.HeaderBackColor
		dataGridTableStyleOrders.HeaderFont = dataGrid.HeaderFont
		dataGridTableStyleOrders.HeaderForeColor = dataGrid.HeaderForeColor
		dataGridTableStyleOrders.LinkColor = dataGrid.LinkColor
		dataGridTableStyleOrders.SelectionBackColor = dataGrid.SelectionBackColor
		dataGridTableStyleOrders.SelectionForeColor = dataGrid.SelectionForeColor
		dataGridTableStyleOrders.AllowSorting = dataGrid.AllowSorting
		dataGridTableStyleOrders.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		dataGridTableStyleOrders.GridLineStyle = dataGrid.GridLineStyle
		' Each column style above is already read-only; this line makes the table as a whole
		' follow the grid's ReadOnly setting as well.
		dataGridTableStyleOrders.ReadOnly = dataGrid.ReadOnly 'PROD 181
		dataGridTableStyleOrders.RowHeadersVisible = dataGrid.RowHeadersVisible
            Return dataGridTableStyleOrders
        End Function
	
End Class
