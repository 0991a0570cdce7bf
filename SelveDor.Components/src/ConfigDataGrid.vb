Imports System.ComponentModel
Imports RALBETO

''' <summary>
''' Binds a DataGrid to the Config table of its own ConfigDataSet through a DataView. It loads rows
''' with the adapter from the shared DataAdapterFactory and fetches further pages each time the
''' vertical scroll bar reaches the bottom.
''' </summary>
Public Class ConfigDataGrid
	Inherits Deklarit.Components.DeklaritDataGrid

#Region "    Static Declarations "


    ''' <summary>
    ''' Owned by the grid. Fill clears and refills it, and dv1 shows its Config table.
    ''' </summary>
    Protected dsConfigDataSet1 As ConfigDataSet
    ''' <summary>
    ''' Taken again from the factory on every Fill when a provider is set, so ReFill uses the
    ''' adapter from the most recent Fill.
    ''' </summary>
    Protected daConfigDataAdapter1 As IConfigDataAdapter
    Protected dv1 As DataView
	
	''' <summary>
	''' "Fill" selects the adapter's own Fill and FillPage methods; any other value names an adapter
	''' method that is looked up by reflection.
	''' </summary>
	Protected m_FillMethod As String = "Fill"
	Protected m_FillByPage As Boolean = true
	''' <summary>
	''' Rows asked for per request, and also the step added to m_StartRow each time the scroll bar
	''' reaches the bottom and the page brings rows.
	''' </summary>
	Protected m_PageSize As Integer = 60
		
	''' <summary>
	''' Row offset of the last page loaded; Fill resets it to 0 and VertScrollBar_ValueChanged
	''' advances it when a page brings rows.
	''' </summary>
	Protected m_StartRow As Integer = 0		

#End Region

#Region "The various public properties used by the designer. "

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As ConfigDataSet
        Get
            Return dsConfigDataSet1
        End Get
        Set(ByVal Value As ConfigDataSet)
            dsConfigDataSet1 = Value
            If Value IsNot Nothing Then
                dv1.Table = Value.Config
            End If
        End Set
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As IConfigDataAdapter
        Get
            Return daConfigDataAdapter1
        End Get
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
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
	''' With paging on, a value such as "FillByKey" becomes "FillPageByKey": the first six
	''' characters are dropped and "FillPageBy" is put in front, so the paged method must exist
	''' under that name.
	''' </summary>
	<TypeConverter(GetType(FillMethodsConverter)), Category("Deklarit Work With "), DefaultValue("Fill")> _
	Public Overridable Property FillMethod() As String
	Get
		Return m_FillMethod
	End Get
		Set(ByVal Value As String) 
			m_FillMethod = Value
		End Set
	End Property
	
