Imports System.ComponentModel

''' <summary>
''' Read-only grid of order items matching a search text, a product code and a checkout date
''' range. It shows the OrdersDetails table of its own data set through a DataView and loads
''' rows all at once or a page at a time as the vertical scroll bar nears its end.
''' </summary>
Public Class SearchOrderItemsDataGrid

    Inherits Deklarit.Components.DeklaritDataGrid

    ''' <summary>
    ''' Holds the rows the grid shows; Fill clears it before loading, ReFill does not.
    ''' </summary>
    Protected dsSearchOrderItemsDataSet1 As RALBETO.SearchOrderItemsDataSet
    ''' <summary>
    ''' Taken from RALBETO.DataAdapterFactory in the constructor and again at the start of every
    ''' Fill; ReFill keeps whichever adapter the last Fill took.
    ''' </summary>
    Protected daSearchOrderItemsDataAdapter1 As RALBETO.ISearchOrderItemsDataAdapter
    ''' <summary>
    ''' Set as the grid's DataSource; it wraps the OrdersDetails table of the data set created
    ''' in the constructor.
    ''' </summary>
    Protected dv1 As DataView
    ''' <summary>
    ''' The four filter values are passed unchanged, in this order, to the adapter's Fill and
    ''' FillPage.
    ''' </summary>
    Protected m_ParameterstrSearchData As String = ""
    Protected m_ParameterstrProductCode As String = ""
    ''' <summary>
    ''' Date.Now is read when the grid is constructed, so both ends of the range default to that
    ''' moment, time of day included, not to midnight.
    ''' </summary>
    Protected m_ParameterdteStartCheckoutDate As Date = Date.Now
    Protected m_ParameterdteEndCheckoutDate As Date = Date.Now

    ''' <summary>
    ''' When True, Fill loads only the first PageSize rows and scrolling loads more; when False,
    ''' Fill loads everything and ReFill does nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Rows requested per FillPage call, and also the step by which m_StartRow advances on
    ''' a scroll that loads rows.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Start row of the most recently loaded page: 0 after Fill, then 60, 120 and so on with
    ''' the default page size.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Sub New()

        MyBase.New()

        ' A provider is installed only when none is set, so one configured by the application
        ' beforehand is kept.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daSearchOrderItemsDataAdapter1 = RALBETO.DataAdapterFactory.GetSearchOrderItemsDataAdapter
        End If
        dsSearchOrderItemsDataSet1 = New RALBETO.SearchOrderItemsDataSet
        ' The view is pointed at the OrdersDetails table before DataSource is set, so later
        ' fills show through it.
        dv1 = New DataView
        dv1.Table = dsSearchOrderItemsDataSet1.OrdersDetails

        Me.DataSource = dv1

        SetGridProperties(daSearchOrderItemsDataAdapter1, dsSearchOrderItemsDataSet1)

        ' The grid's own vertical scroll bar drives the page-by-page loading through this
        ' handler.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    ''' <summary>
    ''' The setter swaps the field and rebinds dv1 to the new set's table, into which Fill and
    ''' ReFill write.
    ''' </summary>
    <Category("Deklarit Work With "), Browsable(False)> _
    Overridable Property DataSet() As RALBETO.SearchOrderItemsDataSet
        Get
            Return dsSearchOrderItemsDataSet1
        End Get
        Set(ByVal Value As RALBETO.SearchOrderItemsDataSet)
            dsSearchOrderItemsDataSet1 = Value
            dv1.Table = dsSearchOrderItemsDataSet1.OrdersDetails
        End Set
    End Property

    ''' <summary>
    ''' Read-only to callers, but Fill replaces the held adapter with a fresh one from the
    ''' factory whenever a provider is set.
    ''' </summary>
    <Browsable(False), Category("Deklarit Work With ")> _
    Overridable ReadOnly Property DataAdapter() As RALBETO.ISearchOrderItemsDataAdapter
        Get
            Return daSearchOrderItemsDataAdapter1
        End Get
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Overridable ReadOnly Property DataView() As DataView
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
    ''' Pages stay back to back only while this is unchanged between loads, because m_StartRow
    ''' advances by the current value.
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
    ''' The parameter properties only store values; nothing reloads until Fill is called. ReFill
    ''' reads the current values, so a change made after Fill applies to the pages fetched
    ''' later.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrSearchData() As String
        Get
            Return m_ParameterstrSearchData
        End Get
        Set(ByVal Value As String)
            m_ParameterstrSearchData = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductCode() As String
        Get
            Return m_ParameterstrProductCode
        End Get
        Set(ByVal Value As String)
            m_ParameterstrProductCode = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdteStartCheckoutDate() As Date
        Get
            Return m_ParameterdteStartCheckoutDate
        End Get
        Set(ByVal Value As Date)
            m_ParameterdteStartCheckoutDate = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdteEndCheckoutDate() As Date
        Get
            Return m_ParameterdteEndCheckoutDate
        End Get
        Set(ByVal Value As Date)
            m_ParameterdteEndCheckoutDate = Value
        End Set
    End Property


    ''' <summary>
    ''' Styles are built before the first load, and only at run time; in the designer no data is
    ''' fetched.
    ''' </summary>
    Protected Overrides Sub InitLayout()

        MyBase.InitLayout()

        If Not Me.DesignMode Then
            CreateGridTablesStyles()

            myLoadData()
        End If
    End Sub

    ''' <summary>
    ''' CreateTableStyles belongs to the base grid; when it is False, no style is generated
    ''' here.
    ''' </summary>
    Public Sub CreateGridTablesStyles()
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

    ''' <summary>
    ''' Loads at startup only when the base grid's FillAtStartup is set; otherwise the caller
    ''' must call Fill.
    ''' </summary>
    Overridable Sub myLoadData()
        If FillAtStartup Then
            Fill()
        End If
    End Sub

    ''' <summary>
    ''' Starts a new search: it takes a fresh adapter, clears the data set and resets paging,
    ''' then loads from row 0. Only Deklarit.Exception is caught and shown as a message; any
    ''' other exception reaches the caller.
    ''' </summary>
    Overridable Sub Fill()
        Try
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daSearchOrderItemsDataAdapter1 = RALBETO.DataAdapterFactory.GetSearchOrderItemsDataAdapter
            End If
            ' Clearing first means rows from an earlier search or from earlier scrolled pages
            ' do not remain.
            dsSearchOrderItemsDataSet1.Clear()
            m_StartRow = 0

            If (FillByPage) Then
                daSearchOrderItemsDataAdapter1.FillPage( _
                            dsSearchOrderItemsDataSet1, _
                            m_ParameterstrSearchData, _
                            m_ParameterstrProductCode, _
                            m_ParameterdteStartCheckoutDate, _
                            m_ParameterdteEndCheckoutDate, _
                            0, _
                            PageSize)
            Else
                daSearchOrderItemsDataAdapter1.Fill( _
                            dsSearchOrderItemsDataSet1, _
                            m_ParameterstrSearchData, _
                            m_ParameterstrProductCode, _
                            m_ParameterdteStartCheckoutDate, _
                            m_ParameterdteEndCheckoutDate)
            End If
        Catch exp As Deklarit.Exception
            ShowMessage(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Requests the page at startRow with the current filter values into the same data set
    ''' without clearing it or fetching a new adapter. When FillByPage is False it loads
    ''' nothing.
    ''' </summary>
    Overridable Sub ReFill(ByVal startRow As Integer)

        Try
            If FillByPage Then
                daSearchOrderItemsDataAdapter1.FillPage( _
                            dsSearchOrderItemsDataSet1, _
                            m_ParameterstrSearchData, _
                            m_ParameterstrProductCode, _
                            m_ParameterdteStartCheckoutDate, _
                            m_ParameterdteEndCheckoutDate, _
                            startRow, _
                            PageSize)
            End If
        Catch exp As Deklarit.Exception
            ShowMessage(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the next page only when the visible window reaches the end of the scroll range.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An exact type comparison, so a scroll bar of any type derived from VScrollBar is
        ' ignored.
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim objScroll As ScrollBar
            objScroll = CType(sender, ScrollBar)

            Dim intOldValue As Integer
            intOldValue = objScroll.Value

            ' Value plus LargeChange reaching Maximum means the last screenful is in view.
            ' With Maximum 60 and LargeChange 20, any value from 40 up triggers a load.
            If (objScroll.Value + objScroll.LargeChange) >= objScroll.Maximum Then
                ' With PageSize 60 the first trigger loads from row 60 and, once that page brought
                ' rows and m_StartRow advanced, the next from row 120.
                Dim loadedRows As Integer = dsSearchOrderItemsDataSet1.OrdersDetails.Rows.Count

                ReFill(m_StartRow + m_PageSize)
                If dsSearchOrderItemsDataSet1.OrdersDetails.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If

            ' Restores the scroll value read before the refill, so anything that moved it
            ' during loading does not shift the view.
            objScroll.Value = intOldValue
        End If
    End Sub

    ''' <summary>
    ''' Adds the generated style only when the grid has no table styles, so styles already
    ''' present are kept.
    ''' </summary>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleOrdersDetails(dataGrid1))
        End If
    End Sub

    ''' <summary>
    ''' The style applies only because its MappingName equals the bound table's name, and each
    ''' column style only when its MappingName matches a column of OrdersDetails.
    ''' </summary>
    Private Function GetTableStyleOrdersDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle

        Dim tableStyle As New DataGridTableStyle
        tableStyle.MappingName = "OrdersDetails"
        Dim column As DataGridColumnStyle = Nothing

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Order ID"
        column.MappingName = "OrderID"
        column.ReadOnly = True
        column.Width = 72
        tableStyle.GridColumnStyles.Add(column)

        ' Date columns use the Deklarit.WinHelper picker column. Its pattern shows the day
        ' without a leading zero, a two-digit month, a four-digit year, and 12-hour time with
        ' AM or PM.
        column = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).ShowCheckBox = True
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' A DateTimePicker uses CustomFormat only when Format is Custom, so both settings are
        ' needed for the pattern to show.
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.Format = DateTimePickerFormat.Custom
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).HeaderText = "Ordered Date"
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).MappingName = "OrderedDate"
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).ReadOnly = True
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).Width = 153

        ' The column is added only after all its settings are made through the casts above.
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Order No"
        column.MappingName = "OrderNo"
        column.ReadOnly = True
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)

        column = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).ShowCheckBox = True
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.Format = DateTimePickerFormat.Custom
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).HeaderText = "Order Checkout Date"
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).MappingName = "OrderCheckoutDate"
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).ReadOnly = True
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn).Width = 171
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Company Name"
        column.MappingName = "CompanyName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Employee First Name"
        column.MappingName = "EmployeeFirstName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Employee Last Name"
        column.MappingName = "EmployeeLastName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Order Note"
        column.MappingName = "OrderNote"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Order Instructions"
        column.MappingName = "OrderInstructions"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product PLU Code"
        column.MappingName = "ProductPLUCode"
        column.ReadOnly = True
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        ' "F2" shows two decimals, so a quantity of 3 appears as 3.00 and 1.25 as 1.25.
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Item Quantity"
        column.MappingName = "ItemQuantity"
        column.ReadOnly = True
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Description"
        column.MappingName = "ProductDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Order Item Type"
        column.MappingName = "OrderItemType"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Order Item Note"
        column.MappingName = "OrderItemNote"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        ' A table style draws with its own colors and settings rather than the grid's, so the
        ' grid's look is copied onto it to keep the rows matching the grid as it was
        ' configured.
        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        tableStyle.BackColor = dataGrid.BackColor
        tableStyle.ForeColor = dataGrid.ForeColor
        tableStyle.GridLineColor = dataGrid.GridLineColor
        tableStyle.HeaderBackColor = dataGrid.HeaderBackColor
        tableStyle.HeaderFont = dataGrid.HeaderFont
        tableStyle.HeaderForeColor = dataGrid.HeaderForeColor
        tableStyle.LinkColor = dataGrid.LinkColor
        tableStyle.SelectionBackColor = dataGrid.SelectionBackColor
        tableStyle.SelectionForeColor = dataGrid.SelectionForeColor
        tableStyle.AllowSorting = dataGrid.AllowSorting
        tableStyle.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tableStyle.GridLineStyle = dataGrid.GridLineStyle
        ' Copies the grid's ReadOnly setting; every column style above is read-only
        ' regardless.
        tableStyle.ReadOnly = dataGrid.ReadOnly
        tableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible
        Return tableStyle
    End Function

End Class
