Imports System.ComponentModel
Imports Deklarit.Components
Imports RALBETO

''' <summary>
''' A read-only DataGrid over the CompanyContact table of a CompanyContactViewDataSet. It loads rows
''' by passing four filter values to the adapter's Fill or FillPage, fetching one page at a time as
''' the user scrolls.
''' </summary>
Public Class CompanyContactViewDataGrid
	Inherits DeklaritDataGrid

    ' BEGIN CUSTOMISE by adding your code here
    ' END CUSTOMISE

#Region "DataSet and DataAdapter and DataView"

	''' <summary>
	''' Fill clears and loads this data set; ReFill adds pages to it without clearing.
	''' </summary>
	Protected dsCompanyContactViewDataSet1 As CompanyContactViewDataSet
	''' <summary>
	''' Refreshed from DataAdapterFactory on every Fill; ReFill uses whatever adapter the last Fill
	''' set.
	''' </summary>
	Protected daCompanyContactViewDataAdapter1 As ICompanyContactViewDataAdapter
	Protected dv1 As DataView
#End Region

    Public Sub New()

		' A SimpleDataAdapterFactory is installed only when no provider exists, so a provider
		' assigned earlier is kept.
		If DataAdapterFactory.Provider Is Nothing Then
			DataAdapterFactory.Provider = new SimpleDataAdapterFactory
		End If
		If Not DataAdapterFactory.Provider Is Nothing Then
			daCompanyContactViewDataAdapter1 = DataAdapterFactory.GetCompanyContactViewDataAdapter
		End If

		'----Initialize data set and set the Component DataSource to the data set 

		dsCompanyContactViewDataSet1 = New CompanyContactViewDataSet

		' The view wraps the CompanyContact table of the view data set, matching the style
		' MappingName "CompanyContact".
		dv1 = new DataView
		dv1.Table = dsCompanyContactViewDataSet1.CompanyContact
		DataSource = dv1


		' Both the adapter and the data set exist by this point and are handed to the base grid.
		SetGridProperties(daCompanyContactViewDataAdapter1, dsCompanyContactViewDataSet1)


		' Attached once per instance; this handler drives the loading of further pages.
		AddHandler VertScrollBar.ValueChanged ,AddressOf VertScrollBar_ValueChanged

	End Sub

#Region "Dataset properties"
	<Browsable(False), Category("Deklarit Work With ")> Public Overridable Property DataSet() As CompanyContactViewDataSet
		Get
			Return dsCompanyContactViewDataSet1
		End Get
		Set(ds As CompanyContactViewDataSet)
			' Fill and ReFill load into whatever data set this holds.
			dsCompanyContactViewDataSet1 = ds
			dv1.Table = dsCompanyContactViewDataSet1.CompanyContact
		End Set
	End Property

	<Category("Deklarit Work With "), Browsable(False)> Public Overridable ReadOnly Property DataAdapter() As ICompanyContactViewDataAdapter
		Get
			Return daCompanyContactViewDataAdapter1
		End Get
	End Property

	<Browsable(False), Category("Deklarit Work With ")> Public Overridable ReadOnly Property DataView() As DataView
		Get
			Return dv1
		End Get
	End Property

#End Region

#Region "Implementation of the ISMSPageOperations"
	''' <summary>
	''' When False, Fill loads every matching row in one call and ReFill does nothing.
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
	''' Rows per page. The initializer and DefaultValue agree on 60, so the designer treats 60 as
	''' unchanged.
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


#End Region

#Region "Datagrid Operations Dynamic Parameters"

#Region "ByParametersOperation Local Fields"

	''' <summary>
	''' Filter values passed unchanged to both Fill and FillPage, in the order company name, first
	''' name, last name, inactive flag. The defaults are empty strings and False.
	''' </summary>
	Protected m_ParameterstrCompanyName As String = ""
	Protected m_ParameterstrFirstName As String = ""
	Protected m_ParameterstrLastName As String = ""
	Protected m_ParameterblnInactive As Boolean = false

#End Region

