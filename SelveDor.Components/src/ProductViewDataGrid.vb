Imports System.ComponentModel

''' <summary>
''' Read-only product grid that shows the Product table of its own data set through a DataView.
''' It loads rows from the product view adapter either all at once or a page at a time as the
''' vertical scroll bar nears its end.
''' </summary>
Public Class ProductViewDataGrid

    Inherits Deklarit.Components.DeklaritDataGrid

    ''' <summary>
    ''' Holds the rows the grid shows; Fill clears it before loading, ReFill does not.
    ''' </summary>
    Protected dsProductViewDataSet1 As RALBETO.ProductViewDataSet
    ''' <summary>
    ''' Taken from RALBETO.DataAdapterFactory in the constructor and again at the start of every
    ''' Fill, so a provider swapped after construction is used from the next Fill on; ReFill
    ''' keeps whichever adapter the last Fill took.
    ''' </summary>
    Protected daProductViewDataAdapter1 As RALBETO.IProductViewDataAdapter
    ''' <summary>
    ''' Set as the grid's DataSource; it wraps the Product table of the data set currently held.
    ''' </summary>
    Protected dv1 As DataView
    ''' <summary>
    ''' These six filter values are passed unchanged, in this order, to the adapter's Fill and
    ''' FillPage. Their defaults (empty strings, zero, False) are what the adapter receives when
    ''' a caller sets nothing.
    ''' </summary>
    Protected m_ParameterstrProductPLUCode As String = ""
    Protected m_ParameterlngProductEANBarcode As Long = 0
    Protected m_ParameterstrProductDescription As String = ""
    Protected m_ParameterstrProductAccountingCode As String = ""
    Protected m_ParameterblnInactive As Boolean = False
    Protected m_ParameterintProductType As Integer = 0

    ''' <summary>
    ''' When True, Fill loads only the first PageSize rows and scrolling loads more; when False,
    ''' Fill loads everything and ReFill does nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Rows requested per FillPage call, both for the first page and for each page fetched on
    ''' scroll; also the step by which m_StartRow advances.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Start row of the most recently loaded page. Fill resets it to 0 and each scroll to
    ''' the bottom that loads rows adds m_PageSize, giving 0, 60, 120 with the default page size.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Sub New()

        MyBase.New()

        ' A provider is installed only when none is set, so one configured by the application
        ' before the grid is built is kept.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daProductViewDataAdapter1 = RALBETO.DataAdapterFactory.GetProductViewDataAdapter
        End If
        ' The view is pointed at the Product table before DataSource is set, so the grid is
        ' bound to that table from the start and later fills show through the view.
        dsProductViewDataSet1 = New RALBETO.ProductViewDataSet
        dv1 = New DataView
        dv1.Table = dsProductViewDataSet1.Product

        Me.DataSource = dv1

        SetGridProperties(daProductViewDataAdapter1, dsProductViewDataSet1)

        ' VertScrollBar is the grid's own vertical scroll bar; its ValueChanged event drives
        ' the page-by-page loading.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    ''' <summary>
    ''' The setter swaps the field and rebinds dv1 to the new set's table, into which Fill and
    ''' ReFill write.
    ''' </summary>
    <Category("Deklarit Work With "), Browsable(False)> _
    Overridable Property DataSet() As RALBETO.ProductViewDataSet
        Get
            Return dsProductViewDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductViewDataSet)
            dsProductViewDataSet1 = Value
            dv1.Table = dsProductViewDataSet1.Product
        End Set
    End Property

    ''' <summary>
    ''' Read-only to callers, but Fill replaces the held adapter with a fresh one from the
    ''' factory whenever a provider is set.
    ''' </summary>
    <Browsable(False), Category("Deklarit Work With ")> _
    Overridable ReadOnly Property DataAdapter() As RALBETO.IProductViewDataAdapter
        Get
            Return daProductViewDataAdapter1
        End Get
    End Property

    <Browsable(False), Category("Deklarit Work With ")> _
    Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property


    ''' <summary>
    ''' Read by Fill and ReFill at call time, so a change takes effect on the next load.
    ''' </summary>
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
    ''' Pages stay back to back only while this is unchanged between loads. For example, after a
    ''' first page of 60, changing it to 30 makes the next page start at row 30 and repeat rows
    ''' 30 to 59.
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
    Public Overridable Property ParameterstrProductPLUCode() As String
        Get
            Return m_ParameterstrProductPLUCode
        End Get
        Set(ByVal Value As String)
            m_ParameterstrProductPLUCode = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterlngProductEANBarcode() As Long
        Get
            Return m_ParameterlngProductEANBarcode
        End Get
        Set(ByVal Value As Long)
            m_ParameterlngProductEANBarcode = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductDescription() As String
        Get
            Return m_ParameterstrProductDescription
        End Get
        Set(ByVal Value As String)
            m_ParameterstrProductDescription = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductAccountingCode() As String
        Get
            Return m_ParameterstrProductAccountingCode
        End Get
        Set(ByVal Value As String)
            m_ParameterstrProductAccountingCode = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnInactive() As Boolean
        Get
            Return m_ParameterblnInactive
        End Get
        Set(ByVal Value As Boolean)
            m_ParameterblnInactive = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterintProductType() As Integer
        Get
            Return m_ParameterintProductType
        End Get
        Set(ByVal Value As Integer)
            m_ParameterintProductType = Value
        End Set
    End Property


    ''' <summary>
    ''' Table styles are built before the first load, and only at run time. In the designer
    ''' neither step runs, so no data is fetched there.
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
    ''' Starts a new result: it takes a fresh adapter, clears the data set and resets paging,
    ''' then loads from row 0. Only Deklarit.Exception is caught and shown as a message; any
    ''' other exception reaches the caller.
    ''' </summary>
    Overridable Sub Fill()
        Try
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daProductViewDataAdapter1 = RALBETO.DataAdapterFactory.GetProductViewDataAdapter
            End If
            ' Clearing first means rows from an earlier search or from earlier scrolled pages
            ' do not remain in the grid.
            dsProductViewDataSet1.Clear()
            m_StartRow = 0

            If (FillByPage) Then
                daProductViewDataAdapter1.FillPage( _
                            dsProductViewDataSet1, _
                            m_ParameterstrProductPLUCode, _
                            m_ParameterlngProductEANBarcode, _
                            m_ParameterstrProductDescription, _
                            m_ParameterstrProductAccountingCode, _
                            m_ParameterblnInactive, _
                            m_ParameterintProductType, _
                            0, _
                            PageSize)
            Else
                daProductViewDataAdapter1.Fill( _
                            dsProductViewDataSet1, _
                            m_ParameterstrProductPLUCode, _
                            m_ParameterlngProductEANBarcode, _
                            m_ParameterstrProductDescription, _
                            m_ParameterstrProductAccountingCode, _
                            m_ParameterblnInactive, _
                            m_ParameterintProductType)
            End If
        Catch exp As Deklarit.Exception
            ShowMessage(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Requests the page starting at startRow with the current filter values into the same data
    ''' set without clearing it. It does not fetch a new adapter, and when FillByPage is False
    ''' it loads nothing.
    ''' </summary>
    Overridable Sub ReFill(ByVal startRow As Integer)

        Try
            If FillByPage Then
                daProductViewDataAdapter1.FillPage( _
                            dsProductViewDataSet1, _
                            m_ParameterstrProductPLUCode, _
                            m_ParameterlngProductEANBarcode, _
                            m_ParameterstrProductDescription, _
                            m_ParameterstrProductAccountingCode, _
                            m_ParameterblnInactive, _
                            m_ParameterintProductType, _
                            startRow, _
                            PageSize)
            End If
        Catch exp As Deklarit.Exception
            ShowMessage(exp.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every change of the vertical scroll value, but fetches a page only when the
    ''' visible window reaches the end of the scroll range.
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
            ' With Maximum 60 and LargeChange 20, any value from 40 up triggers the next page.
            If (objScroll.Value + objScroll.LargeChange) >= objScroll.Maximum Then
                ' Each trigger asks for the page after m_StartRow, and m_StartRow advances only
                ' when that page brought rows, so not when FillByPage is False and ReFill loads
                ' nothing.
                Dim loadedRows As Integer = dsProductViewDataSet1.Product.Rows.Count

                ReFill(m_StartRow + m_PageSize)
                If dsProductViewDataSet1.Product.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If

            ' Puts the scroll position back to the value read before the refill, so anything
            ' that moved it while the page loaded does not shift the view.
            objScroll.Value = intOldValue
        End If
    End Sub

    ''' <summary>
    ''' Adds the generated style only when the grid has no table styles, so styles already
    ''' present, such as ones set in the designer, are kept.
    ''' </summary>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleProduct(dataGrid1))
        End If
    End Sub

    ''' <summary>
    ''' The Windows Forms DataGrid applies a table style only when its MappingName matches the
    ''' bound table's name, and each column style only when its MappingName matches a column of
    ''' that table.
    ''' </summary>
    Private Function GetTableStyleProduct(ByVal dataGrid As DataGrid) As DataGridTableStyle

        Dim tableStyle As New DataGridTableStyle
        tableStyle.MappingName = "Product"
        Dim column As DataGridColumnStyle = Nothing

        column = New DataGridTextBoxColumn
        ' Numeric identifiers are right-aligned; text columns keep the default left alignment.
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product ID"
        column.MappingName = "ProductID"
        column.ReadOnly = True
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product PLU Code"
        column.MappingName = "ProductPLUCode"
        column.ReadOnly = True
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product EAN Barcode"
        column.MappingName = "ProductEANBarcode"
        column.ReadOnly = True
        column.Width = 171
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Accounting Code"
        column.MappingName = "ProductAccountingCode"
        column.ReadOnly = True
        column.Width = 207
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Description"
        column.MappingName = "ProductDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Company Type"
        column.MappingName = "CompanyTypeDesc"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Type"
        column.MappingName = "ProductType"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Area Description"
        column.MappingName = "ProductAreaDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Group Description"
        column.MappingName = "ProductGroupDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Cyhper Type"
        column.MappingName = "CyhperType"
        column.ReadOnly = True
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product Type ID"
        column.MappingName = "ProductTypeID"
        column.ReadOnly = True
        column.Width = 135
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product Packaging ID"
        column.MappingName = "ProductPackagingID"
        column.ReadOnly = True
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Packaging"
        column.MappingName = "ProductPackaging"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        ' "F2" shows two decimals, so a price of 4.5 is shown as 4.50.
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Product Price"
        column.MappingName = "ProductPrice"
        column.ReadOnly = True
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)

        ' A bool column shows the flag as a check box instead of text.
        column = New DataGridBoolColumn
        column.HeaderText = "Product Weight Based"
        column.MappingName = "ProductWeightBased"
        column.ReadOnly = True
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridBoolColumn
        column.HeaderText = "Product Inactive"
        column.MappingName = "ProductInactive"
        column.ReadOnly = True
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)

        ' A table style draws with its own colors and settings rather than the grid's, so the
        ' grid's look is copied onto it. Without this, the rows would not match the grid as it
        ' was configured.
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
