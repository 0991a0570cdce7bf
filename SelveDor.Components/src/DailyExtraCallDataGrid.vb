Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.Configuration
Imports Deklarit.Components
Imports Deklarit.WinHelper
Imports RALBETO
Public Class DailyExtraCallDataGrid
	Inherits DeklaritDataGrid
	
	''' <summary>
	''' Typed dataset that Fill and ReFill load into; every page request adds rows to its
	''' CompanyContact table.
	''' </summary>
	Protected dsDailyExtraCallDataSet1 As DailyExtraCallDataSet
	''' <summary>
	''' Adapter taken from DataAdapterFactory; Fill fetches it again on every call, ReFill uses
	''' whichever one it last got.
	''' </summary>
	Protected daDailyExtraCallDataAdapter1 As IDailyExtraCallDataAdapter
	''' <summary>
	''' View over CompanyContact that the grid binds to, so rows added to the dataset show up
	''' without rebinding.
	''' </summary>
	Protected dv1 As DataView
	
	
	#Region "Provider Parameters"
		''' <summary>
		''' Both bounds default to the moment the control is built, so set them before the first
		''' Fill to get a real date range.
		''' </summary>
		Protected 	m_ParameterdtCallDateTimeStart  As DateTime = DateTime.Now
		Protected 	m_ParameterdtCallDateTimeEnd  As DateTime = DateTime.Now
	#End Region
	
	#Region "GridTableStyle"
		
	#End Region
	
	Public Sub New()
		MyBase.New()
		
		
			' Installs a simple factory only when none is set, so a provider set earlier by the
			' host is kept.
			If DataAdapterFactory.Provider Is Nothing Then
				DataAdapterFactory.Provider = New SimpleDataAdapterFactory
			End If
			If Not DataAdapterFactory.Provider Is Nothing Then
				daDailyExtraCallDataAdapter1 = DataAdapterFactory.GetDailyExtraCallDataAdapter
			End If
			dsDailyExtraCallDataSet1 = New DailyExtraCallDataSet
			' The view is bound to the table once here; later fills change the table's rows, not
			' the binding.
			dv1 = New DataView
			dv1.Table = dsDailyExtraCallDataSet1.CompanyContact
			Me.DataSource = dv1
		Me.SetGridProperties(daDailyExtraCallDataAdapter1,dsDailyExtraCallDataSet1)
		' Hooks the vertical scrollbar so that reaching the bottom loads the next page.
		AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
	End Sub
	
	#Region " Regular Methods "
	
	#End Region
	
	#Region " Properties "
	
	''' <summary>
	''' Setting this swaps the field that Fill and ReFill load into and points the DataView at its
	''' table.
	''' </summary>
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable Property DataSet As DailyExtraCallDataSet
		Get
			Return dsDailyExtraCallDataSet1
		End Get
		Set(Value As DailyExtraCallDataSet)
			Me.dsDailyExtraCallDataSet1 = value
			dv1.Table = dsDailyExtraCallDataSet1.CompanyContact
		End Set
	End Property
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable ReadOnly Property DataAdapter As IDailyExtraCallDataAdapter
		Get
			Return daDailyExtraCallDataAdapter1
		End Get
	End Property
	
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("Deklarit Work With ")> _
	Public Overridable ReadOnly Property DataView As DataView
		Get
			Return dv1
		End Get
	End Property
	
	''' <summary>
	''' When False, Fill loads all matching rows in one call and ReFill does nothing.
	''' </summary>
	Protected m_FillByPage As Boolean = True
	<System.ComponentModel.DefaultValue(True)> _
	Public Overridable Property FillByPage As Boolean
		Get
			Return m_FillByPage
		End Get
		Set(ByVal Value As Boolean)
			m_FillByPage = value
		End Set
	End Property
	''' <summary>
	''' Rows requested per call, and also the step by which the scroll handler advances the start
	''' offset when a page brings rows.
	''' </summary>
	Protected m_PageSize As Integer = 60
	<System.ComponentModel.DefaultValue(60)> _
	Public Overridable Property PageSize() As Integer
		Get
			Return m_PageSize
		End Get
		Set(ByVal Value As Integer)
			m_PageSize = value
		End Set
	End Property
	''' <summary>
	''' Offset of the last page loaded: Fill resets it to 0 and the scroll handler adds PageSize
	''' to it each time the bottom is reached and rows load.
	''' </summary>
	Protected m_StartRow As Integer = 0
	
	
	#Region " Provider Parameters Properties "
		<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterdtCallDateTimeStart  As DateTime
			Get
				Return m_ParameterdtCallDateTimeStart
			End Get
			Set(ByVal Value As DateTime)
				 m_ParameterdtCallDateTimeStart = value
			End Set
		End Property
		<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
		Public Overridable Property ParameterdtCallDateTimeEnd  As DateTime
			Get
				Return m_ParameterdtCallDateTimeEnd
			End Get
			Set(ByVal Value As DateTime)
				 m_ParameterdtCallDateTimeEnd = value
			End Set
		End Property
	#End Region
	
	#End Region
	
	''' <summary>
	''' Skipped in design mode so the designer never builds styles or touches the database; styles
	''' are built before data is loaded.
	''' </summary>
	Protected Overrides Sub InitLayout()
		MyBase.InitLayout
		if not Me.DesignMode then
		      	CreateGridTablesStyles
		      	myLoadData()
		end if
	End Sub
	
	#Region " DataGrid Configuration "
	
	Sub CreateGridTablesStyles()
		If CreateTableStyles Then
			SetDataGridStyle(Me)
		End If
	End Sub
	
	#End Region
	
	#Region " DataGrid Data Config "
	
	Overridable Sub myLoadData()
		If (FillAtStartup) Then
			Fill
		End If
	End Sub
	
	''' <summary>
	''' Fetches the adapter again, clears the dataset and resets the offset, so every Fill starts
	''' over from the first page; only Deklarit exceptions are caught and shown.
	''' </summary>
	Overridable Sub Fill ()
		Try
			If Not DataAdapterFactory.Provider Is Nothing Then
				daDailyExtraCallDataAdapter1 = DataAdapterFactory.GetDailyExtraCallDataAdapter
			End If
			dsDailyExtraCallDataSet1.Clear()
			m_StartRow = 0
			If Me.FillByPage Then
				daDailyExtraCallDataAdapter1.FillPage(dsDailyExtraCallDataSet1		      		,  m_ParameterdtCallDateTimeStart , m_ParameterdtCallDateTimeEnd     		, 0, Me.PageSize)
			Else
				daDailyExtraCallDataAdapter1.Fill(dsDailyExtraCallDataSet1		      		,  m_ParameterdtCallDateTimeStart , m_ParameterdtCallDateTimeEnd )
			End if
		Catch ewh As Deklarit.Exception
			ShowMessage(ewh.Message)
		End Try
	End Sub
	
	
	''' <summary>
	''' Adds one page at startRow without clearing, so earlier pages stay in the grid; for example,
	''' the first scroll to the bottom after Fill asks for 60 rows starting at row 60.
	''' </summary>
	Overridable Sub ReFill(ByVal startRow As Integer)
		Try
			If(Me.FillByPage) Then
				daDailyExtraCallDataAdapter1.FillPage(dsDailyExtraCallDataSet1		      		,  m_ParameterdtCallDateTimeStart , m_ParameterdtCallDateTimeEnd     		,startRow, Me.PageSize)
			End If
		Catch ewh As Deklarit.Exception
			ShowMessage(ewh.Message)
		End Try
	End Sub
	
	#End Region
	
	Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Reacts only when the sender is exactly a VScrollBar, so a horizontal bar or a derived
		' bar type is ignored.
		If (sender.GetType.Equals(GetType(VScrollBar))) Then
			Dim vScroll As ScrollBar = CType(sender,ScrollBar)
			Dim lastVal As Integer = vScroll.Value
			' True when the visible block reaches the end, for example Value 50 plus LargeChange
			' 11 against Maximum 61.
			If ((vScroll.Value + vScroll.LargeChange) >= vScroll.Maximum) Then
				Dim loadedRows As Integer = dsDailyExtraCallDataSet1.CompanyContact.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				If (dsDailyExtraCallDataSet1.CompanyContact.Rows.Count > loadedRows) Then
					m_StartRow = (m_StartRow + m_PageSize)
				End If
			End If
			' Puts the bar back at the position it had before the page was added, so the view does
			' not jump.
			vScroll.Value = lastVal
		End If
	End Sub
	
	#Region " Datagrid Layout "
		
	'Set Table Styles
	Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
		' Builds the style only when none exists, so a style added at design time or by an earlier
		' call is kept.
		If TableStyles.Count = 0 Then
			TableStyles.Clear()
			TableStyles.Add(GetTableStyleCompanyContact(dataGrid1))
		End If
	End Sub
	
	Private Function GetTableStyleCompanyContact(ByVal dataGrid As DataGrid) As DataGridTableStyle
		Dim ts1 As New DataGridTableStyle
		' Must equal the dataset's table name, or the grid will not apply this style to the bound
		' rows; each column's MappingName must likewise match a column name.
		ts1.MappingName = "CompanyContact"
		Dim col As DataGridColumnStyle = Nothing
		
		col = new DataGridTextBoxColumn
		col.HeaderText = "Company Name"
		col.MappingName = "CompanyName"
		col.ReadOnly = True
		col.Width = 450
		ts1.GridColumnStyles.Add(col)
		
		col = new DataGridTextBoxColumn
		CType(col, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
		col.HeaderText = "Company Contact ID"
		col.MappingName = "CompanyContactID"
		col.ReadOnly = True
		col.Width = 162
		ts1.GridColumnStyles.Add(col)
		
		col = new DataGridTextBoxColumn
		col.HeaderText = "Company Contact First Name"
		col.MappingName = "CompanyContactFirstName"
		col.ReadOnly = True
		col.Width = 450
		ts1.GridColumnStyles.Add(col)
		
		col = new DataGridTextBoxColumn
		col.HeaderText = "Company Contact Last Name"
		col.MappingName = "CompanyContactLastName"
		col.ReadOnly = True
		col.Width = 450
		ts1.GridColumnStyles.Add(col)
		
		col = new DataGridTextBoxColumn
		col.HeaderText = "Company Contact No"
		col.MappingName = "CompanyContactNo"
		col.ReadOnly = True
		col.Width = 162
		ts1.GridColumnStyles.Add(col)
		
		Dim dateDateTimeCol As New DataGridDateTimePickerColumn 
		dateDateTimeCol.ShowCheckBox = True 
		' Custom .NET pattern: day without a leading zero, two-digit month, four-digit year, then
		' 12-hour time with AM or PM.
		dateDateTimeCol.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
		dateDateTimeCol.Picker.Format = DateTimePickerFormat.Custom
		col = dateDateTimeCol
		col.HeaderText = "Company Contact Another Date"
		col.MappingName = "CompanyContactAnotherCallDateTime"
		col.ReadOnly = True
		col.Width = 252
		ts1.GridColumnStyles.Add(col)
		
		col = new DataGridBoolColumn
		col.HeaderText = "Company Contact Inactive"
		col.MappingName = "CompanyContactInactive"
		col.ReadOnly = True
		col.Width = 216
		ts1.GridColumnStyles.Add(col)
		
		col = new DataGridBoolColumn
		col.HeaderText = "Company Contact Completed"
		col.MappingName = "CompanyContactCompleted"
		col.ReadOnly = True
		col.Width = 225
		ts1.GridColumnStyles.Add(col)
		
		' Copies the grid's own look onto the style, because once the style is applied its
		' settings replace the grid's for this table.
		ts1.AlternatingBackColor = dataGrid.AlternatingBackColor
		ts1.BackColor = dataGrid.BackColor
		ts1.ForeColor = dataGrid.ForeColor
		ts1.GridLineColor = dataGrid.GridLineColor
		ts1.HeaderBackColor = dataGrid.HeaderBackColor
		ts1.HeaderFont = dataGrid.HeaderFont
		ts1.HeaderForeColor = dataGrid.HeaderForeColor
		ts1.LinkColor = dataGrid.LinkColor
		ts1.SelectionBackColor = dataGrid.SelectionBackColor
		ts1.SelectionForeColor = dataGrid.SelectionForeColor
		ts1.AllowSorting = dataGrid.AllowSorting
		ts1.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		ts1.GridLineStyle = dataGrid.GridLineStyle
		ts1.ReadOnly = dataGrid.ReadOnly
		ts1.RowHeadersVisible = dataGrid.RowHeadersVisible
		
		Return ts1 
	End Function
	
	
	
	#End Region
	
End Class