#Region "ByParametersOperation Parameters"

	''' <summary>
	''' Setting a parameter does not reload, so call Fill afterwards. ReFill passes the current
	''' values, so without a Fill, later pages would be fetched with the new filter while the
	''' earlier rows stay.
	''' </summary>
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrCompanyName() As String
		Get
			Return m_ParameterstrCompanyName
		End Get
		Set
			m_ParameterstrCompanyName = Value
		End Set
	End Property
	
	
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrFirstName() As String
		Get
			Return m_ParameterstrFirstName
		End Get
		Set
			m_ParameterstrFirstName = Value
		End Set
	End Property
	
	
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrLastName() As String
		Get
			Return m_ParameterstrLastName
		End Get
		Set
			m_ParameterstrLastName = Value
		End Set
	End Property
	
	
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterblnInactive() As Boolean
		Get
			Return m_ParameterblnInactive
		End Get
		Set
			m_ParameterblnInactive = Value
		End Set
	End Property
	

#End Region

#End Region

	''' <summary>
	''' Styles are built before data so the first rows show with the read-only layout; neither step
	''' runs in the designer.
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
		' FillAtStartup comes from the base grid. When it is False, nothing loads until Fill is
		' called, which lets the parameters be set first.
		If FillAtStartup Then
			Fill()
		End If
	End Sub


	''' <Summary>
	''' Called to query database and fill Company Contact View table
	''' </Summary>
	Public Overridable Sub Fill()
		' Only Deklarit.Exception is caught and shown with ShowMessage; other exceptions leave
		' Fill.
		Try
			' Fill 
			If not DataAdapterFactory.Provider Is Nothing Then
				daCompanyContactViewDataAdapter1 = DataAdapterFactory.GetCompanyContactViewDataAdapter
			End If
			' Clearing and resetting m_StartRow restart paging at row 0 for the current parameter
			' values.
			dsCompanyContactViewDataSet1.Clear()
			m_StartRow = 0
			If FillByPage Then
				' First page: rows 0 to PageSize - 1 of the rows the adapter returns for the four
				' parameters.
				daCompanyContactViewDataAdapter1.FillPage(dsCompanyContactViewDataSet1, m_ParameterstrCompanyName, m_ParameterstrFirstName, m_ParameterstrLastName, m_ParameterblnInactive, 0, PageSize)
			Else
			  daCompanyContactViewDataAdapter1.Fill(dsCompanyContactViewDataSet1, m_ParameterstrCompanyName, m_ParameterstrFirstName, m_ParameterstrLastName, m_ParameterblnInactive)
			End If

			' BEGIN CUSTOMISE by adding your code here
			' END CUSTOMISE

		Catch ex As Deklarit.Exception
			ShowMessage(ex.Message)
		End Try

	End Sub

	''' <Summary>
	''' Called to query database and fill Company Contact View table
	''' </Summary>
	Public Overridable Sub ReFill(startRow As Integer)
		' No clear and no adapter refresh happen here, so the page at startRow goes into the same
		' data set as the earlier pages.
		Try
			If FillByPage Then
				daCompanyContactViewDataAdapter1.FillPage(dsCompanyContactViewDataSet1, m_ParameterstrCompanyName, m_ParameterstrFirstName, m_ParameterstrLastName, m_ParameterblnInactive, startRow, PageSize)
			End If
		Catch ex As Deklarit.Exception
			ShowMessage(ex.Message)
		End Try

	End Sub



	Private Sub VertScrollBar_ValueChanged(sender As Object,e As System.EventArgs)
		' Only an exact VScrollBar is handled; the horizontal bar is ignored.
		if sender.GetType().Equals(GetType(VScrollBar)) Then
		Dim ctrl As ScrollBar
		ctrl = CType(sender,ScrollBar)
			Dim myValue As Integer
			myValue = ctrl.Value
			' With Maximum 100 and LargeChange 20, a Value of 80 reaches 100 and requests a page;
			' 79 does not.
			if ctrl.value + ctrl.LargeChange >= ctrl.Maximum Then

				' Uses the field m_PageSize, not the overridable PageSize property. After Fill,
				' the first trigger loads from row 60 and, once those rows came, the next from 120;
				' the offset moves only when a page brought rows and never goes back.
				Dim loadedRows As Integer = dsCompanyContactViewDataSet1.CompanyContact.Rows.Count

				'Page Down detected 
				ReFill(m_StartRow + m_PageSize)
				If dsCompanyContactViewDataSet1.CompanyContact.Rows.Count > loadedRows Then
					m_StartRow = m_StartRow + m_PageSize
				End If

			End If

			' Restores the position read before ReFill; a changed value raises ValueChanged again
			' and re-enters this handler.
			ctrl.value = myValue
		End If

	End Sub


	''' <Summary>
	''' Create the datagrid style
	''' </Summary>
	Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
		' A style is added only when none exists, so a designer style survives and repeated calls
		' add nothing.
		If Me.TableStyles.Count = 0 Then
			Me.TableStyles.Clear()
			Me.TableStyles.Add(GetTableStyleCompanyContact(dataGrid1))
		End If
	End Sub

	''' <Summary>
	''' Define the CompanyContact Grid Table Style
	''' </Summary>
	Private Function GetTableStyleCompanyContact(ByVal dataGrid As DataGrid) As DataGridTableStyle
		Dim CompanyContactStyle As New DataGridTableStyle


		' Must equal the bound table's name for the style to apply, and each column MappingName
		' must match one of its columns.
		CompanyContactStyle.MappingName = "CompanyContact"
		Dim column As DataGridColumnStyle = Nothing

		'CompanyID Column
		column = New DataGridTextBoxColumn()
		column.Alignment = HorizontalAlignment.Right
		column.HeaderText = "Company ID"
		column.MappingName = "CompanyID"
		' Every column in this style is read-only, so the grid shows rows but its cells accept no
		' edits.
		column.ReadOnly = True
		column.Width = 90
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyName Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Name"
		column.MappingName = "CompanyName"
		column.ReadOnly = True
		column.Width = 450
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactID Column
		column = New DataGridTextBoxColumn()
		column.Alignment = HorizontalAlignment.Right
		column.HeaderText = "Company Contact ID"
		column.MappingName = "CompanyContactID"
		column.ReadOnly = True
		column.Width = 162
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactFirstName Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Contact First Name"
		column.MappingName = "CompanyContactFirstName"
		column.ReadOnly = True
		column.Width = 450
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactLastName Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Contact Last Name"
		column.MappingName = "CompanyContactLastName"
		column.ReadOnly = True
		column.Width = 450
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactNo Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Contact No"
		column.MappingName = "CompanyContactNo"
		column.ReadOnly = True
		column.Width = 162
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyFaxNo Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Fax No"
		column.MappingName = "CompanyFaxNo"
		column.ReadOnly = True
		column.Width = 135
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyEmail Column
		column = New DataGridTextBoxColumn()
		column.HeaderText = "Company Email"
		column.MappingName = "CompanyEmail"
		column.ReadOnly = True
		column.Width = 450
		CompanyContactStyle.GridColumnStyles.Add(column)


		'CompanyContactInactive Column
		column = New DataGridBoolColumn()
		column.HeaderText = "Company Contact Inactive"
		column.MappingName = "CompanyContactInactive"
		column.ReadOnly = True
		column.Width = 216
		CompanyContactStyle.GridColumnStyles.Add(column)


		' Colours and flags are copied from this grid at the time the style is built.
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
		' The style's ReadOnly follows the grid's, while each column is already read-only.
		CompanyContactStyle.ReadOnly = dataGrid.ReadOnly
		CompanyContactStyle.RowHeadersVisible = dataGrid.RowHeadersVisible
		Return CompanyContactStyle

	End Function

	''' <summary>
	''' Offset of the last page loaded. Fill sets it to 0, and the scroll handler advances it by
	''' a page after each ReFill that brings rows.
	''' </summary>
	Protected m_StartRow As Integer = 0


End Class 
