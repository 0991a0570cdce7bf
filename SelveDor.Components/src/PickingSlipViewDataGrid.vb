Option Strict Off
Option Explicit On

Imports SMSBusinessFramework
Imports System.Windows.Forms
Imports Deklarit.Components
Imports Deklarit.WinHelper

''' <summary>
''' Read-only grid of picking-slip order lines that builds its own column layout and loads rows
''' either all at once or one page at a time as the vertical scroll bar reaches the bottom. The
''' four Parameter fields are the filter for every load, and m_StartRow tracks how far paging
''' has gone.
''' </summary>
Public Class PickingSlipViewDataGrid
    Inherits DeklaritDataGrid

#Region " Providers Variables "

    ''' <summary>
    ''' Dataset that every Fill and ReFill writes into; the grid shows only its OrdersDetails
    ''' table, through dv1.
    ''' </summary>
    Protected dsPickingSlipViewDataSet1 As RALBETO.PickingSlipViewDataSet
    ''' <summary>
    ''' Adapter taken from RALBETO.DataAdapterFactory; Fill fetches it again on every call, so a
    ''' provider change takes effect on the next full load.
    ''' </summary>
    Protected daPickingSlipViewDataAdapter1 As RALBETO.IPickingSlipViewDataAdapter
    ''' <summary>
    ''' View over OrdersDetails that is bound as the grid's DataSource, so the grid reads rows
    ''' through the view rather than from the dataset directly.
    ''' </summary>
    Protected dv1 As DataView
    ''' <summary>
    ''' Filter values passed, in this order, as the arguments after the dataset to both adapter
    ''' Fill and FillPage: company, ordered date, update state, order.
    ''' </summary>
    Protected m_ParameterintCompanyID As Integer = 0
    ''' <summary>
    ''' The initializer runs when the control is constructed, so the default filter date is that
    ''' moment, time of day included, until ParameterdtOrderedDate is set.
    ''' </summary>
    Protected m_ParameterdtOrderedDate As Date = Date.Now
    Protected m_ParameterblnUpdateState As Boolean = False
    Protected m_ParameterintOrderID As Integer = 0

#End Region

    ''' <summary>
    ''' Sets up the data objects and binding; no rows are loaded here, because loading waits for
    ''' InitLayout.
    ''' </summary>
    Public Sub New()
        'Initialize DataAdapterFactory
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            'Data adapters
            Me.daPickingSlipViewDataAdapter1 = RALBETO.DataAdapterFactory.GetPickingSlipViewDataAdapter
        End If
        'initialize dataset and data view
        dsPickingSlipViewDataSet1 = New RALBETO.PickingSlipViewDataSet
        ' The view needs its Table before it is bound, so the grid binds to OrdersDetails from
        ' the start.
        dv1 = New DataView()
        dv1.Table = Me.dsPickingSlipViewDataSet1.OrdersDetails
        ' Binding the view means the table style built later must map to the name of the table
        ' it exposes, OrdersDetails.
        Me.DataSource = dv1
        'SetGridProperties method makes default borderstyle, multiselect and select boxes visible
        MyBase.SetGridProperties(Me.daPickingSlipViewDataAdapter1, Me.dsPickingSlipViewDataSet1)
        ' This subscription is what drives page-by-page loading; without it, only the first
        ' page would ever be requested.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Hidden from the property browser; the setter swaps the field and points the bound view at
    ''' the new OrdersDetails table, and later loads fill whatever dataset it holds.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.PickingSlipViewDataSet
        Get
            Return Me.dsPickingSlipViewDataSet1
        End Get
        Set(ByVal Value As RALBETO.PickingSlipViewDataSet)
            Me.dsPickingSlipViewDataSet1 = Value
            dv1.Table = Me.dsPickingSlipViewDataSet1.OrdersDetails
        End Set
    End Property

    ''' <summary>
    ''' Read-only access to the adapter currently used for loading; its value changes whenever
    ''' Fill fetches a new one from the factory.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IPickingSlipViewDataAdapter
        Get
            Return Me.daPickingSlipViewDataAdapter1
        End Get
    End Property

    ''' <summary>
    ''' Exposes the bound view, so callers can sort or filter the rows already loaded without
    ''' reloading.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return Me.dv1
        End Get
    End Property

#Region " Deklarit Parameter Properties "

    ''' <summary>
    ''' The DefaultValue must stay equal to the m_FillByPage initializer, because the designer
    ''' uses it to decide whether to write the property into form code.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.m_FillByPage
        End Get
        Set(ByVal value As Boolean)
            Me.m_FillByPage = value
        End Set
    End Property

    ''' <summary>
    ''' Number of rows requested per FillPage call and the row step between pages; the
    ''' DefaultValue of 60 must match the m_PageSize initializer.
    ''' </summary>
    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.m_PageSize
        End Get
        Set(ByVal value As Integer)
            Me.m_PageSize = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other three parameters, setting this only stores the value; the grid shows new
    ''' rows only after Fill is called again.
    ''' </summary>
    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterintCompanyID() As Integer
        Get
            Return Me.m_ParameterintCompanyID
        End Get
        Set(ByVal Value As Integer)
            Me.m_ParameterintCompanyID = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtOrderedDate() As Date
        Get
            Return Me.m_ParameterdtOrderedDate
        End Get
        Set(ByVal Value As Date)
            Me.m_ParameterdtOrderedDate = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnUpdateState() As Boolean
        Get
            Return Me.m_ParameterblnUpdateState
        End Get
        Set(ByVal Value As Boolean)
            Me.m_ParameterblnUpdateState = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterintOrderID() As Integer
        Get
            Return Me.m_ParameterintOrderID
        End Get
        Set(ByVal Value As Integer)
            Me.m_ParameterintOrderID = Value
        End Set
    End Property

