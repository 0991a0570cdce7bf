Imports RALBETO
Imports SMS.DataTransfer
Imports SelveDor.Utility

Public Class OrderListRptViewDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

#Region " Inner Data Objects and Properties "

    ''' <summary>
    ''' Holds the rows shown by the grid; Fill clears it, and every Fill and ReFill call loads
    ''' into this same instance.
    ''' </summary>
    Protected dsOrderListRptViewDataSet1 As RALBETO.OrderListRptViewDataSet
    ''' <summary>
    ''' Obtained from the DataAdapterFactory, once in the constructor and again at the start of
    ''' every Fill, so a provider set later is picked up on the next Fill.
    ''' </summary>
    Protected daOrderListRptViewDataAdapter1 As RALBETO.IOrderListRptViewDataAdapter
    ''' <summary>
    ''' The grid binds to this view of the OrdersDetails table rather than to the data set
    ''' itself, so rows added by later page loads appear through the same binding.
    ''' </summary>
    Protected dv1 As DataView

    'parameters
    Protected m_ParameterdtStartOrderDate As DateTime = System.DateTime.Now
    ''' <summary>
    ''' Both date parameters start as the moment the control was created, so until a caller sets
    ''' them the range covers that instant only.
    ''' </summary>
    Protected m_ParameterdtEndOrderDate As DateTime = System.DateTime.Now


    '''' Paging support
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Rows requested per FillPage call; the scroll handler also adds it to the start row, so
    ''' each page begins where the previous one ended.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ' users adjust to make more readable... assume fits viewing area
    Protected m_StartRow As Integer = 0
#End Region


#Region "Constructor"

    ''' <summary>
    ''' Sets up the adapter, the data set, the view binding and scroll paging; it loads no data,
    ''' which happens later in InitLayout through myLoadData.
    ''' </summary>
    Public Sub New()

        'get or Create a new DataAdapter
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' Installs the simple factory when no provider has been registered, so the adapter
            ' lookup below has a provider to ask.
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daOrderListRptViewDataAdapter1 = RALBETO.DataAdapterFactory.GetOrderListRptViewDataAdapter
        End If

        dsOrderListRptViewDataSet1 = New RALBETO.OrderListRptViewDataSet
        'Set the DataView   
        dv1 = New DataView
        ' Ties the view to the OrdersDetails table, whose name matches the MappingName of the
        ' table style built in GetTableStyleOrdersDetails.
        dv1.Table = dsOrderListRptViewDataSet1.OrdersDetails
        Me.DataSource = Me.dv1

        ' Hands the adapter and data set to the inherited SetGridProperties before any data is
        ' loaded.
        SetGridProperties(daOrderListRptViewDataAdapter1, dsOrderListRptViewDataSet1)

        ' Watching the vertical scroll bar is what drives paging: reaching the bottom triggers
        ' ReFill with the next start row.
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged

    End Sub
#End Region

#Region "Main Control Properties"

    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.OrderListRptViewDataSet
        Get
            Return Me.dsOrderListRptViewDataSet1
        End Get
        Set(ByVal Value As RALBETO.OrderListRptViewDataSet)
            ' Fill and ReFill load into whatever instance this holds at the time they run, and
            ' dv1 is rebound to its OrdersDetails table so the grid shows what they load.
            dsOrderListRptViewDataSet1 = Value
            dv1.Table = dsOrderListRptViewDataSet1.OrdersDetails
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IOrderListRptViewDataAdapter '
        Get
            Return Me.daOrderListRptViewDataAdapter1
        End Get
    End Property

    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return Me.dv1
        End Get
    End Property

    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            ' When False, Fill loads the whole date range in one call and ReFill does nothing,
            ' so scrolling adds no rows.
            m_FillByPage = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            ' Also used as the step for the next start row, so changing it between pages moves
            ' where the next page begins.
            m_PageSize = Value
        End Set
    End Property

#End Region
#Region "Standard Control Properties"

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtStartOrderDate() As DateTime
        Get
            Return m_ParameterdtStartOrderDate
        End Get
        Set(ByVal Value As DateTime)
            ' Read by Fill and ReFill when they run, so a new value takes effect only on the
            ' next Fill or page load.
            m_ParameterdtStartOrderDate = Value
        End Set
    End Property


    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtEndOrderDate() As DateTime
        Get
            Return m_ParameterdtEndOrderDate
        End Get
        Set(ByVal Value As DateTime)
            ' Passed with the start date to both Fill and FillPage as the end of the order
            ' date range.
            m_ParameterdtEndOrderDate = Value
        End Set
    End Property

