Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data
Imports Deklarit.Components
Imports Deklarit.WinHelper


Public Class OrdersDataGrid
	Inherits DeklaritDataGrid

	
	#Region " Strongly Typed DataSet Declaration "
	
	''' <summary>
	''' Strongly typed DataSet that every fill writes into. The constructor binds the grid to its
	''' Orders table through dv1; replacing it through the DataSet property rebinds dv1 to the new set.
	''' </summary>
	Protected dsOrdersDataSet1 As RALBETO.OrdersDataSet
	
	#End Region
	
	#Region " Strongly Typed DataAdapter Declaration "
	
	''' <summary>
	''' Adapter taken from RALBETO.DataAdapterFactory. Fill fetches a fresh one from the factory on
	''' every call, so this reference can change after each Fill.
	''' </summary>
	Protected daOrdersDataAdapter1 As RALBETO.IOrdersDataAdapter
	
	#End Region

	#Region " DataView Declaration "

	''' <summary>
	''' The grid's data source. Rows loaded into the DataSet show up in the grid because this view
	''' wraps the Orders table itself, not a copy.
	''' </summary>
	Protected dv1 As DataView

	#End Region
	
	''' <summary>
	''' Chooses how Fill and ReFill load rows. "Fill" calls the adapter directly; any other value is
	''' resolved by reflection to an adapter method of that name, or to its paged FillPageBy form.
	''' The initial value matches the DefaultValue attribute, which only tells the designer not to
	''' serialize it.
	''' </summary>
	Protected m_FillMethod As String = "Fill"
	''' <summary>
	''' Filter arguments for the two filtered fill methods. Each property name is the fill method
	''' name followed by its parameter name, e.g. FillByCompanyID plus companyID.
	''' </summary>
	Protected m_FillByCompanyIDcompanyID As Int32
	Protected m_FillByEmployeeIDemployeeID As Int32
	''' <summary>
	''' When True, rows arrive PageSize at a time: the first page comes from Fill and later pages
	''' from the scroll handler.
	''' </summary>
	Protected m_FillByPage As Boolean = True
	Protected m_PageSize As Int32 = 60
	''' <summary>
	''' Row offset of the last page loaded. Fill resets it to 0 and the scroll handler advances
	''' it by m_PageSize when a page brings rows, so with the default size the second page starts
	''' at 60 and the third at 120.
	''' </summary>
	Protected m_StartRow As Int32 = 0

	''' <summary>
	''' Prepares the adapter, DataSet, view and fill-method choices only. No data is loaded here;
	''' loading waits for InitLayout at run time.
	''' </summary>
	Public Sub New()
				
		' Set data adapter factory
		If RALBETO.DataAdapterFactory.Provider Is Nothing Then
			' Installs a default factory only when none is set, so a provider assigned before the
			' first grid is created is kept.
			RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory()
		End If

		If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
			daOrdersDataAdapter1 = RALBETO.DataAdapterFactory.GetOrdersDataAdapter()

		End If

		' Create DataSet and DataView
		dsOrdersDataSet1 = New RALBETO.OrdersDataSet()
		' The view is created empty and then given the Orders table, so the grid lists orders at
		' its top level.
		dv1 = New DataView()

		' Set DataView template
		dv1.Table = dsOrdersDataSet1.Orders

		' Set Datasource to be the DataView
		Me.DataSource = dv1
		
		' Use global method for setting properties
		Me.SetGridProperties(daOrdersDataAdapter1, dsOrdersDataSet1)

		
		' Three names, indexes 0 to 2, matching the values Fill dispatches on. A new filtered
		' method needs a name starting with "FillBy" and a matching adapter method, or the paged
		' lookup in Fill will not find it.
		Dim myList(2) As String
		myList(0) = "Fill"
		myList(1) = "FillByCompanyID"
		myList(2) = "FillByEmployeeID"
		
		myFillMethods = New System.ComponentModel.TypeConverter.StandardValuesCollection(myList)
	

		' Add handlers for runtime paging
		AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
	End Sub

	
	#Region " DataSet and DataAdapter Properties "

	''' <summary>
	''' Exposes the same instance that Fill writes to; Browsable(False) keeps it out of the property
	''' grid. Setting it rebinds dv1 to the new set's Orders table.
	''' </summary>
	<Category("Deklarit Work With "), Browsable(False)> Public Overridable Property DataSet() As RALBETO.OrdersDataSet
		Get
			Return dsOrdersDataSet1
		End Get
		Set(ByVal Value As RALBETO.OrdersDataSet)
			dsOrdersDataSet1 = Value
			dv1.Table = dsOrdersDataSet1.Orders
		End Set
	End Property

	''' <summary>
	''' Returns whichever adapter Fill fetched last, or the one fetched by the constructor if Fill
	''' has not run yet.
	''' </summary>
	<Category("Deklarit Work With "), Browsable(False)> Public Overridable ReadOnly Property DataAdapter() As RALBETO.IOrdersDataAdapter
		Get
			Return daOrdersDataAdapter1
		End Get
	End Property

	<Category("Deklarit Work With "), Browsable(False)> Public Overridable ReadOnly Property DataView() As DataView
		Get
			Return dv1
		End Get
	End Property

	''' <summary>
	''' Read by Fill and ReFill each time they run, so a change takes effect at the next load.
	''' </summary>
	<DefaultValue(True)> _
	Public Overridable Property FillByPage() As Boolean
		Get
			Return m_FillByPage
		End Get
		Set(ByVal Value As Boolean)
			m_FillByPage = Value
		End Set
	End Property


	''' <summary>
	''' Serves both as the row count of each page and as the step by which the scroll handler
	''' advances m_StartRow when a page brings rows.
	''' </summary>
	<DefaultValue(60)> _
	Public Overridable Property PageSize() As Int32
		Get
			Return m_PageSize
		End Get
		Set(ByVal Value As Int32)
			m_PageSize = Value
		End Set
	End Property


	''' <summary>
	''' The TypeConverter turns this property into a drop-down in the designer. Fill and ReFill pass
	''' any value other than "Fill" to GetMethod unchanged, so it must name an adapter method.
	''' </summary>
	<TypeConverter(GetType(DeklaritDataGrid.FillMethodsConverter))> _
	<Category("Deklarit Work With "), _
	DefaultValue("Fill")> _
	Overridable Public Property FillMethod() As String
		Get
			Return m_FillMethod
		End Get
		Set(ByVal Value As String)
			m_FillMethod = Value
		End Set
	End Property
		

	''' <summary>
	''' Filter value for the FillByCompanyID method. A change has no effect on rows already shown
	''' until Fill runs again.
	''' </summary>
	<Category("Deklarit Work With ")> _
	Public Overridable Property FillByCompanyIDcompanyID() As Int32
		Get
			Return m_FillByCompanyIDcompanyID
		End Get
		Set(ByVal Value As Int32)
			m_FillByCompanyIDcompanyID = Value
		End Set
	End Property
		
	<Category("Deklarit Work With ")> _
	Public Overridable Property FillByEmployeeIDemployeeID() As Int32
		Get
			Return m_FillByEmployeeIDemployeeID
		End Get
		Set(ByVal Value As Int32)
			m_FillByEmployeeIDemployeeID = Value
		End Set
	End Property
		


	#End Region
	
	#Region " LoadContent: calls CreateGridTablesStyles() and LoadData() "
	''' <summary>
	''' Runs when the control's layout is first set up. Table styles are built before data is
	''' loaded, so the first rows shown already use them.
	''' </summary>
	Protected Overrides Sub InitLayout()
		MyBase.InitLayout()
		' In the designer neither styles nor data are built, so design time never calls the data
		' adapter.
		If Not Me.DesignMode Then
			' Create DataGrid table styles
			CreateGridTablesStyles()
			' Load DataGrid with data
			myLoadData()
		End If

	End Sub
		
	#Region " CreateGridTablesStyles "
	' Create DataGridTableStyle(s) for each table in the DataGrid
	Public Sub CreateGridTablesStyles()

		' Create and set styles for each DataTable
		If CreateTableStyles Then
			' SetDataGridStyle adds styles only when none exist, so repeated calls do not
			' duplicate them.
			SetDataGridStyle(Me)
		End If
	End Sub
	#End Region
	
	#Region " myLoadData "
	''' <summary>
	''' Loads only when the base flag FillAtStartup is set. Otherwise the grid stays empty until
	''' Fill is called.
	''' </summary>
	Public Overridable Sub myLoadData()
		If FillAtStartup Then
			Fill()
		End If
	End Sub
	#End Region
	
	#Region " Fill "
	''' <summary>
	''' Full reload: fetches the adapter again, empties the DataSet, restarts paging at row 0, then
	''' loads either the first page or all rows with the chosen method.
	''' </summary>
	Public Overridable Sub Fill()
		Try
			If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
				' Fetched here so that a provider swapped after construction is used for this load
				' and for later ReFill calls.
				daOrdersDataAdapter1 = RALBETO.DataAdapterFactory.GetOrdersDataAdapter()
			End If
		
			' Clear existing data
			dsOrdersDataSet1.Clear()
		
			' Reset start row to 0
			m_StartRow = 0
		
			' Load data
			If FillByPage Then
				' "Fill" is handled directly because the reflection path below only works for
				' names that begin with "FillBy".
				If FillMethod = "Fill" Then
					' First page: offset 0, PageSize rows.
					daOrdersDataAdapter1.FillPage(dsOrdersDataSet1, 0, PageSize)
				Else
					' Substring(6) drops the six characters of "FillBy", so "FillByEmployeeID"
					' becomes "FillPageByEmployeeID". The lookup matches the exact name on the
					' adapter's runtime type.
					Dim myMethod As System.Reflection.MethodInfo = daOrdersDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
			
					' Invoke myMethod
					InvokeFillByMethod(FillMethod, daOrdersDataAdapter1, dsOrdersDataSet1, myMethod, 0, PageSize)
				End If
			Else
				If FillMethod = "Fill" Then
					daOrdersDataAdapter1.Fill(dsOrdersDataSet1)
				Else
					' An unpaged filtered load looks up the method under the FillMethod name
					' itself, e.g. FillByCompanyID.
					Dim myMethod As System.Reflection.MethodInfo = daOrdersDataAdapter1.GetType().GetMethod(FillMethod)

					' Invoke myMethod
					InvokeFillByMethod(FillMethod, daOrdersDataAdapter1, dsOrdersDataSet1, myMethod)
				End If
			End If
					
		Catch daEx As Deklarit.Exception
			' Only Deklarit.Exception is caught and shown as a message. Any other exception leaves
			' Fill and reaches the caller.
			ShowMessage(daEx.Message)
		End Try
	End Sub
	
	''' <summary>
	''' Loads one more page, starting at startRow, into the DataSet without clearing it, using the
	''' current adapter, FillMethod and PageSize. Only paged loading is handled; with FillByPage
	''' False the call loads nothing.
	''' </summary>
	Public Overridable Sub ReFill(ByVal startRow As Int32)
		Try
			' Load data
			If FillByPage Then
				If FillMethod = "Fill" Then
					' Same call Fill makes for the first page, but at the given offset; e.g.
					' startRow 60 with PageSize 60 asks for the page that starts at row 60.
					daOrdersDataAdapter1.FillPage(dsOrdersDataSet1, startRow, PageSize)
				Else
					Dim myMethod As System.Reflection.MethodInfo = daOrdersDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
			
					' Invoke myMethod
					InvokeFillByMethod(FillMethod, daOrdersDataAdapter1, dsOrdersDataSet1, myMethod, startRow, PageSize)
				End If
			End If
		Catch daEx As Deklarit.Exception
			ShowMessage(daEx.Message)
		End Try
	End Sub
	#End Region
	
	#Region " Runtime paging "

	''' <summary>
	''' Loads the next page once the user scrolls to the last screen of rows, which gives the grid
	''' its load-on-scroll behaviour.
	''' </summary>
	Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Exact type comparison, so only a plain VScrollBar sender is handled and subclasses are
		' ignored.
		If sender.GetType().Equals(GetType(VScrollBar)) Then
			Dim scrollbar As ScrollBar = CType(sender, ScrollBar)
			' Captured before ReFill so the position can be put back after the new rows arrive.
			Dim prevValue As Int32 = scrollbar.Value
			' Value plus LargeChange reaching Maximum means the last screenful is visible. For
			' example, Value 50, LargeChange 10 and Maximum 60 triggers a load; Value 40 does not.
			If scrollbar.Value + scrollbar.LargeChange >= scrollbar.Maximum Then
				' Advanced only when the requested page brought rows, so successive triggers request
				' consecutive pages (60, then 120, and so on). Only Fill sets it back to 0.
				Dim loadedRows As Int32 = dsOrdersDataSet1.Orders.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				If dsOrdersDataSet1.Orders.Rows.Count > loadedRows Then
					m_StartRow = m_StartRow + m_PageSize
				End If
			End If
			' Reset scroll position
			scrollbar.Value = prevValue
		End If
	End Sub

	#End Region

	#End Region

	#Region " Table styles "
	
	' SetDataGridStyle
	Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
		
		' Set style(s)
		If TableStyles.Count = 0 Then
		
			' Clear any existing style
			TableStyles.Clear()
				
			' Orders style first, then OrdersDetails. The DataGrid picks a style by matching its
			' MappingName to the table being shown, not by its position in the collection.
			Dim myOrdersDataGridTableStyle As DataGridTableStyle = GetTableStyleOrders(dataGrid1)
			TableStyles.Add(myOrdersDataGridTableStyle)
		
			myOrdersDataGridTableStyle = GetTableStyleOrdersDetails(dataGrid1)
			TableStyles.Add(myOrdersDataGridTableStyle)
		
		End If

	End Sub
	
	#Region " DataTable Orders Style "
	
	''' <summary>
	''' Builds the column layout for the Orders table. Only columns added to GridColumnStyles are
	''' shown, in the order they are added.
	''' </summary>
	Private Function GetTableStyleOrders(ByVal dataGrid As DataGrid) As DataGridTableStyle

		Dim dataGridTable1 As New DataGridTableStyle
		' Must equal the DataTable name exactly; otherwise the grid ignores this style and shows
		' default columns.
		dataGridTable1.MappingName = "Orders"
		Dim dataGridColumnStyleX As DataGridColumnStyle = Nothing
	
		' Each block reuses dataGridColumnStyleX: create, configure, add. Reassigning the variable
		' after Add is harmless because the collection keeps the earlier object.
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		dataGridColumnStyleX.HeaderText = "Employee ID"
		dataGridColumnStyleX.MappingName = "EmployeeID"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 99
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		dataGridColumnStyleX.HeaderText = "Company ID"
		dataGridColumnStyleX.MappingName = "CompanyID"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 90
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		' Company name is read-only, while the Company ID before it is editable.
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Company Name"
		dataGridColumnStyleX.MappingName = "CompanyName"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Order No"
		dataGridColumnStyleX.MappingName = "OrderNo"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 90
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
		' Date columns use the picker column. CustomFormat only takes effect when Format is
		' Custom, which is why both lines are set.
		Dim dateDataGridColumnStyleX As New DataGridDateTimePickerColumn
		dateDataGridColumnStyleX.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
		dateDataGridColumnStyleX.Picker.Format = DateTimePickerFormat.Custom
		dataGridColumnStyleX = dateDataGridColumnStyleX
		dataGridColumnStyleX.HeaderText = "Ordered Date"
		dataGridColumnStyleX.MappingName = "OrderedDate"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 153
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		' The cast to DataGridTextBoxColumn is needed because Format is not a member of the base
		' DataGridColumnStyle. "F2" shows two decimals, so 12.5 displays as 12.50.
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		Dim my_Textbox As DataGridTextBoxColumn = CType(dataGridColumnStyleX, DataGridTextBoxColumn)
		my_Textbox.Format = "F2"
		dataGridColumnStyleX.HeaderText = "Order Total Weight"
		dataGridColumnStyleX.MappingName = "OrderTotalWeight"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 162
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		my_Textbox = CType(dataGridColumnStyleX, DataGridTextBoxColumn)
		my_Textbox.Format = "F2"
		dataGridColumnStyleX.HeaderText = "Order Total Cost"
		dataGridColumnStyleX.MappingName = "OrderTotalCost"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 144
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Order Instructions"
		dataGridColumnStyleX.MappingName = "OrderInstructions"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Order Note"
		dataGridColumnStyleX.MappingName = "OrderNote"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		' Flag columns use DataGridBoolColumn and are drawn as check boxes.
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Half Packaged"
		dataGridColumnStyleX.MappingName = "OrderHalfPackaged"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 171
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Packaged"
		dataGridColumnStyleX.MappingName = "OrderPackaged"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 126
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Pickup"
		dataGridColumnStyleX.MappingName = "OrderPickup"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 108
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
		' A new picker column is created for the second date field because the earlier instance
		' already belongs to the collection.
		dateDataGridColumnStyleX = New DataGridDateTimePickerColumn
		dateDataGridColumnStyleX.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
		dateDataGridColumnStyleX.Picker.Format = DateTimePickerFormat.Custom
		dataGridColumnStyleX = dateDataGridColumnStyleX
		dataGridColumnStyleX.HeaderText = "Order Checkout Date"
		dataGridColumnStyleX.MappingName = "OrderCheckoutDate"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 171
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Delivery"
		dataGridColumnStyleX.MappingName = "OrderDelivery"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 126
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Ready"
		dataGridColumnStyleX.MappingName = "OrderReady"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 99
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Exported"
		dataGridColumnStyleX.MappingName = "OrderExported"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 126
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Inactive"
		dataGridColumnStyleX.MappingName = "OrderInactive"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 126
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
		' Set DataGrid TableStyle properties
	
		dataGridTable1.AlternatingBackColor = dataGrid.AlternatingBackColor
		' A custom table style replaces the grid's own appearance, so each setting is copied from
		' the grid when the styles are built. Later changes to the grid's colours do not reach
		' this style.
		dataGridTable1.BackColor = dataGrid.BackColor
		dataGridTable1.ForeColor = dataGrid.ForeColor
		dataGridTable1.GridLineColor = dataGrid.GridLineColor
		dataGridTable1.HeaderBackColor = dataGrid.HeaderBackColor
		dataGridTable1.HeaderFont = dataGrid.HeaderFont
		dataGridTable1.HeaderForeColor = dataGrid.HeaderForeColor
		dataGridTable1.LinkColor = dataGrid.LinkColor
		dataGridTable1.SelectionBackColor = dataGrid.SelectionBackColor
		dataGridTable1.SelectionForeColor = dataGrid.SelectionForeColor
        
		' Behaviour flags are copied the same way, so sorting, headers, grid lines and read-only
		' state follow the grid as it was configured when the styles were built.
		dataGridTable1.AllowSorting = dataGrid.AllowSorting
		dataGridTable1.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		dataGridTable1.GridLineStyle = dataGrid.GridLineStyle
		dataGridTable1.ReadOnly = dataGrid.ReadOnly
		dataGridTable1.RowHeadersVisible = dataGrid.RowHeadersVisible
		
		Return dataGridTable1

	End Function
	#End Region
	
	#Region " DataTable OrdersDetails Style "
	
	''' <summary>
	''' Column layout for the order line items, applied when the grid shows the table named
	''' OrdersDetails.
	''' </summary>
	Private Function GetTableStyleOrdersDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle

		Dim dataGridTable1 As New DataGridTableStyle
		' Must match the line-item DataTable name for this style to apply.
		dataGridTable1.MappingName = "OrdersDetails"
		Dim dataGridColumnStyleX As DataGridColumnStyle = Nothing
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		dataGridColumnStyleX.HeaderText = "Order ID"
		dataGridColumnStyleX.MappingName = "OrderID"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 72
	
	
		' Product ID is editable, while the product description columns after it are read-only.
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		dataGridColumnStyleX.HeaderText = "Product ID"
		dataGridColumnStyleX.MappingName = "ProductID"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 90
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Product PLU Code"
		dataGridColumnStyleX.MappingName = "ProductPLUCode"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 144
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Product Description"
		dataGridColumnStyleX.MappingName = "ProductDescription"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Cyhper Type"
		dataGridColumnStyleX.MappingName = "CyhperType"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 180
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Company Type"
		dataGridColumnStyleX.MappingName = "CompanyTypeDesc"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Product Type"
		dataGridColumnStyleX.MappingName = "ProductType"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Product Packaging"
		dataGridColumnStyleX.MappingName = "ProductPackaging"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Order Item Weight Based"
		dataGridColumnStyleX.MappingName = "OrderItemWeightBased"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 207
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Order Item Type"
		dataGridColumnStyleX.MappingName = "OrderItemType"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		' Price, quantity and weight columns share the "F2" format, so a quantity of 3 displays as
		' 3.00.
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		Dim my_Textbox As DataGridTextBoxColumn = CType(dataGridColumnStyleX, DataGridTextBoxColumn)
		my_Textbox.Format = "F2"
		dataGridColumnStyleX.HeaderText = "Item Unit Price"
		dataGridColumnStyleX.MappingName = "ItemUnitPrice"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 135
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		my_Textbox = CType(dataGridColumnStyleX, DataGridTextBoxColumn)
		my_Textbox.Format = "F2"
		dataGridColumnStyleX.HeaderText = "Item Quantity"
		dataGridColumnStyleX.MappingName = "ItemQuantity"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 117
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		my_Textbox = CType(dataGridColumnStyleX, DataGridTextBoxColumn)
		my_Textbox.Format = "F2"
		dataGridColumnStyleX.HeaderText = "Item Total Price"
		dataGridColumnStyleX.MappingName = "ItemTotalPrice"
		dataGridColumnStyleX.ReadOnly = True
		dataGridColumnStyleX.Width = 144
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.Alignment = HorizontalAlignment.Right
		my_Textbox = CType(dataGridColumnStyleX, DataGridTextBoxColumn)
		my_Textbox.Format = "F2"
		dataGridColumnStyleX.HeaderText = "Order Item Weight"
		dataGridColumnStyleX.MappingName = "OrderItemWeight"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 153
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "Product Pick"
		dataGridColumnStyleX.MappingName = "ProductPick"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 108
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Price Change Reason"
		dataGridColumnStyleX.MappingName = "PriceChangeReason"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridTextBoxColumn
		dataGridColumnStyleX.HeaderText = "Order Item Note"
		dataGridColumnStyleX.MappingName = "OrderItemNote"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 450
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
	
		dataGridColumnStyleX = New DataGridBoolColumn
		dataGridColumnStyleX.HeaderText = "In Picking List"
		dataGridColumnStyleX.MappingName = "InPickingList"
		dataGridColumnStyleX.ReadOnly = False
		dataGridColumnStyleX.Width = 135
		dataGridTable1.GridColumnStyles.Add(dataGridColumnStyleX)
	
		' Set DataGrid TableStyle properties
	
		dataGridTable1.AlternatingBackColor = dataGrid.AlternatingBackColor
		' Same copying of the grid's appearance as for the Orders style, so both tables look
		' alike.
		dataGridTable1.BackColor = dataGrid.BackColor
		dataGridTable1.ForeColor = dataGrid.ForeColor
		dataGridTable1.GridLineColor = dataGrid.GridLineColor
		dataGridTable1.HeaderBackColor = dataGrid.HeaderBackColor
		dataGridTable1.HeaderFont = dataGrid.HeaderFont
		dataGridTable1.HeaderForeColor = dataGrid.HeaderForeColor
		dataGridTable1.LinkColor = dataGrid.LinkColor
		dataGridTable1.SelectionBackColor = dataGrid.SelectionBackColor
		dataGridTable1.SelectionForeColor = dataGrid.SelectionForeColor
        
		dataGridTable1.AllowSorting = dataGrid.AllowSorting
		dataGridTable1.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		dataGridTable1.GridLineStyle = dataGrid.GridLineStyle
		dataGridTable1.ReadOnly = dataGrid.ReadOnly
		dataGridTable1.RowHeadersVisible = dataGrid.RowHeadersVisible
		
		' Returned to SetDataGridStyle, which adds it after the Orders style.
		Return dataGridTable1

	End Function
	#End Region
	
	#End Region
	
End Class