#End Region

#End Region

#Region " Grid & Delkarit "

    ''' <summary>
    ''' DeKlaritDataGrid calls this method when its layout is initialized.
    ''' </summary>
    ''' <remarks> call of fill() method</remarks>
    Protected Overrides Sub InitLayout()
        ' The base layout runs first, then styles and data are set up only at run time, so the
        ' designer never builds columns or queries the database.
        MyBase.InitLayout()
        If (Not Me.DesignMode) Then
            ' Styles are created before loading, so the first rows already appear with the
            ' custom columns.
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub

    ''' <summary> Create the grid table styles</summary>
    Public Sub CreateGridTablesStyles()
        ' Columns are built only when the base CreateTableStyles flag is on; otherwise the
        ' grid keeps whatever styles it already has.
        If MyBase.CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

    ''' <summary>
    ''' fill the dataset with all data
    ''' </summary>
    Public Overridable Sub myLoadData()
        ' Loading at start-up depends on the base FillAtStartup flag; when it is off, the host
        ' form must call Fill itself.
        If MyBase.FillAtStartup Then Call Fill()
    End Sub

    ''' <summary> Fill DataGrid Without Filter</summary>
    ''' <remarks> 
    ''' Fill Methods Example: <code>Me.daPickingSlipViewDataAdapter1.Fill(Me.dsPickingSlipViewDataSet1)</code> 
    ''' </remarks>
    Public Overridable Sub Fill()
        ' Full reload: clears all rows, resets paging and loads either the first page or
        ' everything, depending on FillByPage.
        Try
            'Initialize DataAdapterFactory
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                'Data adapters
                Me.daPickingSlipViewDataAdapter1 = RALBETO.DataAdapterFactory.GetPickingSlipViewDataAdapter
            End If
            ' Clearing first means a reload replaces the rows instead of adding to them.
            Me.dsPickingSlipViewDataSet1.Clear()
            ' Paging restarts from row 0, so the next scroll to the bottom asks for rows
            ' PageSize onward, for example row 60 with the default size.
            m_StartRow = 0
            If FillByPage Then
                ' The first page starts at row 0 and holds up to PageSize rows, so with the
                ' default of 60 that is rows 0 to 59.
                Me.daPickingSlipViewDataAdapter1.FillPage(Me.dsPickingSlipViewDataSet1, Me.m_ParameterintCompanyID, Me.m_ParameterdtOrderedDate, Me.m_ParameterblnUpdateState, Me.m_ParameterintOrderID, 0, PageSize)
            Else
                ' Without paging, every matching row is loaded in one call, and scrolling
                ' loads nothing more.
                Me.daPickingSlipViewDataAdapter1.Fill(Me.dsPickingSlipViewDataSet1, Me.m_ParameterintCompanyID, Me.m_ParameterdtOrderedDate, Me.m_ParameterblnUpdateState, Me.m_ParameterintOrderID)
            End If
        Catch ex As Deklarit.Exception
            ' Only Deklarit.Exception is caught and shown as a message; any other exception
            ' passes to the caller.
            ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary> Fill DataGrid Controlled by Page</summary>
    ''' <remarks> 
    ''' Fill Methods Example: <code>Me.daPickingSlipViewDataAdapter1.Fill(Me.dsPickingSlipViewDataSet1)</code> 
    ''' </remarks>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        ' Loads one more page on top of the rows already present; unlike Fill, it neither
        ' clears the dataset nor fetches a new adapter.
        Try
            ' When paging is off, ReFill does nothing, because Fill has already loaded every
            ' row.
            If FillByPage Then
                ' startRow is the first row offset of the page requested, and PageSize limits
                ' how many rows it holds.
                Me.daPickingSlipViewDataAdapter1.FillPage(Me.dsPickingSlipViewDataSet1, Me.m_ParameterintCompanyID, Me.m_ParameterdtOrderedDate, Me.m_ParameterblnUpdateState, Me.m_ParameterintOrderID, startRow, PageSize)
            Else
                Return
            End If
        Catch ex As Deklarit.Exception
            ' Same error handling as Fill: the Deklarit error text is shown, and the rows
            ' loaded so far stay in the grid.
            ShowMessage(ex.Message)
        End Try
    End Sub

#Region "Page by Page"

    ''' <summary>
    ''' Default True matches the DefaultValue attribute on FillByPage.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the last page loaded; Fill resets it to 0, and the scroll handler raises it
    ''' by m_PageSize for each new page that brings rows.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    ''' <summary>
    ''' Requests the next page when the user scrolls to the end of the rows loaded so far.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The type must be exactly VScrollBar, so events from any other scroll bar type are
        ' ignored.
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim vScrolBar As ScrollBar = CType(sender, ScrollBar)
            ' The position is saved before ReFill, because adding rows changes the scroll
            ' range.
            Dim savedScrollBarValue As Integer = vScrolBar.Value
            ' True when the visible page reaches the end of the range, for example Value 40 +
            ' LargeChange 20 >= Maximum 60, which triggers loading the page after m_StartRow.
            If ((vScrolBar.Value + vScrolBar.LargeChange) >= vScrolBar.Maximum) Then
                ' Steps by m_PageSize only when the page brought rows, so with the default of 60
                ' successive pages start at rows 60, 120, 180 and so on.
                Dim loadedRows As Integer = Me.dsPickingSlipViewDataSet1.OrdersDetails.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If Me.dsPickingSlipViewDataSet1.OrdersDetails.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' Restores the saved position so the view stays where the user was after the row
            ' count grows.
            vScrolBar.Value = savedScrollBarValue
        End If
    End Sub

