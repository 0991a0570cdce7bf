Imports DeKlarit.Components
Imports DeKlarit.Security
Imports RALBETO
Imports System.Windows.Forms

Public Class DailyCallsOrderDetailsViewDataGrid
	Inherits DeKlarit.Components.DeklaritDataGrid
	#Region " Global Vars"

		''' <summary>
		''' Holds the order lines the grid shows. The constructor binds dv1 to its OrdersDetails
		''' table, and Fill clears it before each full load.
		''' </summary>
		Protected dsDailyCallsOrderDetailsViewDataSet1 As RALBETO.DailyCallsOrderDetailsViewDataSet
		''' <summary>
		''' Set in the constructor and replaced at the start of each Fill from whatever provider
		''' DataAdapterFactory holds at that moment.
		''' </summary>
		Protected daDailyCallsOrderDetailsViewDataAdapter1 As RALBETO.IDailyCallsOrderDetailsViewDataAdapter
		Protected dv1 As DataView
		''' <summary>
		''' Nothing assigned to an Integer is 0, so until ParameterintOrderID is set, Fill and
		''' ReFill pass 0 as the order id.
		''' </summary>
		Protected m_ParameterintOrderID As Integer = Nothing
		
		'PATCH for paging
		Protected m_FillByPage As Boolean = True
		''' <summary>
		''' Rows per FillPage call. It is also the step by which m_StartRow moves when the user
		''' scrolls to the end and rows load.
		''' </summary>
		Protected m_PageSize As Integer = 60
		''' <summary>
		''' Offset of the last loaded page. Fill sets it to 0 and each scroll to the end that
		''' loads rows adds m_PageSize, so with the default size the pages start at 60, 120 and so
		''' on after the first.
		''' </summary>
		Protected m_StartRow As Integer = 0

	#End Region

	#Region " Constructor "

	'This function is the constructor.
	Public Sub New()
		'call BaseClass constructor
		MyBase.New()

		'Init Specific DataProvider if none setted
		If DataAdapterFactory.Provider Is Nothing Then
			' A provider is only created when none is set, so one assigned earlier is kept and
			' shared with later grids.
			DataAdapterFactory.Provider = New SimpleDataAdapterFactory
		End If

		'Init the Data Adapter
		If Not DataAdapterFactory.Provider Is Nothing Then
			daDailyCallsOrderDetailsViewDataAdapter1 = DataAdapterFactory.GetDailyCallsOrderDetailsViewDataAdapter()
		End If

		'Init the DataSet
		dsDailyCallsOrderDetailsViewDataSet1 = New RALBETO.DailyCallsOrderDetailsViewDataSet

		'Init the DataView
		dv1 = New DataView
		' Binding the grid to this view of OrdersDetails means rows placed in that table by
		' Fill or ReFill appear without rebinding.
		dv1.Table = dsDailyCallsOrderDetailsViewDataSet1.OrdersDetails

		'Set the DataView to be the Data Source for the Grid
		Me.DataSource = dv1

		'Set the main properties of the Grid
		SetGridProperties(DirectCast(daDailyCallsOrderDetailsViewDataAdapter1, System.Data.IDataAdapter), dsDailyCallsOrderDetailsViewDataSet1)

		' Without this handler only the first page loaded by Fill would ever be shown.
		AddHandler Me.VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
	End Sub

	#End Region

	#Region " Public Properties "

	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property DataSet() As RALBETO.DailyCallsOrderDetailsViewDataSet
		Get
			Return Me.dsDailyCallsOrderDetailsViewDataSet1
		End Get
		Set(ByVal value As RALBETO.DailyCallsOrderDetailsViewDataSet)
			dsDailyCallsOrderDetailsViewDataSet1 = value
			dv1.Table = dsDailyCallsOrderDetailsViewDataSet1.OrdersDetails
		End Set
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable ReadOnly Property DataAdapter() As RALBETO.IDailyCallsOrderDetailsViewDataAdapter
		Get
			Return Me.daDailyCallsOrderDetailsViewDataAdapter1
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable ReadOnly Property DataView() As DataView
		Get
			Return Me.dv1
		End Get
	End Property

	'PATCH for paging
	<System.ComponentModel.DefaultValue(True)> Public Overridable Property FillByPage() As Boolean
		Get
			Return m_FillByPage
		End Get
		Set(ByVal Value As Boolean)
			m_FillByPage = Value
		End Set
	End Property

	'PATCH for paging
	<System.ComponentModel.DefaultValue(60)> Public Overridable Property PageSize() As Integer
		Get
			Return m_PageSize
		End Get
		Set(ByVal Value As Integer)
			m_PageSize = Value
		End Set
	End Property

	''' <summary>
	''' The order id passed to every Fill, FillPage and ReFill call. Setting it loads nothing,
	''' so callers run Fill afterwards to show the new order's lines.
	''' </summary>
	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterintOrderID() As Integer
		Get
			Return Me.m_ParameterintOrderID
		End Get
		Set(ByVal Value As Integer)
			Me.m_ParameterintOrderID = Value
		End Set
	End Property

	#End Region

	#Region " Form code to Load Data to Dataset "

	''' <summary>
	''' Table styles and the first load happen only at run time. In design mode both are
	''' skipped, so the designer makes no data calls.
	''' </summary>
	Protected Overrides Sub InitLayout()
		MyBase.InitLayout()

		If Not DesignMode Then
			CreateGridTablesStyles()
			Me.myLoadData()
		End If
	End Sub

	''' <summary>
	''' Builds styles only when the base class's CreateTableStyles flag allows it.
	''' </summary>
	Sub CreateGridTablesStyles()
		If Me.CreateTableStyles Then

			'0.2  Set column widths in this grid
			SetDataGridStyle(Me)
		End If
	End Sub

	''' <summary>
	''' Loads at startup only when FillAtStartup is true; otherwise a caller must run Fill after
	''' setting ParameterintOrderID.
	''' </summary>
	Overridable Sub myLoadData()
		If FillAtStartup Then
	'Fill the result set table with the Data

			Fill()
		End If
	End Sub

	'Load the result set table with the Data
	Overridable Sub Fill()
		' Only DeKlarit.Exception is caught and shown with ShowMessage; other exceptions
		' propagate. Clearing the dataset first makes a new order replace the previous order's
		' lines rather than mix with them. Resetting m_StartRow keeps later scroll paging
		' counting from the first page.
		Try
			'Init the Data Adapter
			If Not DataAdapterFactory.Provider Is Nothing Then
				daDailyCallsOrderDetailsViewDataAdapter1 = DataAdapterFactory.GetDailyCallsOrderDetailsViewDataAdapter()
			End If

			'Clean all tables before load data 
			Me.dsDailyCallsOrderDetailsViewDataSet1.Clear()

			'PATCH for paging
			m_StartRow = 0

			'Fill the dataset usinf the data adapter

			'PATCH for paging
			If FillByPage = True Then
				' Requests rows starting at offset 0, at most PageSize of them; the rest
				' arrive through ReFill as the user scrolls.
				daDailyCallsOrderDetailsViewDataAdapter1.FillPage(dsDailyCallsOrderDetailsViewDataSet1, m_ParameterintOrderID, 0, PageSize)
			Else
				' Without paging, all lines of the order come in one call and scrolling loads
				' nothing more.
				daDailyCallsOrderDetailsViewDataAdapter1.Fill(dsDailyCallsOrderDetailsViewDataSet1, m_ParameterintOrderID)
			End If
		Catch ex As DeKlarit.Exception
			ShowMessage(ex.Message)
		End Try
	End Sub

	'PATCH for paging
	Overridable Sub ReFill(ByVal startRow As Integer)
		' Does not clear the dataset, so each page is requested into the same table that
		' already holds the earlier pages. It does nothing when FillByPage is false.
		Try

			'Fill the dataset usinf the data adapter
			If FillByPage = True Then
				daDailyCallsOrderDetailsViewDataAdapter1.FillPage(dsDailyCallsOrderDetailsViewDataSet1, m_ParameterintOrderID, startRow, PageSize)
			End If

		Catch ex As DeKlarit.Exception
			ShowMessage(ex.Message)
		End Try

	End Sub

	'PATCH for paging
	Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' Only a sender whose exact type is VScrollBar is handled; the horizontal bar and any
		' subclass are ignored.
		If sender.GetType.Equals(GetType(VScrollBar)) Then
			Dim vBar As ScrollBar = CType(sender, ScrollBar)
			' Saved so the position can be restored after loading changes the bar's range.
			Dim pos As Integer = vBar.Value
			' Fires when the visible span touches the end. For example, Value 40, LargeChange
			' 20 and Maximum 60 give 60 >= 60, so the rows from offset 60 are requested, and
			' m_StartRow moves from 0 to 60 only if they arrive.
			If vBar.Value + vBar.LargeChange >= vBar.Maximum Then
				Dim loadedRows As Integer = dsDailyCallsOrderDetailsViewDataSet1.OrdersDetails.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				If dsDailyCallsOrderDetailsViewDataSet1.OrdersDetails.Rows.Count > loadedRows Then
					m_StartRow = m_StartRow + m_PageSize
				End If
			End If
			' Restores the saved position so loading a page does not move the user's view.
			vBar.Value = pos
		End If

	End Sub

	#End Region

	#Region " Other functions "

	Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)

		' Adds the style only when the collection is empty, so styles set elsewhere survive
		' and a second call adds no duplicate.
		If TableStyles.Count = 0 Then
			TableStyles.Clear()
			TableStyles.Add(GetTableStyleOrdersDetails(dataGrid1))
		End If
	End Sub


	''' <summary>
	''' Its MappingName must equal the DataTable name for the DataGrid to use this style, and
	''' each column's MappingName must match a column of that table. Only the columns added here
	''' are shown, all of them read-only.
	''' </summary>
	Private Function GetTableStyleOrdersDetails(ByVal dataGrid As System.Windows.Forms.DataGrid) As System.Windows.Forms.DataGridTableStyle
		Dim tableStyleOrdersDetails1 As New DataGridTableStyle
		Dim textColumn As DataGridTextBoxColumn
		Dim myColumn As DataGridColumnStyle = Nothing
		tableStyleOrdersDetails1.MappingName = "OrdersDetails"

		' Numeric columns are right-aligned so their digits line up; text columns keep the
		' default left alignment.
		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		textColumn.HeaderText = "Order ID"
		textColumn.MappingName = "OrderID"
		textColumn.ReadOnly = True
		textColumn.Width = 72
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		textColumn.HeaderText = "Product ID"
		textColumn.MappingName = "ProductID"
		textColumn.ReadOnly = True
		textColumn.Width = 90
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Product PLU Code"
		textColumn.MappingName = "ProductPLUCode"
		textColumn.ReadOnly = True
		textColumn.Width = 144
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		textColumn.HeaderText = "Product EAN Barcode"
		textColumn.MappingName = "ProductEANBarcode"
		textColumn.ReadOnly = True
		textColumn.Width = 171
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Product Description"
		textColumn.MappingName = "ProductDescription"
		textColumn.ReadOnly = True
		textColumn.Width = 450
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Cyhper Type"
		textColumn.MappingName = "CyhperType"
		textColumn.ReadOnly = True
		textColumn.Width = 180
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Product Type"
		textColumn.MappingName = "ProductType"
		textColumn.ReadOnly = True
		textColumn.Width = 450
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Product Packaging"
		textColumn.MappingName = "ProductPackaging"
		textColumn.ReadOnly = True
		textColumn.Width = 450
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Order Item Type"
		textColumn.MappingName = "OrderItemType"
		textColumn.ReadOnly = True
		textColumn.Width = 450
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		' F2 shows fixed-point notation with two decimals, so 3.5 appears as 3.50 and 7 as
		' 7.00. The same format is used for quantity, total price and weight below.
		textColumn.Format = "F2"
		textColumn.HeaderText = "Item Unit Price"
		textColumn.MappingName = "ItemUnitPrice"
		textColumn.ReadOnly = True
		textColumn.Width = 135
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		textColumn.Format = "F2"
		textColumn.HeaderText = "Item Quantity"
		textColumn.MappingName = "ItemQuantity"
		textColumn.ReadOnly = True
		textColumn.Width = 117
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		textColumn.Format = "F2"
		textColumn.HeaderText = "Item Total Price"
		textColumn.MappingName = "ItemTotalPrice"
		textColumn.ReadOnly = True
		textColumn.Width = 144
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		textColumn.Format = "F2"
		textColumn.HeaderText = "Order Item Weight"
		textColumn.MappingName = "OrderItemWeight"
		textColumn.ReadOnly = True
		textColumn.Width = 153
		tableStyleOrdersDetails1.GridColumnStyles.Add(textColumn)

		' A table style does not inherit the grid's colours, fonts or flags, so each is copied
		' here to keep the settings made on the grid itself.
		tableStyleOrdersDetails1.AlternatingBackColor = dataGrid.AlternatingBackColor
		tableStyleOrdersDetails1.BackColor = dataGrid.BackColor
		tableStyleOrdersDetails1.ForeColor = dataGrid.ForeColor
		tableStyleOrdersDetails1.GridLineColor = dataGrid.GridLineColor
		tableStyleOrdersDetails1.HeaderBackColor = dataGrid.HeaderBackColor
		tableStyleOrdersDetails1.HeaderFont = dataGrid.HeaderFont
		tableStyleOrdersDetails1.HeaderForeColor = dataGrid.HeaderForeColor
		tableStyleOrdersDetails1.LinkColor = dataGrid.LinkColor
		tableStyleOrdersDetails1.SelectionBackColor = dataGrid.SelectionBackColor
		tableStyleOrdersDetails1.SelectionForeColor = dataGrid.SelectionForeColor
		tableStyleOrdersDetails1.AllowSorting = dataGrid.AllowSorting
		tableStyleOrdersDetails1.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		tableStyleOrdersDetails1.GridLineStyle = dataGrid.GridLineStyle
		tableStyleOrdersDetails1.ReadOnly = dataGrid.ReadOnly
		tableStyleOrdersDetails1.RowHeadersVisible = dataGrid.RowHeadersVisible
		Return tableStyleOrdersDetails1
	End Function

	#End Region

End Class
