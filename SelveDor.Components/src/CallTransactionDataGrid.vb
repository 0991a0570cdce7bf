' Binds a DataGrid to the CallTransaction table of a data set through a DataView, and fills it
' through an adapter taken from DataAdapterFactory. FillMethod picks the adapter method. "Fill"
' calls the adapter directly, and any other name is found by reflection and passed to
' InvokeFillByMethod. With FillByPage on, Fill loads only the first PageSize rows. Each time the
' vertical scroll bar reaches its bottom, ReFill appends the next page, and m_StartRow tracks how
' far paging has got. When the grid's layout starts outside the designer, InitLayout builds the
' table style and, if FillAtStartup is set, does the first fill.
Imports System.ComponentModel
Imports Deklarit.Components
Imports RALBETO

''' <summary>
''' A data-bound DataGrid that shows CallTransaction rows through a DataView and loads them from an
''' adapter taken from DataAdapterFactory, all at once or one page at a time as the vertical scroll
''' bar reaches the bottom.
''' </summary>
Public Class CallTransactionDataGrid
    Inherits DeklaritDataGrid

#Region "DataSet and DataAdapter and DataView"

	Protected dsCallTransactionDataSet1 As CallTransactionDataSet
	Protected daCallTransactionDataAdapter1 As ICallTransactionDataAdapter
	Protected dv1 As DataView
#End Region

    Public Sub New()

		' A provider is installed only when none is set yet, so the GetCallTransactionDataAdapter
		' call that follows has one to use.
		If DataAdapterFactory.Provider Is Nothing Then
			DataAdapterFactory.Provider = new SimpleDataAdapterFactory
		End If
		daCallTransactionDataAdapter1 = DataAdapterFactory.GetCallTransactionDataAdapter

		dsCallTransactionDataSet1 = New CallTransactionDataSet
		dv1 = new DataView
		' The view wraps the data set's table, and the grid binds to the view rather than to the
		' table.
		dv1.Table = dsCallTransactionDataSet1.CallTransaction
		DataSource = dv1

		SetGridProperties(daCallTransactionDataAdapter1, dsCallTransactionDataSet1)

		' These are the fill names the class handles. Each name other than "Fill" starts with
		' "FillBy", which Fill and ReFill rely on when they build paged method names.
		myFillMethods = New TypeConverter.StandardValuesCollection(New String() _
					{"Fill" _
					 ,"FillByEmployeeID" _
					 ,"FillByCompanyContactID" _
		})

		AddHandler VertScrollBar.ValueChanged ,AddressOf VertScrollBar_ValueChanged

	End Sub

#Region "Dataset properties"
	<Category("Deklarit Work With "), Browsable(False)> Public Overridable Property DataSet() As CallTransactionDataSet
		Get
			Return dsCallTransactionDataSet1
		End Get
		Set(ds As CallTransactionDataSet)
			dsCallTransactionDataSet1 = ds
			' The view is rebound so that the grid shows the new set's table rather than the old
			' one.
			dv1.Table = dsCallTransactionDataSet1.CallTransaction
		End Set
	End Property

	<Browsable(False), Category("Deklarit Work With ")> Public Overridable ReadOnly Property DataAdapter() As ICallTransactionDataAdapter
		Get
			Return daCallTransactionDataAdapter1
		End Get
	End Property

	<Category("Deklarit Work With "), Browsable(False)> Public Overridable ReadOnly Property DataView() As DataView
		Get
			Return dv1
		End Get
	End Property

#End Region

#Region "Implementation of the ISMSPageOperations"
	Protected m_FillMethod As String = "Fill"
	Protected m_FillByPage As Boolean = True
	Protected m_PageSize As Integer = 60

	<DefaultValue(True)>
	Public Overridable Property FillByPage As Boolean
		Get
			Return m_FillByPage
		End Get
		Set(value As Boolean)
			m_FillByPage = value
		End Set
	End Property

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

	Protected m_FillByEmployeeIDemployeeID As Integer
	Protected m_FillByCompanyContactIDcompanyContactID As Integer

	<Category("Deklarit Work With ")>
	Public Overridable Property FillByEmployeeIDemployeeID As Integer
		Get
			Return m_FillByEmployeeIDemployeeID
		End Get
		Set(ByVal value As Integer)
			m_FillByEmployeeIDemployeeID = value
		End Set
	End Property

	<Category("Deklarit Work With ")>
	Public Overridable Property FillByCompanyContactIDcompanyContactID As Integer
		Get
			Return m_FillByCompanyContactIDcompanyContactID
		End Get
		Set(ByVal value As Integer)
			m_FillByCompanyContactIDcompanyContactID = value
		End Set
	End Property

#End Region

	Protected Overrides Sub InitLayout()
		MyBase.InitLayout()
		' Skipped in the designer, so no styles are built and no data is loaded at design time.
		If Not DesignMode Then
			CreateGridTablesStyles()
			myLoadData()
		End If
	End Sub

	''' <summary>
	''' Creates the table style and assigns it to the grid
	''' </summary>
	Public Sub CreateGridTablesStyles()
		If CreateTableStyles Then
			SetDataGridStyle(Me)
		End If
	End Sub

	''' <summary>
	''' Specifies if at Startup the data should be filled 
	''' </summary>
	Public Overridable Sub myLoadData()
		If FillAtStartup Then
			Fill()
		End If
	End Sub

	''' <Summary>
	''' Called to query database and fill Call Transaction table
	''' </Summary>
	Public Overridable Sub Fill()
		' Only Deklarit.Exception is caught and shown as a message; other exceptions reach the
		' caller.
		Try
			' The adapter is fetched again, so a provider set after construction takes effect on
			' the next fill.
			If Not DataAdapterFactory.Provider Is Nothing Then
				daCallTransactionDataAdapter1 = DataAdapterFactory.GetCallTransactionDataAdapter
			End If
			dsCallTransactionDataSet1.Clear()
			' Clearing the set and zeroing m_StartRow restart paging from the first row.
			m_StartRow = 0
			If FillByPage Then
				If FillMethod = "Fill" then
					daCallTransactionDataAdapter1.FillPage(dsCallTransactionDataSet1 ,0 ,PageSize)
				Else
					' The paged method name is built from FillMethod by dropping its six-character
					' "FillBy" prefix. For example, "FillByEmployeeID" becomes "EmployeeID", so
					' the method looked up is "FillPageByEmployeeID".
					Dim mymethod As System.Reflection.MethodInfo = daCallTransactionDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))
					InvokeFillByMethod(FillMethod,daCallTransactionDataAdapter1,dsCallTransactionDataSet1 ,mymethod,0 ,PageSize)
				End If
			Else
				If FillMethod = "Fill" then
					daCallTransactionDataAdapter1.Fill(dsCallTransactionDataSet1)
				Else
					Dim mymethod As System.Reflection.MethodInfo = daCallTransactionDataAdapter1.GetType().GetMethod(FillMethod)
					InvokeFillByMethod(FillMethod,daCallTransactionDataAdapter1,dsCallTransactionDataSet1 ,mymethod)
				End If
			End If
		Catch ex As Deklarit.Exception
			ShowMessage(ex.Message)
		End Try
	End Sub

	''' <Summary>
	''' Loads the page at startRow into the data set, after the rows already shown
	''' </Summary>
	Public Overridable Sub ReFill(startRow As Integer)
		' When FillByPage is off, nothing is loaded, because Fill has already fetched every row.
		Try
			If FillByPage Then
				If FillMethod = "Fill" then
					daCallTransactionDataAdapter1.FillPage(dsCallTransactionDataSet1 ,startRow ,PageSize)
				Else
					Dim mymethod As System.Reflection.MethodInfo = daCallTransactionDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))
					InvokeFillByMethod(FillMethod,daCallTransactionDataAdapter1,dsCallTransactionDataSet1 ,mymethod,startRow ,PageSize)
				End If
			End If
		Catch ex As Deklarit.Exception
			ShowMessage(ex.Message)
		End Try
	End Sub

	Private Sub VertScrollBar_ValueChanged(sender As Object,e As System.EventArgs)
		' Only the vertical bar is handled; events from any other sender type leave the grid
		' unchanged.
		if sender.GetType().Equals(GetType(VScrollBar)) Then
			Dim ctrl As ScrollBar = CType(sender,ScrollBar)
			Dim myValue As Integer = ctrl.Value
			' The bar counts as at its bottom when the visible span reaches Maximum. For example,
			' with Maximum 100 and LargeChange 20, a Value of 80 gives 100 >= 100, which triggers
			' a load.
			if ctrl.value + ctrl.LargeChange >= ctrl.Maximum Then
				'Page Down detected 
				Dim loadedRows As Integer = dsCallTransactionDataSet1.CallTransaction.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				' m_StartRow advances only if the page added rows. Scrolling at the end of the
				' data therefore retries the same offset instead of skipping past it.
				If dsCallTransactionDataSet1.CallTransaction.Rows.Count > loadedRows Then
					m_StartRow = m_StartRow + m_PageSize
				End If
			End If
			' The scroll value read before the refill is written back, so the user's position
			' stays where it was after rows are appended.
			ctrl.value = myValue
		End If
	End Sub

#Region "DataGridTableStyle and DataGridColumns properties"

	''' <Summary>
	''' Create the datagrid style
	''' </Summary>
	Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
		' The style is added only when the grid has none, so repeated calls don't stack duplicate
		' styles.
		If Me.TableStyles.Count = 0 Then
			Me.TableStyles.Add(GetTableStyleCallTransaction(dataGrid1))
		End If
	End Sub

	''' <Summary>
	''' Define the CallTransaction Grid Table Style
	''' </Summary>
	Private Function GetTableStyleCallTransaction(ByVal dataGrid As DataGrid) As DataGridTableStyle
		Dim CallTransactionStyle As New DataGridTableStyle
		' The mapping name must equal the table name for the grid to apply these column styles.
		CallTransactionStyle.MappingName = "CallTransaction"
		Dim column As DataGridColumnStyle

		' The ID columns are right-aligned text columns, with headers the same as their column
		' names.
		For Each name As String In New String() {"CallTransactionID", "EmployeeID", "CompanyContactID"}
			column = New DataGridTextBoxColumn()
			column.Alignment = HorizontalAlignment.Right
			column.HeaderText = name
			column.MappingName = name
			CallTransactionStyle.GridColumnStyles.Add(column)
		Next

		'CallDate Column
		Dim dtpColumn As New Deklarit.WinHelper.DataGridDateTimePickerColumn()
		' Call dates show as day/month/year with a 12-hour time and an AM/PM marker.
		dtpColumn.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
		dtpColumn.Picker.Format = DateTimePickerFormat.Custom
		dtpColumn.HeaderText = "Call Date"
		dtpColumn.MappingName = "CallDate"
		CallTransactionStyle.GridColumnStyles.Add(dtpColumn)

		'CallNote Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Call Note"
		column.MappingName = "CallNote"
		column.Width = 600
		CallTransactionStyle.GridColumnStyles.Add(column)

		For Each name As String In New String() {"CallOrder", "CallCompleted"}
			column = New DataGridBoolColumn()
			column.HeaderText = name
			column.MappingName = name
			CallTransactionStyle.GridColumnStyles.Add(column)
		Next

		' The colours, font and read-only flag are copied from the grid, because a table style,
		' once added, replaces the grid's own look for this table.
		CallTransactionStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
		CallTransactionStyle.BackColor = dataGrid.BackColor
		CallTransactionStyle.ForeColor = dataGrid.ForeColor
		CallTransactionStyle.GridLineColor = dataGrid.GridLineColor
		CallTransactionStyle.HeaderBackColor = dataGrid.HeaderBackColor
		CallTransactionStyle.HeaderFont = dataGrid.HeaderFont
		CallTransactionStyle.HeaderForeColor = dataGrid.HeaderForeColor
		CallTransactionStyle.SelectionBackColor = dataGrid.SelectionBackColor
		CallTransactionStyle.SelectionForeColor = dataGrid.SelectionForeColor
		CallTransactionStyle.ReadOnly = dataGrid.ReadOnly
		Return CallTransactionStyle
	End Function

#End Region

	''' <summary>
	''' This holds the first row of the last page that added rows. Fill resets it to 0, and the
	''' scroll handler moves it forward by one page size each time a page loads.
	''' </summary>
	Protected m_StartRow As Integer = 0

End Class