#End Region

#End Region

#Region " TableStyle "

    ''' <summary> GridTableStyle can be customized</summary>
    ''' <remarks>  Each line can represents a specific DataColumn</remarks>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' Styles are built only when the collection is empty, so styles already added, for
        ' example in the designer, are never replaced.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            'Create Table Style OrdersDetails
            ' Once this style is added, the grid draws OrdersDetails with these columns only;
            ' any table column not listed here is hidden.
            Me.TableStyles.Add(GetTableStyleOrdersDetails(dataGrid1))
        End If
    End Sub

    ''' <summary> TableStyle OrdersDetails</summary>
    ''' <remarks></remarks>
    Private Function GetTableStyleOrdersDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle
        'Declare table style for OrdersDetails
        Dim tableStyle As New DataGridTableStyle()
        ' Must equal the table name the bound view exposes, or the grid ignores this style and
        ' shows default columns.
        tableStyle.MappingName = "OrdersDetails"

        'Declare columns for table "Orders Details"
        Dim column As System.Windows.Forms.DataGridColumnStyle = Nothing
        Dim boolColumn As System.Windows.Forms.DataGridBoolColumn
        ' Used for the two date columns, which show values through a picker set up in their
        ' blocks.
        Dim dateColumn As DataGridDateTimePickerColumn


        ' Numeric ID columns are right-aligned; every column is ReadOnly, and widths are in
        ' pixels.
        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Order ID"
        column.MappingName = "OrderID"
        column.ReadOnly = True
        column.Width = 72
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Employee ID"
        column.MappingName = "EmployeeID"
        column.ReadOnly = True
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Company ID"
        column.MappingName = "CompanyID"
        column.ReadOnly = True
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Company Name"
        column.MappingName = "CompanyName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Order No"
        column.MappingName = "OrderNo"
        column.ReadOnly = True
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)

        dateColumn = New DataGridDateTimePickerColumn()
        ' ShowCheckBox lets the picker show the value's checkbox next to the date.
        dateColumn.ShowCheckBox = True
        ' Shows day without a leading zero, a two-digit month, a four-digit year, 12-hour time
        ' and the AM/PM designator.
        dateColumn.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' Format must be Custom, or the picker ignores CustomFormat and uses its standard
        ' format.
        dateColumn.Picker.Format = DateTimePickerFormat.Custom
        column = dateColumn
        column.HeaderText = "Ordered Date"
        column.MappingName = "OrderedDate"
        column.ReadOnly = True
        column.Width = 153
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Order Instructions"
        column.MappingName = "OrderInstructions"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Order Note"
        column.MappingName = "OrderNote"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        ' Bool columns draw the field as a checkbox instead of text.
        boolColumn = New DataGridBoolColumn
        boolColumn.HeaderText = "Order Half Packaged"
        boolColumn.MappingName = "OrderHalfPackaged"
        boolColumn.ReadOnly = True
        boolColumn.Width = 171
        tableStyle.GridColumnStyles.Add(boolColumn)

        boolColumn = New DataGridBoolColumn
        boolColumn.HeaderText = "Order Packaged"
        boolColumn.MappingName = "OrderPackaged"
        boolColumn.ReadOnly = True
        boolColumn.Width = 126
        tableStyle.GridColumnStyles.Add(boolColumn)

        boolColumn = New DataGridBoolColumn
        boolColumn.HeaderText = "Order Pickup"
        boolColumn.MappingName = "OrderPickup"
        boolColumn.ReadOnly = True
        boolColumn.Width = 108
        tableStyle.GridColumnStyles.Add(boolColumn)

        ' Same picker setup and format as the Ordered Date column.
        dateColumn = New DataGridDateTimePickerColumn()
        dateColumn.ShowCheckBox = True
        dateColumn.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        dateColumn.Picker.Format = DateTimePickerFormat.Custom
        column = dateColumn
        column.HeaderText = "Order Checkout Date"
        column.MappingName = "OrderCheckoutDate"
        column.ReadOnly = True
        column.Width = 171
        tableStyle.GridColumnStyles.Add(column)

        boolColumn = New DataGridBoolColumn
        boolColumn.HeaderText = "Order Inactive"
        boolColumn.MappingName = "OrderInactive"
        boolColumn.ReadOnly = True
        boolColumn.Width = 126
        tableStyle.GridColumnStyles.Add(boolColumn)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product ID"
        column.MappingName = "ProductID"
        column.ReadOnly = True
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Product PLU Code"
        column.MappingName = "ProductPLUCode"
        column.ReadOnly = True
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product EAN Barcode"
        column.MappingName = "ProductEANBarcode"
        column.ReadOnly = True
        column.Width = 171
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Product Description"
        column.MappingName = "ProductDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Cyhper Type"
        column.MappingName = "CyhperType"
        column.ReadOnly = True
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Product Type"
        column.MappingName = "ProductType"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Product Packaging"
        column.MappingName = "ProductPackaging"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        boolColumn = New DataGridBoolColumn
        boolColumn.HeaderText = "Product Pick"
        boolColumn.MappingName = "ProductPick"
        boolColumn.ReadOnly = True
        boolColumn.Width = 108
        tableStyle.GridColumnStyles.Add(boolColumn)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Order Item Type"
        column.MappingName = "OrderItemType"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        ' The cast is needed because column is typed as the base style, which has no Format;
        ' F2 shows two decimals, so 3.456 appears as 3.46.
        DirectCast(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Item Unit Price"
        column.MappingName = "ItemUnitPrice"
        column.ReadOnly = True
        column.Width = 135
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        DirectCast(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Item Quantity"
        column.MappingName = "ItemQuantity"
        column.ReadOnly = True
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        DirectCast(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Item Total Price"
        column.MappingName = "ItemTotalPrice"
        column.ReadOnly = True
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        DirectCast(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Order Item Weight"
        column.MappingName = "OrderItemWeight"
        column.ReadOnly = True
        column.Width = 153
        tableStyle.GridColumnStyles.Add(column)

        ' Here the base-typed variable holds a bool column directly; the effect is the same as
        ' using boolColumn.
        column = New DataGridBoolColumn
        column.HeaderText = "Order Item Weight Based"
        column.MappingName = "OrderItemWeightBased"
        column.ReadOnly = True
        column.Width = 207
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Order Item Note"
        column.MappingName = "OrderItemNote"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        boolColumn = New DataGridBoolColumn
        boolColumn.HeaderText = "In Picking List"
        boolColumn.MappingName = "InPickingList"
        boolColumn.ReadOnly = True
        boolColumn.Width = 135
        tableStyle.GridColumnStyles.Add(boolColumn)

        ' The grid's own colors, fonts and flags are copied onto the style, because once a
        ' table style is in use the grid draws from the style's settings instead of its own.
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
        ' Copies the grid's ReadOnly to the whole style; each column is already ReadOnly on
        ' its own.
        tableStyle.ReadOnly = dataGrid.ReadOnly
        tableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible

        ' Returned unattached; SetDataGridStyle adds it to TableStyles.
        Return tableStyle
    End Function

#End Region

End Class
