Imports System.ComponentModel
Imports Deklarit.Components
Imports RALBETO

''' <summary>
''' A data-bound DataGrid that shows CompanyContact rows through a DataView and loads them from an
''' adapter taken from DataAdapterFactory. It loads either all rows at once, or one page at a time
''' as the vertical scroll bar reaches the bottom.
''' </summary>
Public Class CompanyContactDataGrid
    Inherits DeklaritDataGrid

    ' BEGIN CUSTOMISE by adding your code here
    ' END CUSTOMISE

#Region "DataSet and DataAdapter and DataView"

	''' <summary>
	''' The data set the grid shows. Fill clears it and loads it, while ReFill loads further pages
	''' into it without clearing.
	''' </summary>
	Protected dsCompanyContactDataSet1 As CompanyContactDataSet
	''' <summary>
	''' Replaced from DataAdapterFactory on every Fill, so a provider swapped after construction
	''' takes effect at the next Fill. ReFill reuses whichever adapter the last Fill got.
	''' </summary>
	Protected daCompanyContactDataAdapter1 As ICompanyContactDataAdapter
	''' <summary>
	''' Wraps the CompanyContact table of the current data set and serves as the
	''' grid's DataSource.
	''' </summary>
	Protected dv1 As DataView
#End Region

    Public Sub New()

		' A default SimpleDataAdapterFactory is installed only when no provider has been set, so a
		' provider assigned before the grid is created is kept and used.
		If DataAdapterFactory.Provider Is Nothing Then
			DataAdapterFactory.Provider = new SimpleDataAdapterFactory
		End If
		If Not DataAdapterFactory.Provider Is Nothing Then
			daCompanyContactDataAdapter1 = DataAdapterFactory.GetCompanyContactDataAdapter
		End If

		'----Initialize data set and set the Component DataSource to the data set 

		dsCompanyContactDataSet1 = New CompanyContactDataSet

		' Binding a DataView rather than the data set makes the grid show the single
		' CompanyContact table, whose name also matches the table style's MappingName.
		dv1 = new DataView
		dv1.Table = dsCompanyContactDataSet1.CompanyContact
		DataSource = dv1


		' Runs after the adapter and data set both exist, since both are handed to the base grid
		' here.
		SetGridProperties(daCompanyContactDataAdapter1, dsCompanyContactDataSet1)

		' The FillMethod values this grid lists. "Fill" calls the adapter's Fill or FillPage
		' directly, and any other name is looked up on the adapter by reflection in Fill and
		' ReFill.
		myFillMethods = New TypeConverter.StandardValuesCollection(New String() _
					{"Fill" _
					 ,"FillByCompanyID" _
		})

		' Scroll-driven paging depends on this handler. It is attached once here, so every grid
		' instance fetches more rows when its vertical scroll bar nears the end.
		AddHandler VertScrollBar.ValueChanged ,AddressOf VertScrollBar_ValueChanged

	End Sub

#Region "Dataset properties"
	<Category("Deklarit Work With "), Browsable(False)> Public Overridable Property DataSet() As CompanyContactDataSet
		Get
			Return dsCompanyContactDataSet1
		End Get
		Set(ds As CompanyContactDataSet)
			' Fill and ReFill load into whatever instance this holds.
			dsCompanyContactDataSet1 = ds
			If Not ds Is Nothing Then
				dv1.Table = ds.CompanyContact
			End If
		End Set
	End Property

	<Browsable(False), Category("Deklarit Work With ")> Public Overridable ReadOnly Property DataAdapter() As ICompanyContactDataAdapter
		Get
			Return daCompanyContactDataAdapter1
		End Get
	End Property

	<Category("Deklarit Work With "), Browsable(False)> Public Overridable ReadOnly Property DataView() As DataView
		Get
			Return dv1
		End Get
	End Property


#End Region

#Region "Implementation of the ISMSPageOperations"
	''' <summary>
	''' Either "Fill", which calls the adapter's Fill or FillPage, or a name starting with "FillBy"
	''' whose remainder names the paged method, as traced in Fill.
	''' </summary>
	Protected m_FillMethod As String = "Fill"

	''' <summary>
	''' When False, Fill loads every row in one call and ReFill does nothing, so scrolling leaves
	''' m_StartRow where it is.
	''' </summary>
	Protected m_FillByPage As Boolean = True

	<DefaultValue(True)>
	Public Overridable Property FillByPage As Boolean
		Get
			Return m_FillByPage
		End Get

		Set(value As Boolean)
			m_FillByPage = value
		End Set
	End Property

	''' <summary>
	''' Rows requested per page. The initializer and the DefaultValue attribute both say 60, so the
	''' designer treats 60 as unchanged.
	''' </summary>
	Protected m_PageSize As Integer = 60

	<DefaultValue(60)>
	Public Overridable Property PageSize As Integer
		Get
			Return m_PageSize
		End Get

		Set(value As Integer)
			m_PageSize = value
		End Set
	End Property


	<TypeConverter(GetType(DeklaritDataGrid.FillMethodsConverter)), Category("Deklarit Work With "), DefaultValue("Fill")>
	Public Overridable Property FillMethod As String
		Get
			Return m_FillMethod
		End Get

		Set(value As String)
			m_FillMethod = value
		End Set
	End Property

#End Region

#Region "Fill by combo"

	Protected m_FillByCompanyIDcompanyID As Integer

	<Category("Deklarit Work With ")>
	Public Overridable Property FillByCompanyIDcompanyID As Integer
		Get
			Return m_FillByCompanyIDcompanyID
		End Get
		Set(ByVal value As Integer)
			m_FillByCompanyIDcompanyID = value
		End Set
	End Property


	''' <summary>
	''' Styles are built before the first load so the initial rows display with the column layout.
	''' Both steps are skipped in the designer, so no database call runs at design time.
	''' </summary>
	Protected Overrides Sub InitLayout()
		MyBase.InitLayout()
		If Not DesignMode Then

			CreateGridTablesStyles()

			myLoadData()

		End If

	End Sub


#Region "DataGridTableStyle and DataGridColumns properties"

	''' <summary>
	''' Creates the table style and assigns it to the grid
	''' </summary>
	Public Sub CreateGridTablesStyles()
		If CreateTableStyles Then
			SetDataGridStyle(Me)
		End If

	End Sub

