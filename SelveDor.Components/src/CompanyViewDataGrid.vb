Imports System.ComponentModel
Imports RALBETO

''' <summary>
''' Shows the Company table of its own CompanyViewDataSet in a read-only grid, filtered by four
''' provider parameters. Fill loads the first page, and further pages are fetched each time the
''' vertical scroll bar reaches the bottom.
''' </summary>
Public Class CompanyViewDataGrid
	Inherits Deklarit.Components.DeklaritDataGrid

#Region "    Static Declarations "


    ''' <summary>
    ''' Owned by the grid. Fill empties it before loading, and dv1 shows its Company table.
    ''' </summary>
    Protected dsCompanyViewDataSet1 As CompanyViewDataSet
    ''' <summary>
    ''' Taken from the factory in the constructor and again on every Fill while a provider is set;
    ''' ReFill uses whichever adapter was taken last.
    ''' </summary>
    Protected daCompanyViewDataAdapter1 As ICompanyViewDataAdapter
    Protected dv1 As DataView
	
	''' <summary>
	''' Both Fill and ReFill pass the four filter fields to the adapter in a fixed order: company
	''' name, truck run number, delivery priority, then inactive flag. They default to an empty
	''' string, 0, 0 and False.
	''' </summary>
	Protected m_ParameterstrCompanyName As String = ""
	Protected m_ParameterintTruckRunNo As Short = 0
	Protected m_ParameterintDeliveryPriority As Short = 0
	Protected m_ParameterblnInactive As Boolean = false
		
	''' <summary>
	''' This grid has no FillMethod, so paging chooses only between the adapter's FillPage and Fill,
	''' each with the four filter values.
	''' </summary>
	Protected m_FillByPage As Boolean = true
	Protected m_PageSize As Integer = 60
		
	''' <summary>
	''' Row offset of the last page loaded. Fill sets it to 0, and each time the scroll bar
	''' reaches the bottom and a page brings rows it grows by m_PageSize.
	''' </summary>
	Protected m_StartRow As Integer = 0		

#End Region

#Region "The various public properties used by the designer. "

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As CompanyViewDataSet
        Get
            Return dsCompanyViewDataSet1
        End Get
        Set(ByVal Value As CompanyViewDataSet)
            dsCompanyViewDataSet1 = Value
            If Value IsNot Nothing Then
                dv1.Table = dsCompanyViewDataSet1.Company
            End If
        End Set
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As ICompanyViewDataAdapter
        Get
            Return daCompanyViewDataAdapter1
        End Get
    End Property

	<Browsable(False),Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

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
	''' Rows per request, and the step by which m_StartRow grows; with the default 60, pages start
	''' at rows 0, 60, 120 and so on.
	''' </summary>
	<DefaultValue(60)> _
	Public Overridable Property PageSize() As Integer
	Get
		Return m_PageSize
	End Get
		Set(ByVal Value As Integer) 
			m_PageSize = Value
		End Set
	End Property
	

	''' <summary>
	''' Setting a parameter does not reload the grid. The value takes effect at the next Fill or
	''' ReFill, which read the field when they run.
	''' </summary>
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterstrCompanyName() As String
	Get
		Return m_ParameterstrCompanyName
	End Get
		Set(ByVal Value As String) 
			m_ParameterstrCompanyName = Value
		End Set
	End Property
	
	''' <summary>
	''' Declared as Short, so only values from -32768 to 32767 can be set; it goes to the adapter
	''' unchanged as the second filter argument.
	''' </summary>
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterintTruckRunNo() As Short
	Get
		Return m_ParameterintTruckRunNo
	End Get
		Set(ByVal Value As Short) 
			m_ParameterintTruckRunNo = Value
		End Set
	End Property
	
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterintDeliveryPriority() As Short
	Get
		Return m_ParameterintDeliveryPriority
	End Get
		Set(ByVal Value As Short) 
			m_ParameterintDeliveryPriority = Value
		End Set
	End Property
	
	''' <summary>
	''' Passed unchanged as the last filter argument before the paging offsets.
	''' </summary>
	<Category("DeKlarit Data Provider Parameters")> _
	Public Overridable Property ParameterblnInactive() As Boolean
	Get
		Return m_ParameterblnInactive
	End Get
		Set(ByVal Value As Boolean) 
			m_ParameterblnInactive = Value
		End Set
	End Property
	
#End Region


    Public Sub New()
        MyBase.New()

        'Initialize the DataAdapter .
        If DataAdapterFactory.Provider Is Nothing Then
            ' The provider is shared by all grids; SimpleDataAdapterFactory is created directly
            ' only when none is set, and grids built while it is set reuse it.
            DataAdapterFactory.Provider = New SimpleDataAdapterFactory
        End If
        If DataAdapterFactory.Provider IsNot Nothing Then
            daCompanyViewDataAdapter1 = DataAdapterFactory.GetCompanyViewDataAdapter()
        End If


        'Initialize the DataSet object.
        dsCompanyViewDataSet1 = New CompanyViewDataSet()


        'Initialize the dataview object.
        dv1 = New DataView()
        ' DataSource is set to the view over the Company table, so rows that Fill and ReFill put
        ' into the dataset appear in the grid.
        dv1.Table = dsCompanyViewDataSet1.Company
        DataSource = dv1

        'Setting the grid column ReadOnly Property based on the viewadapter properties
        SetGridProperties(CType(daCompanyViewDataAdapter1, IDataAdapter), CType(dsCompanyViewDataSet1, DataSet))

		'For paging
		AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

	''' <summary>
	''' Column styles and the first load run only outside the designer; a grid opened in design mode
	''' stays empty.
	''' </summary>
	Protected Overrides Sub InitLayout()
		MyBase.InitLayout()
		If Not DesignMode Then
			CreateGridTablesStyles()
			myLoadData()	
		End If
	End Sub

    Public Sub CreateGridTablesStyles()
        If Me.CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Public Overridable Sub myLoadData()
        'FillByPage requires row index retrived from datagrid's vertscrollbar; hence it will not work while
        'the datagrid is loaded in design mode. 
        If FillAtStartup Then
            Fill()
        End If
    End Sub

	Public Overridable Sub Fill() 
		' Only Deklarit.Exception is caught and shown with ShowMessage; any other exception goes
		' back to the caller of Fill.
		Dim facet as Deklarit.Exception
		Try
			' Taking the adapter again on every Fill means a provider set after construction is
			' used from the next Fill on, and ReFill then uses that adapter too.
			If DataAdapterFactory.Provider IsNot Nothing Then
				daCompanyViewDataAdapter1 = DataAdapterFactory.GetCompanyViewDataAdapter()
			End If
        ' Full reload: the dataset is emptied and m_StartRow goes back to 0 before the first page
        ' is fetched with the current filter values, rows 0 to 59 with the default PageSize.
        dsCompanyViewDataSet1.Clear()
		m_StartRow = 0
			if FillByPage then
				daCompanyViewDataAdapter1.FillPage(dsCompanyViewDataSet1, m_ParameterstrCompanyName, m_ParameterintTruckRunNo, m_ParameterintDeliveryPriority, m_ParameterblnInactive, 0, PageSize)
			Else
				' With paging off, every matching row is loaded in one call and scrolling fetches
				' nothing more.
				daCompanyViewDataAdapter1.Fill(dsCompanyViewDataSet1, m_ParameterstrCompanyName, m_ParameterintTruckRunNo, m_ParameterintDeliveryPriority, m_ParameterblnInactive)
			End If
		Catch facet
			ShowMessage(facet.Message)
		End Try		
    End Sub


	Public Overridable Sub ReFill(startRow as Integer)
		Try
			if FillByPage then 
				' ReFill does not clear the dataset and reads the filter fields as they are now.
				' Call Fill after changing a parameter; otherwise later pages use the new filter
				' while the rows already loaded are kept.
				daCompanyViewDataAdapter1.FillPage(dsCompanyViewDataSet1, m_ParameterstrCompanyName, m_ParameterintTruckRunNo, m_ParameterintDeliveryPriority, m_ParameterblnInactive, startRow, PageSize)
			End If
		Catch facet As Deklarit.Exception
			ShowMessage(facet.Message)
		End Try		
	End Sub

	Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' Handles only a sender whose runtime type is exactly VScrollBar; any other sender,
		' including a subclass, is ignored.
		If sender.GetType().Equals(GetType(VScrollBar)) Then
			Dim vscrollbar As ScrollBar = CType(sender,ScrollBar)
			Dim value As Integer = vscrollbar.Value
			' Worked example with Maximum 100, LargeChange 20 and PageSize 60: Value 80 triggers
			' because 80 + 20 >= 100, so ReFill(60) asks for the next 60 rows, and m_StartRow goes
			' from 0 to 60 only if rows came.
			If vscrollbar.Value + vscrollbar.LargeChange >= vscrollbar.Maximum Then
				Dim loadedRows As Integer = dsCompanyViewDataSet1.Company.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				If dsCompanyViewDataSet1.Company.Rows.Count > loadedRows Then
					m_StartRow += m_PageSize
				End If
			End If
			' Sets the scroll position back to the value read before ReFill ran.
			vscrollbar.Value = value
		End If
	End Sub

	Private Sub SetDataGridStyle(dataGrid1 As DataGrid)
		' Styles are built only when the grid has none yet, so styles set up in the designer or by
		' an earlier call are kept.
		If TableStyles.Count = 0 Then

			TableStyles.Clear() 

			TableStyles.Add(Me.GetTableStyleCompany(dataGrid1))
		End If
	End Sub

	 Private Function GetTableStyleCompany(dataGrid As DataGrid) As DataGridTableStyle

        Dim tableStyleCompany As New DataGridTableStyle()
        ' Must equal the name of the Company DataTable, or the DataGrid will not apply this style
        ' or its columns.
        tableStyleCompany.MappingName = "Company"

        'Create new DataGridTextBoxColumns.
        Dim textCompanyID As DataGridColumnStyle = Nothing
        textCompanyID = New DataGridTextBoxColumn()
		' Right alignment is used for the ID, pricing level, truck run, delivery priority and
		' terminal number columns; the other columns keep the default alignment.
		textCompanyID.Alignment = HorizontalAlignment.Right
		textCompanyID.HeaderText = "Company ID"
		' Each MappingName must match a column name in the Company table for that column's values
		' to be shown.
		textCompanyID.MappingName = "CompanyID"
		' Every column is read-only, so the grid only displays companies;
		' tableStyleCompany.ReadOnly below also copies the grid's own ReadOnly setting.
		textCompanyID.ReadOnly = true
		' Widths are fixed pixel values: 90 here, 450 for the long text columns, and between 135
		' and 225 for the code, postcode, number and flag columns.
		textCompanyID.Width = 90
		tableStyleCompany.GridColumnStyles.Add(textCompanyID)

        Dim textCompanyCode As DataGridColumnStyle = Nothing
        textCompanyCode = New DataGridTextBoxColumn()
		textCompanyCode.HeaderText = "Company Code"
		textCompanyCode.MappingName = "CompanyCode"
		textCompanyCode.ReadOnly = true
		textCompanyCode.Width = 180
		tableStyleCompany.GridColumnStyles.Add(textCompanyCode)

        Dim textCompanyName As DataGridColumnStyle = Nothing
        textCompanyName = New DataGridTextBoxColumn()
		textCompanyName.HeaderText = "Company Name"
		textCompanyName.MappingName = "CompanyName"
		textCompanyName.ReadOnly = true
		textCompanyName.Width = 450
		tableStyleCompany.GridColumnStyles.Add(textCompanyName)

        Dim textCompanyTel As DataGridColumnStyle = Nothing
        textCompanyTel = New DataGridTextBoxColumn()
		textCompanyTel.HeaderText = "Company Phone"
		textCompanyTel.MappingName = "CompanyTel"
		textCompanyTel.ReadOnly = true
		textCompanyTel.Width = 450
		tableStyleCompany.GridColumnStyles.Add(textCompanyTel)

        Dim textCompanyTypeDesc As DataGridColumnStyle = Nothing
        textCompanyTypeDesc = New DataGridTextBoxColumn()
		textCompanyTypeDesc.HeaderText = "Company Type"
		textCompanyTypeDesc.MappingName = "CompanyTypeDesc"
		textCompanyTypeDesc.ReadOnly = true
		textCompanyTypeDesc.Width = 450
		tableStyleCompany.GridColumnStyles.Add(textCompanyTypeDesc)

        Dim textCompanyAddress As DataGridColumnStyle = Nothing
        textCompanyAddress = New DataGridTextBoxColumn()
		textCompanyAddress.HeaderText = "Company Address"
		textCompanyAddress.MappingName = "CompanyAddress"
		textCompanyAddress.ReadOnly = true
		textCompanyAddress.Width = 450
		tableStyleCompany.GridColumnStyles.Add(textCompanyAddress)

        Dim textSuburbName As DataGridColumnStyle = Nothing
        textSuburbName = New DataGridTextBoxColumn()
		textSuburbName.HeaderText = "Suburb Name"
		textSuburbName.MappingName = "SuburbName"
		textSuburbName.ReadOnly = true
		textSuburbName.Width = 450
		tableStyleCompany.GridColumnStyles.Add(textSuburbName)

        Dim textStateName As DataGridColumnStyle = Nothing
        textStateName = New DataGridTextBoxColumn()
		textStateName.HeaderText = "State Name"
		textStateName.MappingName = "StateName"
		textStateName.ReadOnly = true
		textStateName.Width = 450
		tableStyleCompany.GridColumnStyles.Add(textStateName)

        Dim textSuburbPostcode As DataGridColumnStyle = Nothing
        textSuburbPostcode = New DataGridTextBoxColumn()
		textSuburbPostcode.HeaderText = "Suburb Postcode"
		textSuburbPostcode.MappingName = "SuburbPostcode"
		textSuburbPostcode.ReadOnly = true
		textSuburbPostcode.Width = 135
		tableStyleCompany.GridColumnStyles.Add(textSuburbPostcode)

        Dim textCompanyWebsite As DataGridColumnStyle = Nothing
        textCompanyWebsite = New DataGridTextBoxColumn()
		textCompanyWebsite.HeaderText = "Company Website"
		textCompanyWebsite.MappingName = "CompanyWebsite"
		textCompanyWebsite.ReadOnly = true
		textCompanyWebsite.Width = 450
		tableStyleCompany.GridColumnStyles.Add(textCompanyWebsite)

        Dim textCompanyPricingLevel As DataGridColumnStyle = Nothing
        textCompanyPricingLevel = New DataGridTextBoxColumn()
		textCompanyPricingLevel.Alignment = HorizontalAlignment.Right
		textCompanyPricingLevel.HeaderText = "Company Pricing Level"
		textCompanyPricingLevel.MappingName = "CompanyPricingLevel"
		textCompanyPricingLevel.ReadOnly = true
		textCompanyPricingLevel.Width = 189
		tableStyleCompany.GridColumnStyles.Add(textCompanyPricingLevel)

        Dim textCompanyTruckRunNo As DataGridColumnStyle = Nothing
        textCompanyTruckRunNo = New DataGridTextBoxColumn()
		textCompanyTruckRunNo.Alignment = HorizontalAlignment.Right
		textCompanyTruckRunNo.HeaderText = "Company Truck Run No"
		textCompanyTruckRunNo.MappingName = "CompanyTruckRunNo"
		textCompanyTruckRunNo.ReadOnly = true
		textCompanyTruckRunNo.Width = 180
		tableStyleCompany.GridColumnStyles.Add(textCompanyTruckRunNo)

        Dim textCompanyDeliveryPriority As DataGridColumnStyle = Nothing
        textCompanyDeliveryPriority = New DataGridTextBoxColumn()
		textCompanyDeliveryPriority.Alignment = HorizontalAlignment.Right
		textCompanyDeliveryPriority.HeaderText = "Company Delivery Priority"
		textCompanyDeliveryPriority.MappingName = "CompanyDeliveryPriority"
		textCompanyDeliveryPriority.ReadOnly = true
		textCompanyDeliveryPriority.Width = 225
		tableStyleCompany.GridColumnStyles.Add(textCompanyDeliveryPriority)

        Dim textCompanyTerminalNo As DataGridColumnStyle = Nothing
        textCompanyTerminalNo = New DataGridTextBoxColumn()
		textCompanyTerminalNo.Alignment = HorizontalAlignment.Right
		textCompanyTerminalNo.HeaderText = "Company Terminal No"
		textCompanyTerminalNo.MappingName = "CompanyTerminalNo"
		textCompanyTerminalNo.ReadOnly = true
		textCompanyTerminalNo.Width = 171
		tableStyleCompany.GridColumnStyles.Add(textCompanyTerminalNo)

        Dim boolCompanyInactive As DataGridColumnStyle = Nothing
		' A DataGridBoolColumn shows CompanyInactive as a check box instead of text.
		boolCompanyInactive = New DataGridBoolColumn()
		boolCompanyInactive.HeaderText = "Company Inactive"
		boolCompanyInactive.MappingName = "CompanyInactive"
		boolCompanyInactive.ReadOnly = true
		boolCompanyInactive.Width = 144
		tableStyleCompany.GridColumnStyles.Add(boolCompanyInactive)


		'Setting the properties of the datagridtablestyle based on the datagrid properties
		tableStyleCompany.AlternatingBackColor = dataGrid.AlternatingBackColor
		' Once this style applies, the grid draws with the style's colors and settings, so they
		' are copied from the grid so that its own appearance settings still apply.
		tableStyleCompany.BackColor = dataGrid.BackColor
		tableStyleCompany.ForeColor = dataGrid.ForeColor
		tableStyleCompany.GridLineColor = dataGrid.GridLineColor
		tableStyleCompany.HeaderBackColor = dataGrid.HeaderBackColor
		tableStyleCompany.HeaderFont = dataGrid.HeaderFont
		tableStyleCompany.HeaderForeColor = dataGrid.HeaderForeColor
		tableStyleCompany.LinkColor = dataGrid.LinkColor
		tableStyleCompany.SelectionBackColor = dataGrid.SelectionBackColor
		tableStyleCompany.SelectionForeColor = dataGrid.SelectionForeColor
		tableStyleCompany.AllowSorting = dataGrid.AllowSorting
		tableStyleCompany.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		tableStyleCompany.GridLineStyle = dataGrid.GridLineStyle
		tableStyleCompany.ReadOnly = dataGrid.ReadOnly
		tableStyleCompany.RowHeadersVisible = dataGrid.RowHeadersVisible
		Return tableStyleCompany

	End Function

End Class