#End Region


    Public Sub New()
        MyBase.New()

        'Initialize the DataAdapter .
        If DataAdapterFactory.Provider Is Nothing Then
            Dim factoryHandle As System.Runtime.Remoting.ObjectHandle
            factoryHandle = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory")

            DataAdapterFactory.Provider = CType(factoryHandle.Unwrap(), IDataAdapterFactory)
        End If


        daConfigDataAdapter1 = DataAdapterFactory.GetConfigDataAdapter()


        'Initialize the DataSet object.
        dsConfigDataSet1 = New ConfigDataSet()


        'Initialize the dataview object.
        dv1 = New DataView()
        dv1.Table = dsConfigDataSet1.Config
        ' The grid is bound to the view over the Config table, so rows that Fill and ReFill put
        ' into the dataset show up through it.
        DataSource = dv1

        'Setting the grid column ReadOnly Property based on the viewadapter properties
        SetGridProperties(CType(daConfigDataAdapter1, IDataAdapter), CType(dsConfigDataSet1, DataSet))

		'For paging
		AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

	''' <summary>
	''' Outside the designer, the column styles are built before the first load; in design mode both
	''' steps are skipped, as the comment in myLoadData explains.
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
		' Only Deklarit.Exception is caught and shown with ShowMessage; any other exception leaves
		' Fill and reaches the caller.
		Dim facet as Deklarit.Exception
		Try
			If DataAdapterFactory.Provider IsNot Nothing Then
				daConfigDataAdapter1 = DataAdapterFactory.GetConfigDataAdapter()
			End If
        ' Clearing first and resetting m_StartRow makes Fill a full reload from row 0, unlike
        ' ReFill, which does not clear.
        dsConfigDataSet1.Clear()
		m_StartRow = 0
			dim mi as System.Reflection.MethodInfo
			if FillByPage then
				if FillMethod = "Fill" Then
					daConfigDataAdapter1.FillPage(dsConfigDataSet1,0, PageSize)
				Else
				' Example: FillMethod "FillByKey" gives "FillPageByKey". Any FillMethod other than
				' "Fill" that is shorter than six characters makes Substring throw here.
				mi = daConfigDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))				
				InvokeFillByMethod(FillMethod,CType(daConfigDataAdapter1, IDataAdapter),CType(dsConfigDataSet1, DataSet),mi,0,PageSize)
				End If
			Else
				if FillMethod = "Fill" Then
					daConfigDataAdapter1.Fill(dsConfigDataSet1)
				Else
				' Without paging, the method is looked up under FillMethod's own name; mi is
				' Nothing when the adapter has no public method by that name, and it is passed on
				' as is.
				mi = daConfigDataAdapter1.GetType().GetMethod(FillMethod)
				InvokeFillByMethod(FillMethod,CType(daConfigDataAdapter1, IDataAdapter),CType(dsConfigDataSet1, DataSet),mi)
				End If
			End If
		Catch facet
			ShowMessage(facet.Message)
		End Try		
    End Sub


	Public Overridable Sub ReFill(startRow as Integer)
		Try
			' With FillByPage off, ReFill does nothing, so scrolling to the bottom loads nothing
			' and leaves m_StartRow as it is.
			if FillByPage then 
				if FillMethod = "Fill" Then
					daConfigDataAdapter1.FillPage(dsConfigDataSet1,startRow, PageSize)
				Else
					dim mi as System.Reflection.MethodInfo
					mi = daConfigDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))				
					InvokeFillByMethod(FillMethod,CType(daConfigDataAdapter1, IDataAdapter),CType(dsConfigDataSet1, DataSet),mi,startRow, PageSize)				
				End If
			End If
		Catch facet As Deklarit.Exception
			ShowMessage(facet.Message)
		End Try		
	End Sub

	Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' The test compares exact types, so only a sender whose runtime type is VScrollBar is
		' handled, not a subclass.
		If sender.GetType().Equals(GetType(VScrollBar)) Then
			Dim vscrollbar As ScrollBar = CType(sender,ScrollBar)
			Dim value As Integer = vscrollbar.Value
			' Worked example with PageSize 60: after Fill has loaded from row 0, the first time
			' Value + LargeChange reaches Maximum, ReFill(60) runs and m_StartRow becomes 60 if
			' that page brought rows; the next time it becomes 120 in the same way.
			If vscrollbar.Value + vscrollbar.LargeChange >= vscrollbar.Maximum Then
				Dim loadedRows As Integer = dsConfigDataSet1.Config.Rows.Count
				ReFill(m_StartRow + m_PageSize)
				If dsConfigDataSet1.Config.Rows.Count > loadedRows Then
					m_StartRow += m_PageSize
				End If
			End If
			vscrollbar.Value = value
		End If
	End Sub

	Private Sub SetDataGridStyle(dataGrid1 As DataGrid)
		' Styles are built only when the grid has none, so styles added in the designer or by an
		' earlier call are kept.
		If TableStyles.Count = 0 Then

			TableStyles.Clear() 

			TableStyles.Add(Me.GetTableStyleConfig(dataGrid1))
		End If
	End Sub

	 Private Function GetTableStyleConfig(dataGrid As DataGrid) As DataGridTableStyle

        Dim tableStyleConfig As New DataGridTableStyle()
        ' Must equal the name of the Config DataTable, or the DataGrid will not apply this style
        ' to it.
        tableStyleConfig.MappingName = "Config"

        'Create new DataGridTextBoxColumns.
        Dim textConfigKey As DataGridColumnStyle = Nothing
        textConfigKey = New DataGridTextBoxColumn()
		textConfigKey.HeaderText = "Key"
		textConfigKey.MappingName = "fldConfigKey"
		' Both columns can be edited, but tableStyleConfig.ReadOnly below copies the grid's own
		' ReadOnly setting.
		textConfigKey.ReadOnly = false
		textConfigKey.Width = 450
		tableStyleConfig.GridColumnStyles.Add(textConfigKey)

        Dim textConfigValue As DataGridColumnStyle = Nothing
        textConfigValue = New DataGridTextBoxColumn()
		textConfigValue.HeaderText = "Value"
		textConfigValue.MappingName = "fldConfigValue"
		textConfigValue.ReadOnly = false
		textConfigValue.Width = 450
		tableStyleConfig.GridColumnStyles.Add(textConfigValue)


		'Setting the properties of the datagridtablestyle based on the datagrid properties
		tableStyleConfig.AlternatingBackColor = dataGrid.AlternatingBackColor
		' Once a table style applies, the grid draws with the style's colors and settings, so
		' these are copied from the grid so its own settings stay in effect.
		tableStyleConfig.BackColor = dataGrid.BackColor
		tableStyleConfig.ForeColor = dataGrid.ForeColor
		tableStyleConfig.GridLineColor = dataGrid.GridLineColor
		tableStyleConfig.HeaderBackColor = dataGrid.HeaderBackColor
		tableStyleConfig.HeaderFont = dataGrid.HeaderFont
		tableStyleConfig.HeaderForeColor = dataGrid.HeaderForeColor
		tableStyleConfig.LinkColor = dataGrid.LinkColor
		tableStyleConfig.SelectionBackColor = dataGrid.SelectionBackColor
		tableStyleConfig.SelectionForeColor = dataGrid.SelectionForeColor
		tableStyleConfig.AllowSorting = dataGrid.AllowSorting
		tableStyleConfig.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
		tableStyleConfig.GridLineStyle = dataGrid.GridLineStyle
		tableStyleConfig.ReadOnly = dataGrid.ReadOnly
		tableStyleConfig.RowHeadersVisible = dataGrid.RowHeadersVisible
		Return tableStyleConfig

	End Function

End Class
