Imports DeKlarit.Components
Imports DeKlarit.Security
Imports RALBETO
Imports System.Windows.Forms

Public Class DailyCallDataGrid
	Inherits DeKlarit.Components.DeklaritDataGrid
	#Region " Global Vars"

		''' <summary>
		''' Holds the rows the grid shows. The constructor binds dv1 to its CompanyContact
		''' table, and Fill clears it before each full load.
		''' </summary>
		Protected dsDailyCallDataSet1 As RALBETO.DailyCallDataSet
		''' <summary>
		''' Taken from DataAdapterFactory in the constructor and again at the start of every
		''' Fill, so Fill uses whichever provider is set at that moment.
		''' </summary>
		Protected daDailyCallDataAdapter1 As RALBETO.IDailyCallDataAdapter
		Protected dv1 As DataView
		''' <summary>
		''' Nothing assigned to an Integer is 0, so until ParameterDailyCall is set, Fill and
		''' ReFill pass 0 to the adapter.
		''' </summary>
		Protected m_ParameterDailyCall As Integer = Nothing
		
		'PATCH for paging
		Protected m_FillByPage As Boolean = True
		''' <summary>
		''' Number of rows asked for in each FillPage call. It is also the step by which
		''' m_StartRow moves forward each time the scroll bar reaches the end and rows come.
		''' </summary>
		Protected m_PageSize As Integer = 60
		''' <summary>
		''' Offset of the last page loaded. Fill resets it to 0 and each scroll that loads rows adds
		''' m_PageSize to it, so with the default of 60 the pages start at 0, 60, 120 and so on.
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
			' A provider is only created when none exists, so a provider assigned before the
			' first grid is built is kept.
			DataAdapterFactory.Provider = New SimpleDataAdapterFactory
		End If

		'Init the Data Adapter
		If Not DataAdapterFactory.Provider Is Nothing Then
			daDailyCallDataAdapter1 = DataAdapterFactory.GetDailyCallDataAdapter()
		End If

		'Init the DataSet
		dsDailyCallDataSet1 = New RALBETO.DailyCallDataSet

		'Init the DataView
		dv1 = New DataView
		' The grid binds to this view rather than to the dataset, so rows that Fill or ReFill
		' place in the CompanyContact table show up in the grid.
		dv1.Table = dsDailyCallDataSet1.CompanyContact

		'Set the DataView to be the Data Source for the Grid
		Me.DataSource = dv1

		'Set the main properties of the Grid
		SetGridProperties(DirectCast(daDailyCallDataAdapter1, System.Data.IDataAdapter), dsDailyCallDataSet1)
		' Wires up the scroll-driven paging; without it only the first page loaded by Fill
		' would ever appear.
		AddHandler Me.VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
	End Sub

	#End Region

	#Region " Public Properties "

	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property DataSet() As RALBETO.DailyCallDataSet
		Get
			Return Me.dsDailyCallDataSet1
		End Get
		Set(ByVal value As RALBETO.DailyCallDataSet)
			Me.dsDailyCallDataSet1 = value
			dv1.Table = dsDailyCallDataSet1.CompanyContact
		End Set
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable ReadOnly Property DataAdapter() As RALBETO.IDailyCallDataAdapter
		Get
			Return Me.daDailyCallDataAdapter1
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
	''' The filter value passed to both Fill and FillPage. Changing it reloads nothing by
	''' itself, so it only takes effect on the next Fill.
	''' </summary>
	<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterDailyCall() As Integer
		Get
			Return Me.m_ParameterDailyCall
		End Get
		Set(ByVal Value As Integer)
			Me.m_ParameterDailyCall = Value
		End Set
	End Property

	#End Region

	#Region " Form code to Load Data to Dataset "

	''' <summary>
	''' Styles and data are set up after the base layout. Both steps are skipped in design mode,
	''' so nothing is fetched while the control sits in a designer.
	''' </summary>
	Protected Overrides Sub InitLayout()
		MyBase.InitLayout()

		If Not DesignMode Then
			CreateGridTablesStyles()
			Me.myLoadData()
		End If
	End Sub

	''' <summary>
	''' Styles are only built when the base class's CreateTableStyles flag is true; otherwise
	''' the grid keeps whatever styles it already has.
	''' </summary>
	Sub CreateGridTablesStyles()
		If Me.CreateTableStyles Then

			'0.2  Set column widths in this grid
			SetDataGridStyle(Me)
		End If
	End Sub

	''' <summary>
	''' Data is only loaded at startup when FillAtStartup is true; otherwise the grid stays
	''' empty until a caller runs Fill.
	''' </summary>
	Overridable Sub myLoadData()
		If FillAtStartup Then
	'Fill the result set table with the Data

			Fill()
		End If
	End Sub

	'Load the result set table with the Data
	Overridable Sub Fill()
		' Only DeKlarit.Exception is caught and shown through ShowMessage; any other exception
		' reaches the caller. The dataset is cleared first so a new parameter replaces earlier
		' rows instead of adding to them. m_StartRow goes back to 0 so that scrolling
		' continues from the page after the first.
		Try
			'Init the Data Adapter
			If Not DataAdapterFactory.Provider Is Nothing Then
				daDailyCallDataAdapter1 = DataAdapterFactory.GetDailyCallDataAdapter()
			End If

			'Clean all tables before load data 
			Me.dsDailyCallDataSet1.Clear()

			'PATCH for paging
			m_StartRow = 0

			'Fill the dataset usinf the data adapter

			'PATCH for paging
			If FillByPage = True Then
				' Loads only the first PageSize rows, starting at offset 0; later pages come
				' from ReFill.
				daDailyCallDataAdapter1.FillPage(dsDailyCallDataSet1, m_ParameterDailyCall, 0, PageSize)
			Else
				' With paging off, every row for the parameter is loaded in one call, and
				' ReFill then does nothing.
				daDailyCallDataAdapter1.Fill(dsDailyCallDataSet1, m_ParameterDailyCall)
			End If
		Catch ex As DeKlarit.Exception
			ShowMessage(ex.Message)
		End Try
	End Sub


	'PATCH for paging
	Overridable Sub ReFill(ByVal startRow As Integer)
		' Unlike Fill, this neither clears the dataset nor fetches a new adapter, so rows
		' already loaded stay in place and the next page comes through the current adapter.
		' When FillByPage is false the call has no effect.
		Try

			'Fill the dataset usinf the data adapter
			If FillByPage = True Then
				daDailyCallDataAdapter1.FillPage(dsDailyCallDataSet1, m_ParameterDailyCall, startRow, PageSize)
			End If

		Catch ex As DeKlarit.Exception
			ShowMessage(ex.Message)
		End Try

	End Sub

	'PATCH for paging
	Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' The type check is exact, so only a VScrollBar itself triggers paging: not a subclass
		' of it and not the horizontal bar.
		If sender.GetType.Equals(GetType(VScrollBar)) Then
			Dim vBar As ScrollBar = CType(sender, ScrollBar)
			' The position is saved before loading so it can be put back afterwards, because
			' the new rows can change the bar's range.
			Dim pos As Integer = vBar.Value
			' True when the thumb's visible span reaches the end of the range. Example:
			' Maximum 100, LargeChange 20 and Value 80 give 100 >= 100, so with m_StartRow at
			' 0 the next page is requested at row 60.
			If vBar.Value + vBar.LargeChange >= vBar.Maximum Then
				Dim loadedRows As Integer = dsDailyCallDataSet1.CompanyContact.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				If dsDailyCallDataSet1.CompanyContact.Rows.Count > loadedRows Then
					m_StartRow = m_StartRow + m_PageSize
				End If
			End If
			' Puts back the saved value, so the view stays where the user scrolled to.
			vBar.Value = pos
		End If

	End Sub


	#End Region

	#Region " Other functions "

	Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)

		' Styles are only added when the collection is empty, so styles set elsewhere are kept
		' and repeated calls add no duplicate.
		If TableStyles.Count = 0 Then
			TableStyles.Clear()
			TableStyles.Add(GetTableStyleCompanyContact(dataGrid1))
		End If
	End Sub


	''' <summary>
	''' Builds the only table style this grid adds. Its MappingName must equal the DataTable
	''' name for the DataGrid to apply it, and each column's MappingName must match a column of
	''' that table. Columns not listed here are not shown.
	''' </summary>
	Private Function GetTableStyleCompanyContact(ByVal dataGrid As System.Windows.Forms.DataGrid) As System.Windows.Forms.DataGridTableStyle
		Dim tableStyleCompanyContact1 As New DataGridTableStyle
		Dim textColumn As DataGridTextBoxColumn
		Dim boolColumn As DataGridBoolColumn
		tableStyleCompanyContact1.MappingName = "CompanyContact"
		Dim myColumn As DataGridColumnStyle = Nothing

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Company Name"
		textColumn.MappingName = "CompanyName"
		textColumn.ReadOnly = True
		textColumn.Width = 450
		tableStyleCompanyContact1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		textColumn.HeaderText = "Company Contact ID"
		textColumn.MappingName = "CompanyContactID"
		textColumn.ReadOnly = True
		textColumn.Width = 162
		tableStyleCompanyContact1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Company Contact First Name"
		textColumn.MappingName = "CompanyContactFirstName"
		textColumn.ReadOnly = True
		textColumn.Width = 450
		tableStyleCompanyContact1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Company Contact Last Name"
		textColumn.MappingName = "CompanyContactLastName"
		textColumn.ReadOnly = True
		textColumn.Width = 450
		tableStyleCompanyContact1.GridColumnStyles.Add(textColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Company Contact No"
		textColumn.MappingName = "CompanyContactNo"
		textColumn.ReadOnly = True
		textColumn.Width = 162
		tableStyleCompanyContact1.GridColumnStyles.Add(textColumn)

		' Boolean columns are drawn as check boxes; the five weekday flags follow in order
		' from Monday to Friday.
		boolColumn = New DataGridBoolColumn
		boolColumn.HeaderText = "Company Contact Monday"
		boolColumn.MappingName = "CompanyContactMonday"
		boolColumn.ReadOnly = True
		boolColumn.Width = 198
		tableStyleCompanyContact1.GridColumnStyles.Add(boolColumn)

		boolColumn = New DataGridBoolColumn
		boolColumn.HeaderText = "Company Contact Tuesday"
		boolColumn.MappingName = "CompanyContactTuesday"
		boolColumn.ReadOnly = True
		boolColumn.Width = 207
		tableStyleCompanyContact1.GridColumnStyles.Add(boolColumn)

		boolColumn = New DataGridBoolColumn
		boolColumn.HeaderText = "Company Contact Wednesday"
		boolColumn.MappingName = "CompanyContactWednesday"
		boolColumn.ReadOnly = True
		boolColumn.Width = 225
		tableStyleCompanyContact1.GridColumnStyles.Add(boolColumn)

		boolColumn = New DataGridBoolColumn
		boolColumn.HeaderText = "Company Contact Thursday"
		boolColumn.MappingName = "CompanyContactThursday"
		boolColumn.ReadOnly = True
		boolColumn.Width = 216
		tableStyleCompanyContact1.GridColumnStyles.Add(boolColumn)

		boolColumn = New DataGridBoolColumn
		boolColumn.HeaderText = "Company Contact Friday"
		boolColumn.MappingName = "CompanyContactFriday"
		boolColumn.ReadOnly = True
		boolColumn.Width = 198
		tableStyleCompanyContact1.GridColumnStyles.Add(boolColumn)

		textColumn = New DataGridTextBoxColumn
		textColumn.HeaderText = "Company Contact Call Time"
		textColumn.MappingName = "CompanyContactCallTime"
		textColumn.ReadOnly = True
		textColumn.Width = 225
		tableStyleCompanyContact1.GridColumnStyles.Add(textColumn)

		boolColumn = New DataGridBoolColumn
		boolColumn.HeaderText = "Company Contact Inactive"
		boolColumn.MappingName = "CompanyContactInactive"
		boolColumn.ReadOnly = True
		boolColumn.Width = 216
		tableStyleCompanyContact1.GridColumnStyles.Add(boolColumn)

		boolColumn = New DataGridBoolColumn
		boolColumn.HeaderText = "Company Contact Completed"
		boolColumn.MappingName = "CompanyContactCompleted"
		boolColumn.ReadOnly = True
		boolColumn.Width = 225
		tableStyleCompanyContact1.GridColumnStyles.Add(boolColumn)

		' A new table style does not take on the grid's colours and settings by itself, so
		' each one is copied here to keep the look and behaviour set on the grid.
		tableStyleCompanyContact1.AlternatingBackColor = dataGrid.AlternatingBackColor
		tableStyleCompanyContact1.BackColor = dataGrid.BackColor
		tableStyleCompanyContact1.ForeColor = dataGrid.ForeColor
		tableStyleCompanyContact1.GridLineColor = dataGrid.GridLineColor
		tableStyleCompanyContact1.HeaderBackColor = dataGrid.HeaderBackColor
		tableStyleCompanyContact1.HeaderFont = dataGrid.HeaderFont
		tableStyleCompanyContact1.HeaderForeColor = dataGrid.HeaderForeColor
		tableStyleCompanyContact1.LinkColor = dataGrid.LinkColor
		tableStyleCompanyContact1.SelectionBackColor = dataGrid.SelectionBackColor
		tableStyleCompanyContact1.SelectionForeColor = dataGrid.SelectionForeColor
		tableStyleCompanyContact1.AllowSorting = dataGrid.AllowSorting
		tableStyleCompanyContact1.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		tableStyleCompanyContact1.GridLineStyle = dataGrid.GridLineStyle
		tableStyleCompanyContact1.ReadOnly = dataGrid.ReadOnly
		tableStyleCompanyContact1.RowHeadersVisible = dataGrid.RowHeadersVisible
		Return tableStyleCompanyContact1
	End Function

	#End Region

End Class