#End Region


	''' <summary>
	''' Specifies if at Startup the data should be filled 
	''' </summary>
	Public Overridable Sub myLoadData()
		' FillAtStartup comes from the base grid; when it is False the grid stays empty until Fill
		' is called.
		If FillAtStartup Then
			Fill()
		End If
	End Sub


	''' <Summary>
	''' Called to query database and fill Company Contact table
	''' </Summary>
	''' <seealso cref="CompanyContactDataGrid.FillMethod" />
	Public Overridable Sub Fill()
		' Only Deklarit.Exception is caught and shown with ShowMessage. Any other exception,
		' including one from Substring or the reflection call, leaves this method.
		Try
			' Fill 
			If not DataAdapterFactory.Provider Is Nothing Then
				daCompanyContactDataAdapter1 = DataAdapterFactory.GetCompanyContactDataAdapter
			End If
			' Clearing first and setting m_StartRow to 0 make every Fill restart paging from the
			' first row, so rows loaded under an earlier method are not kept.
			dsCompanyContactDataSet1.Clear()
			m_StartRow = 0
			If FillByPage Then
				
				 If FillMethod = "Fill" then
					' First page: rows 0 to PageSize - 1, which is 60 rows by default.
					daCompanyContactDataAdapter1.FillPage(dsCompanyContactDataSet1 ,0 ,PageSize)
				 Else
				  Dim mymethod As System.Reflection.MethodInfo
				  ' The paged method name drops the first six characters, "FillBy", and prefixes
				  ' "FillPageBy", so "FillByCompanyID" becomes "FillPageByCompanyID". A FillMethod
				  ' other than "Fill" needs at least six characters, or Substring throws
				  ' ArgumentOutOfRangeException. GetMethod returns Nothing when the adapter has no
				  ' public method of that name.
				  mymethod = daCompanyContactDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6)) 
				  InvokeFillByMethod(FillMethod,daCompanyContactDataAdapter1,dsCompanyContactDataSet1 ,mymethod,0 ,PageSize)
				 End If
				
			Else
				
				If FillMethod = "Fill" then
					daCompanyContactDataAdapter1.Fill(dsCompanyContactDataSet1)
				 Else
				  Dim mymethod As System.Reflection.MethodInfo
				  ' Without paging, the FillMethod name is used unchanged, so "FillByCompanyID"
				  ' must exist on the adapter as a public method.
				  mymethod = daCompanyContactDataAdapter1.GetType().GetMethod(FillMethod) 
				  InvokeFillByMethod(FillMethod,daCompanyContactDataAdapter1,dsCompanyContactDataSet1 ,mymethod)
				End If
				
			End If

			' BEGIN CUSTOMISE by adding your code here
			' END CUSTOMISE

		Catch ex As Deklarit.Exception
			ShowMessage(ex.Message)
		End Try

	End Sub

	''' <Summary>
	''' Called to query database and fill Company Contact table
	''' </Summary>
	''' <seealso cref="CompanyContactDataGrid.FillMethod" />
	Public Overridable Sub ReFill(startRow As Integer)
		' Unlike Fill, the data set is not cleared and the adapter is not refreshed from the
		' factory, so the page at startRow is loaded into the same data set as the pages already
		' shown.
		Try
			' With FillByPage False, Fill has already loaded all rows, so this call does nothing.
			If FillByPage Then
				If FillMethod = "Fill" then
					daCompanyContactDataAdapter1.FillPage(dsCompanyContactDataSet1 ,startRow ,PageSize)
				 Else
				  Dim mymethod As System.Reflection.MethodInfo
				  ' Same name derivation as in Fill, so both methods reach the same paged adapter
				  ' method.
				  mymethod = daCompanyContactDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6)) 
				  InvokeFillByMethod(FillMethod,daCompanyContactDataAdapter1,dsCompanyContactDataSet1 ,mymethod,startRow ,PageSize)
				 End If
			End If
		Catch ex As Deklarit.Exception
			ShowMessage(ex.Message)
		End Try

	End Sub



	Private Sub VertScrollBar_ValueChanged(sender As Object,e As System.EventArgs)
		' Comparing exact types accepts only a VScrollBar itself, not a subclass, so the
		' horizontal bar is ignored.
		if sender.GetType().Equals(GetType(VScrollBar)) Then
		Dim ctrl As ScrollBar
		ctrl = CType(sender,ScrollBar)
			Dim myValue As Integer
			myValue = ctrl.Value
			' Fires when the visible window reaches the end of the range. With Maximum 100 and
			' LargeChange 20, a Value of 80 gives 100 >= 100 and requests a new page, while 79
			' does not.
			if ctrl.value + ctrl.LargeChange >= ctrl.Maximum Then

				' Steps by the field m_PageSize, not the overridable PageSize property that
				' ReFill passes as the row count, and only when the page brought rows. After Fill,
				' the first bottom hit requests rows from 60 and, once those came, the next from 120.
				' m_StartRow never decreases, so scrolling back up fetches nothing.
				Dim loadedRows As Integer = dsCompanyContactDataSet1.CompanyContact.Rows.Count

				'Page Down detected 
				ReFill(m_StartRow + m_PageSize)
				If dsCompanyContactDataSet1.CompanyContact.Rows.Count > loadedRows Then
					m_StartRow = m_StartRow + m_PageSize
				End If

			End If

			' Puts back the position read before ReFill. If it differs from the current value, the
			' assignment raises ValueChanged again and re-enters this handler.
			ctrl.value = myValue
		End If

	End Sub


	''' <Summary>
	''' Create the datagrid style
	''' </Summary>
	Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
		' Styles are added only when the grid has none, so a style added in the designer or by an
		' earlier call is kept and repeated calls do not stack styles.
		If Me.TableStyles.Count = 0 Then
			Me.TableStyles.Clear()
			' dataGrid1 is this grid, passed in by CreateGridTablesStyles, so the colours copied
			' at the end come from the grid itself.
			Me.TableStyles.Add(GetTableStyleCompanyContact(dataGrid1))
		End If
	End Sub

	''' <Summary>
	''' Define the CompanyContact Grid Table Style
	''' </Summary>
	Private Function GetTableStyleCompanyContact(ByVal dataGrid As DataGrid) As DataGridTableStyle
		Dim CompanyContactStyle As New DataGridTableStyle


		' Must equal the name of the bound DataTable for the DataGrid to apply this style; each
		' column MappingName must likewise match a column of that table.
		CompanyContactStyle.MappingName = "CompanyContact"
		Dim column As DataGridColumnStyle = Nothing

		'CompanyID Column
		column = New DataGridTextBoxColumn()
		column.Alignment = HorizontalAlignment.Right
		column.HeaderText = "Company ID"
		column.MappingName = "CompanyID"
		column.ReadOnly = False
		column.Width = 90
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactFirstName Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Contact First Name"
		column.MappingName = "CompanyContactFirstName"
		column.ReadOnly = False
		column.Width = 450
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactLastName Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Contact Last Name"
		column.MappingName = "CompanyContactLastName"
		column.ReadOnly = False
		column.Width = 450
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactNo Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Contact No"
		column.MappingName = "CompanyContactNo"
		column.ReadOnly = False
		column.Width = 162
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyFaxNo Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Fax No"
		column.MappingName = "CompanyFaxNo"
		column.ReadOnly = False
		column.Width = 135
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyEmail Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Email"
		column.MappingName = "CompanyEmail"
		column.ReadOnly = False
		column.Width = 450
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactInactive Column

		'CompanyContactInactive Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Inactive"
		column.MappingName = "CompanyContactInactive"
		column.ReadOnly = False
		column.Width = 216
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactSunday Column

		'CompanyContactSunday Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Sunday"
		column.MappingName = "CompanyContactSunday"
		column.ReadOnly = False
		column.Width = 198
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactMonday Column

		'CompanyContactMonday Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Monday"
		column.MappingName = "CompanyContactMonday"
		column.ReadOnly = False
		column.Width = 198
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactTuesday Column

		'CompanyContactTuesday Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Tuesday"
		column.MappingName = "CompanyContactTuesday"
		column.ReadOnly = False
		column.Width = 207
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactWednesday Column

		'CompanyContactWednesday Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Wednesday"
		column.MappingName = "CompanyContactWednesday"
		column.ReadOnly = False
		column.Width = 225
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactThursday Column

		'CompanyContactThursday Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Thursday"
		column.MappingName = "CompanyContactThursday"
		column.ReadOnly = False
		column.Width = 216
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactFriday Column

		'CompanyContactFriday Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Friday"
		column.MappingName = "CompanyContactFriday"
		column.ReadOnly = False
		column.Width = 198
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactSaturday Column

		'CompanyContactSaturday Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Saturday"
		column.MappingName = "CompanyContactSaturday"
		column.ReadOnly = False
		column.Width = 216
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactCallTime Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Contact Call Time"
		column.MappingName = "CompanyContactCallTime"
		column.ReadOnly = False
		column.Width = 225
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactAnotherCallDateTime Column

		'CompanyContactAnotherCallDateTime Column
		Dim dtpColumn As New Deklarit.WinHelper.DataGridDateTimePickerColumn()
		dtpColumn.ShowCheckBox = True
		' Day without a leading zero, two-digit month, four-digit year, then 12-hour time with
		' AM/PM. It only takes effect because Format is set to Custom on the next line.
		dtpColumn.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
		dtpColumn.Picker.Format = DateTimePickerFormat.Custom
		column = dtpColumn
		column.HeaderText = "Company Contact Another Call Date"
		column.MappingName = "CompanyContactAnotherCallDateTime"
		column.ReadOnly = False
		column.Width = 297
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactCompleted Column

		'CompanyContactCompleted Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Completed"
		column.MappingName = "CompanyContactCompleted"
		column.ReadOnly = False
		column.Width = 225
		CompanyContactStyle.GridColumnStyles.Add(column)


		' The style's colours and flags are copied from the grid when the style is built, so it
		' starts out matching the grid's appearance.
		CompanyContactStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
		CompanyContactStyle.BackColor = dataGrid.BackColor
		CompanyContactStyle.ForeColor = dataGrid.ForeColor
		CompanyContactStyle.GridLineColor = dataGrid.GridLineColor
		CompanyContactStyle.HeaderBackColor = dataGrid.HeaderBackColor
		CompanyContactStyle.HeaderFont = dataGrid.HeaderFont
		CompanyContactStyle.HeaderForeColor = dataGrid.HeaderForeColor
		CompanyContactStyle.LinkColor = dataGrid.LinkColor
		CompanyContactStyle.SelectionBackColor = dataGrid.SelectionBackColor
		CompanyContactStyle.SelectionForeColor = dataGrid.SelectionForeColor
		CompanyContactStyle.AllowSorting = dataGrid.AllowSorting
		CompanyContactStyle.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		CompanyContactStyle.GridLineStyle = dataGrid.GridLineStyle
		' The style's ReadOnly follows the grid's, on top of the per-column ReadOnly False
		' settings above.
		CompanyContactStyle.ReadOnly = dataGrid.ReadOnly
		CompanyContactStyle.RowHeadersVisible = dataGrid.RowHeadersVisible
		Return CompanyContactStyle

	End Function

#End Region

	''' <summary>
	''' Row offset of the most recently loaded page. Fill resets it to 0, and the scroll handler
	''' adds a page to it after each ReFill that brings rows.
	''' </summary>
	Protected m_StartRow As Integer = 0


End Class 