#End Region


#Region " Base Class Overrides "

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        ' Skipped in the designer so that building styles and loading data do not run at
        ' design time; at run time the styles are built first and the data is loaded after
        ' them.
        If Not DesignMode Then
            Me.CreateGridTablesStyles()
            Me.myLoadData()
        End If
    End Sub

    Public Sub CreateGridTablesStyles()
        ' Depends on the inherited CreateTableStyles flag; when it is off, the grid keeps
        ' whatever table styles it already has.
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Public Overridable Sub myLoadData()
        ' The inherited FillAtStartup flag decides whether data is loaded as soon as the
        ' layout is set up; otherwise the caller must call Fill.
        If FillAtStartup Then
            Fill()
        End If
    End Sub

#End Region
#Region " Data Adapter "


    ''' <summary>
    ''' Starts a fresh load: it refreshes the adapter, empties the data set, resets paging to
    ''' the first row and loads either the first page or the whole range.
    ''' </summary>
    Public Overridable Sub Fill()
        Try
            'Check the data adapter
            If Not DataAdapterFactory.Provider Is Nothing Then
                daOrderListRptViewDataAdapter1 = DataAdapterFactory.GetOrderListRptViewDataAdapter

            End If
            ' Clearing first keeps rows from an earlier date range from staying alongside the
            ' new ones, since FillPage and Fill load into the same data set.
            dsOrderListRptViewDataSet1.Clear()

            ' Resets paging so the next scroll to the bottom asks for the row at PageSize, not
            ' a row counted from an earlier load.
            m_StartRow = 0
            If FillByPage Then
                ' The first page starts at row 0; with PageSize 60 this asks for rows 0 to 59
                ' of the date range.
                daOrderListRptViewDataAdapter1.FillPage(dsOrderListRptViewDataSet1, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate, 0, PageSize)
            Else
                daOrderListRptViewDataAdapter1.Fill(dsOrderListRptViewDataSet1, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate)
            End If

        Catch ex As Deklarit.Exception
            ' Only Deklarit exceptions are caught and shown to the user; any other exception
            ' passes up to the caller.
            ShowMessage(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Loads one more page starting at startRow without clearing the data set, so rows already
    ''' loaded stay in the grid; with FillByPage off it makes no call at all.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                ' With PageSize 60 and startRow 120, this asks for 60 rows starting at row
                ' 120.
                daOrderListRptViewDataAdapter1.FillPage(dsOrderListRptViewDataSet1, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate, startRow, PageSize)
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try

    End Sub

    Private Sub VertScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Acts only when the sender's type is exactly VScrollBar; a sender of any other type,
        ' a subclass included, is ignored.
        If sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar)) Then
            Dim SB As System.Windows.Forms.ScrollBar = CType(sender, System.Windows.Forms.ScrollBar)
            ' Saves the position before more rows load, because adding rows changes the scroll
            ' range; it is written back afterwards so the view stays where the user was.
            Dim currentValue As Integer = SB.Value
            ' Treats the bar as at the bottom once the visible span reaches the maximum: with
            ' Maximum 60 and LargeChange 20, a Value of 40 gives 60 and triggers a load.
            If SB.Value + SB.LargeChange >= SB.Maximum Then
                ' fill more rows off of data source
                Dim loadedRows As Integer = dsOrderListRptViewDataSet1.OrdersDetails.Rows.Count

                ' With PageSize 60, bottoms that bring rows give start rows 60, 120, 180 and so
                ' on, each counted from the row 0 set by Fill.
                ReFill(m_StartRow + m_PageSize)
                If dsOrderListRptViewDataSet1.OrdersDetails.Rows.Count > loadedRows Then
                    Me.m_StartRow += Me.m_PageSize
                End If
            End If

            ' Restores the position saved before ReFill, and runs even when no page was
            ' loaded.
            SB.Value = currentValue
        End If
    End Sub

#End Region

#Region " Style Customizations "

    Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)

        ' Builds the style only while the grid has none, so repeated calls never add a second
        ' OrdersDetails style.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()

            'Get the standard style for the OrdersDetails table
            Me.TableStyles.Add(Me.GetTableStyleOrdersDetails(dataGrid1))

        End If
    End Sub

    ''' <summary>
    ''' Builds one read-only style for the OrdersDetails table; the grid shows the columns in
    ''' the order they are added here, and any column left out is not shown.
    ''' </summary>
    Private Function GetTableStyleOrdersDetails(ByVal dataGrid As System.Windows.Forms.DataGrid) As System.Windows.Forms.DataGridTableStyle


        Dim myTable As New System.Windows.Forms.DataGridTableStyle
        ' Must equal the bound table's name, OrdersDetails; otherwise the grid does not use
        ' this style and falls back to its default columns.
        myTable.MappingName = "OrdersDetails"


        Dim myColumn As System.Windows.Forms.DataGridColumnStyle = Nothing
        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        ' Right alignment is used for the ID and numeric columns, while the text columns keep
        ' the default alignment.
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        myColumn.HeaderText = "Order ID"
        myColumn.MappingName = "OrderID"
        myColumn.ReadOnly = True

        myColumn.Width = 72
        myTable.GridColumnStyles.Add(myColumn)
        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        myColumn.HeaderText = "Employee ID"
        myColumn.MappingName = "EmployeeID"
        myColumn.ReadOnly = True

        myColumn.Width = 99
        myTable.GridColumnStyles.Add(myColumn)
        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        myColumn.HeaderText = "Company ID"
        myColumn.MappingName = "CompanyID"
        myColumn.ReadOnly = True

        myColumn.Width = 90
        myTable.GridColumnStyles.Add(myColumn)


        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Company Name"
        myColumn.MappingName = "CompanyName"
        myColumn.ReadOnly = True

        ' The long text columns, such as names, notes, descriptions and types, all use the
        ' same width of 450.
        myColumn.Width = 450
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Order No"
        myColumn.MappingName = "OrderNo"
        myColumn.ReadOnly = True

        myColumn.Width = 90
        myTable.GridColumnStyles.Add(myColumn)

        ' Shows OrderedDate through a date-time picker column with a check box, rather than as
        ' a plain text box.
        Dim orderedDateColumn As New Deklarit.WinHelper.DataGridDateTimePickerColumn
        orderedDateColumn.ShowCheckBox = True
        ' Custom pattern with the day without a leading zero, a two-digit month, a four-digit
        ' year, and a 12-hour time with an AM or PM marker.
        orderedDateColumn.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' The custom pattern set above takes effect only once Format is set to Custom.
        orderedDateColumn.Picker.Format = DateTimePickerFormat.Custom
        myColumn = orderedDateColumn
        myColumn.HeaderText = "Ordered Date"
        myColumn.MappingName = "OrderedDate"
        myColumn.ReadOnly = True

        myColumn.Width = 153
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Order Instructions"
        myColumn.MappingName = "OrderInstructions"
        myColumn.ReadOnly = True

        myColumn.Width = 450
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Order Note"
        myColumn.MappingName = "OrderNote"
        myColumn.ReadOnly = True

        myColumn.Width = 450
        myTable.GridColumnStyles.Add(myColumn)

        ' The status fields use bool columns, so each one shows as a check box in the grid.
        myColumn = New System.Windows.Forms.DataGridBoolColumn
        myColumn.HeaderText = "Order Half Packaged"
        myColumn.MappingName = "OrderHalfPackaged"
        myColumn.ReadOnly = True

        myColumn.Width = 171
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridBoolColumn
        myColumn.HeaderText = "Order Packaged"
        myColumn.MappingName = "OrderPackaged"
        myColumn.ReadOnly = True

        myColumn.Width = 126
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridBoolColumn
        myColumn.HeaderText = "Order Pickup"
        myColumn.MappingName = "OrderPickup"
        myColumn.ReadOnly = True

        myColumn.Width = 108
        myTable.GridColumnStyles.Add(myColumn)


        ' Same picker setup and date-time pattern as OrderedDate, applied here to the checkout
        ' date.
        Dim checkoutDateColumn As New Deklarit.WinHelper.DataGridDateTimePickerColumn
        checkoutDateColumn.ShowCheckBox = True
        checkoutDateColumn.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        checkoutDateColumn.Picker.Format = DateTimePickerFormat.Custom
        myColumn = checkoutDateColumn
        myColumn.HeaderText = "Order Checkout Date"
        myColumn.MappingName = "OrderCheckoutDate"
        myColumn.ReadOnly = True

        myColumn.Width = 171
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridBoolColumn
        myColumn.HeaderText = "Order Inactive"
        myColumn.MappingName = "OrderInactive"
        myColumn.ReadOnly = True

        myColumn.Width = 126
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        myColumn.HeaderText = "Product ID"
        myColumn.MappingName = "ProductID"
        myColumn.ReadOnly = True

        myColumn.Width = 90
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Product PLU Code"
        myColumn.MappingName = "ProductPLUCode"
        myColumn.ReadOnly = True

        myColumn.Width = 144
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Product Description"
        myColumn.MappingName = "ProductDescription"
        myColumn.ReadOnly = True

        myColumn.Width = 450
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Product Type"
        myColumn.MappingName = "ProductType"
        myColumn.ReadOnly = True

        myColumn.Width = 450
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Product Packaging"
        myColumn.MappingName = "ProductPackaging"
        myColumn.ReadOnly = True

        myColumn.Width = 450
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.HeaderText = "Order Item Type"
        myColumn.MappingName = "OrderItemType"
        myColumn.ReadOnly = True

        myColumn.Width = 450
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ' The cast is needed because myColumn is declared as the base column style, which has
        ' no Format property.
        With CType(myColumn, DataGridTextBoxColumn)
            ' F2 always shows two decimal places: 12 shows as 12.00 and 3.5 as 3.50.
            .Format = "F2"
        End With

        myColumn.HeaderText = "Item Unit Price"
        myColumn.MappingName = "ItemUnitPrice"
        myColumn.ReadOnly = True

        myColumn.Width = 135
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        With CType(myColumn, DataGridTextBoxColumn)
            ' Quantities also use F2, so whole quantities still show two decimals, for example
            ' 4 as 4.00.
            .Format = "F2"
        End With

        myColumn.HeaderText = "Item Quantity"
        myColumn.MappingName = "ItemQuantity"
        myColumn.ReadOnly = True

        myColumn.Width = 117
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        With CType(myColumn, DataGridTextBoxColumn)
            ' Same fixed two-decimal format as the unit price, so total prices line up with it
            ' in the grid.
            .Format = "F2"
        End With

        myColumn.HeaderText = "Item Total Price"
        myColumn.MappingName = "ItemTotalPrice"
        myColumn.ReadOnly = True

        myColumn.Width = 144
        myTable.GridColumnStyles.Add(myColumn)

        myColumn = New System.Windows.Forms.DataGridTextBoxColumn
        myColumn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        With CType(myColumn, DataGridTextBoxColumn)
            ' Weights use the same two-decimal format as the price and quantity columns.
            .Format = "F2"
        End With

        myColumn.HeaderText = "Order Item Weight"
        myColumn.MappingName = "OrderItemWeight"
        myColumn.ReadOnly = True

        myColumn.Width = 153
        myTable.GridColumnStyles.Add(myColumn)

        ' Copies the grid's own colours, fonts and options into the style, so the grid looks
        ' the same after the table style is applied.
        myTable.AlternatingBackColor = dataGrid.AlternatingBackColor
        myTable.BackColor = dataGrid.BackColor
        myTable.ForeColor = dataGrid.ForeColor
        myTable.GridLineColor = dataGrid.GridLineColor
        myTable.HeaderBackColor = dataGrid.HeaderBackColor
        myTable.HeaderFont = dataGrid.HeaderFont
        myTable.HeaderForeColor = dataGrid.HeaderForeColor
        myTable.LinkColor = dataGrid.LinkColor
        myTable.SelectionBackColor = dataGrid.SelectionBackColor
        myTable.SelectionForeColor = dataGrid.SelectionForeColor
        myTable.AllowSorting = dataGrid.AllowSorting
        myTable.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        myTable.GridLineStyle = dataGrid.GridLineStyle
        ' Copies the grid's ReadOnly setting, but each column above is already read-only, so
        ' cells stay read-only either way.
        myTable.ReadOnly = dataGrid.ReadOnly
        myTable.RowHeadersVisible = dataGrid.RowHeadersVisible
        Return myTable
    End Function



#End Region

End Class
