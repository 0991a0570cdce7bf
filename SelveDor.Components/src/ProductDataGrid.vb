Imports System.Reflection

''' <summary>
''' Declare grid for Product table
''' </summary>
Public Class ProductDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

#Region " Declares "

    ''' <summary>
    ''' Typed dataset that receives every page of rows. Its Product table backs dv1, and Fill clears
    ''' it before loading from the first row again.
    ''' </summary>
    Protected dsProductDataSet1 As RALBETO.ProductDataSet
    ''' <summary>
    ''' Adapter that Fill and ReFill call, either directly or through reflection. The constructor
    ''' sets it, and Fill fetches it again from the factory each time it runs.
    ''' </summary>
    Protected daProductDataAdapter1 As RALBETO.IProductDataAdapter
    ''' <summary>
    ''' View over dsProductDataSet1.Product that the grid binds to. The grid shows the rows through
    ''' this view, not from the table itself.
    ''' </summary>
    Protected dv1 As DataView

    ''' <summary>
    ''' Name of the adapter method used to load rows. Only the exact string "Fill" selects the
    ''' unfiltered path. Any other value is expected to be one of the "FillBy..." names registered
    ''' in New, because Fill and ReFill strip its first six characters to build the paged method
    ''' name.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"

    ''' <summary>
    ''' Each of these fields is named as a FillMethod name followed by a parameter name, pairing a
    ''' criterion value with one of the FillBy methods registered in New. Numeric ones start at
    ''' zero, and the String one starts as Nothing.
    ''' </summary>
    Protected m_FillByProductGroupIDproductGroupID As Integer
    Protected m_FillByProductAreaIDproductAreaID As Integer
    Protected m_FillBySpecieCodespecieCode As Short
    Protected m_FillByProductLocationIDproductLocationID As Integer
    Protected m_FillByCyhperTypecyhperType As String
    Protected m_FillByCompanyTypeIDcompanyTypeID As Short
    Protected m_FillByProductTypeIDproductTypeID As Integer
    Protected m_FillByProductPackagingIDproductPackagingID As Integer

    ''' <summary>
    ''' When True, rows are fetched one page at a time, the next from m_StartRow + m_PageSize. When
    ''' False, Fill loads everything in one call and ReFill does nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Number of rows per page. It is used both as the page length passed to the adapter and as the
    ''' step by which m_StartRow advances on each scroll to the bottom that loads rows.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the most recently loaded page. Fill resets it to 0, and the scroll handler adds
    ''' m_PageSize when a page loads rows, so after two extra pages with the default size it is 120.
    ''' </summary>
    Protected m_StartRow As Integer = 0

#End Region

    Public Sub New()
        ' Makes sure a provider exists before asking the factory for an adapter. When none is set,
        ' a SimpleDataAdapterFactory is installed for the shared DataAdapterFactory.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then daProductDataAdapter1 = RALBETO.DataAdapterFactory.GetProductDataAdapter()

        ' The dataset must exist before the view is created, because the view is pointed at its
        ' Product table on the next lines.
        dsProductDataSet1 = New RALBETO.ProductDataSet

        dv1 = New DataView
        dv1.Table = dsProductDataSet1.Product

        ' Binding to the view rather than the dataset makes the grid open directly on Product
        ' rows.
        Me.DataSource = dv1

        ' The adapter and dataset are handed to the base grid, which receives them here once at
        ' construction.
        SetGridProperties(daProductDataAdapter1, dsProductDataSet1)

        ' Publishes the list of names offered for FillMethod through FillMethodsConverter in the
        ' property grid. Each FillBy name here must have a matching "FillPageBy" method on the
        ' adapter, with the same suffix, for paged loading.
        Deklarit.Components.DeklaritDataGrid.myFillMethods = _
            New System.ComponentModel.TypeConverter.StandardValuesCollection( _
            New String() {"Fill", _
                          "FillByProductGroupID", _
                          "FillByProductAreaID", _
                          "FillBySpecieCode", _
                          "FillByProductLocationID", _
                          "FillByCyhperType", _
                          "FillByCompanyTypeID", _
                          "FillByProductTypeID", _
                          "FillByProductPackagingID"})

        ' Hooks the grid's own vertical scroll bar so that reaching the bottom loads the next page
        ' through ReFill.
        AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.ProductDataSet
        Get
            ' Returns the dataset that Fill and ReFill load into. Hidden from the property browser
            ' by the Browsable(False) attribute.
            Return Me.dsProductDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductDataSet)
            ' Replaces the dataset used by later Fill and ReFill calls, and rebinds dv1 to its
            ' Product table as New does.
            Me.dsProductDataSet1 = Value
            dv1.Table = dsProductDataSet1.Product
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductDataAdapter
        Get
            ' Exposes the adapter currently used for loading. Fill may swap it for a fresh one
            ' from the factory.
            Return Me.daProductDataAdapter1
        End Get
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
        Get
            ' The same view object the grid uses as its DataSource, so filters or sorts set on it
            ' change what the grid shows.
            Return Me.dv1
        End Get
    End Property


    ''' <summary>
    ''' DefaultValue only tells the designer when to skip serializing the property. It must stay
    ''' equal to the True initializer on m_FillByPage, or the designer will mis-detect changes.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.m_FillByPage
        End Get
        Set(ByVal newValue As Boolean)
            Me.m_FillByPage = newValue
        End Set
    End Property

    ''' <summary>
    ''' Kept equal to the 60 initializer of m_PageSize for the same designer-serialization reason.
    ''' </summary>
    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            ' A value of 0 or less is passed unchanged to the adapter as the page length, because
            ' nothing here checks the range.
            Return Me.m_PageSize
        End Get
        Set(ByVal newValue As Integer)
            Me.m_PageSize = newValue
        End Set
    End Property
    ''' <summary>
    ''' Defines wich method of DataAdapter Fill
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.DefaultValue("Fill")> _
    <System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            ' Read by Fill and ReFill on every call, so a new name takes effect on the next load,
            ' not immediately.
            Return Me.m_FillMethod
        End Get
        Set(ByVal newValue As String)
            ' Stored as given. The FillMethodsConverter attribute above only limits what the
            ' property grid offers, not what code may assign.
            Me.m_FillMethod = newValue
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductGroupIDproductGroupID() As Integer
        Get
            ' Like the other criterion properties below, this just exposes its m_ field under the
            ' same name, in the "Deklarit Work With" designer category.
            Return Me.m_FillByProductGroupIDproductGroupID
        End Get
        Set(ByVal Value As Integer)
            Me.m_FillByProductGroupIDproductGroupID = Value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductAreaIDproductAreaID() As Integer
        Get
            Return Me.m_FillByProductAreaIDproductAreaID
        End Get
        Set(ByVal Value As Integer)
            Me.m_FillByProductAreaIDproductAreaID = Value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillBySpecieCodespecieCode() As Short
        Get
            ' Short-typed, matching the m_FillBySpecieCodespecieCode field. Values outside the
            ' Int16 range cannot be stored.
            Return Me.m_FillBySpecieCodespecieCode
        End Get
        Set(ByVal Value As Short)
            Me.m_FillBySpecieCodespecieCode = Value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductLocationIDproductLocationID() As Integer
        Get
            Return Me.m_FillByProductLocationIDproductLocationID
        End Get
        Set(ByVal Value As Integer)
            Me.m_FillByProductLocationIDproductLocationID = Value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByCyhperTypecyhperType() As String
        Get
            ' The only String criterion, so unlike the numeric ones it defaults to Nothing rather
            ' than zero.
            Return Me.m_FillByCyhperTypecyhperType
        End Get
        Set(ByVal Value As String)
            Me.m_FillByCyhperTypecyhperType = Value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByCompanyTypeIDcompanyTypeID() As Short
        Get
            ' Also Short-typed, like the specie code criterion.
            Return Me.m_FillByCompanyTypeIDcompanyTypeID
        End Get
        Set(ByVal Value As Short)
            Me.m_FillByCompanyTypeIDcompanyTypeID = Value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductTypeIDproductTypeID() As Integer
        Get
            Return Me.m_FillByProductTypeIDproductTypeID
        End Get
        Set(ByVal Value As Integer)
            Me.m_FillByProductTypeIDproductTypeID = Value
        End Set
    End Property
    <System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property FillByProductPackagingIDproductPackagingID() As Integer
        Get
            Return Me.m_FillByProductPackagingIDproductPackagingID
        End Get
        Set(ByVal Value As Integer)
            Me.m_FillByProductPackagingIDproductPackagingID = Value
        End Set
    End Property

    ''' <summary>
    ''' The first load is done here rather than in New, so that properties set by the form's
    ''' initialization code (FillMethod, criteria, PageSize, FillAtStartup) are already in place
    ''' when data is fetched.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        ' Skipped in the designer so that opening the form in the designer neither builds runtime
        ' table styles nor touches the database.
        If Not Me.DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If

    End Sub

    ''' <summary>
    ''' Public so that a host can build the styles itself. It only acts when the base
    ''' CreateTableStyles flag is set.
    ''' </summary>
    Public Sub CreateGridTablesStyles()
        If Me.CreateTableStyles Then SetDataGridStyle(Me)
    End Sub

    ''' <summary>
    ''' Overridable entry point for the initial load. Subclasses can change startup loading without
    ''' touching InitLayout.
    ''' </summary>
    Public Overridable Sub myLoadData()
        ' FillAtStartup comes from the base grid. When it is False, nothing is loaded until Fill
        ' is called explicitly.
        If Me.FillAtStartup Then Fill()
    End Sub

    ''' <summary>
    ''' Full reload that always restarts at the first row. Use this after changing FillMethod, a
    ''' criterion or PageSize. ReFill is only for appending further pages.
    ''' </summary>
    Public Overridable Sub Fill()
        Try

            ' Takes a fresh adapter from the factory on every reload, replacing the one obtained
            ' in New whenever a provider is set.
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then daProductDataAdapter1 = RALBETO.DataAdapterFactory.GetProductDataAdapter()
            ' Clears the old rows and resets the page offset together, so that the next
            ' scroll-triggered page continues from 0 + PageSize.
            dsProductDataSet1.Clear()
            m_StartRow = 0
            If Me.FillByPage Then
                ' The plain "Fill" name maps directly to the adapter's FillPage method. Every
                ' other name is resolved by reflection, because the paged variant has a different
                ' name.
                If Me.FillMethod = "Fill" Then
                    Me.daProductDataAdapter1.FillPage(dsProductDataSet1, 0, Me.PageSize)
                Else
                    Dim mi As MethodInfo

                    Dim adapterType As System.Type
                    ' GetType returns the adapter's concrete runtime class, which is where the
                    ' FillPageBy methods are looked up by name.
                    adapterType = daProductDataAdapter1.GetType()
                    ' Substring(6) drops the six-character "FillBy" prefix. For example,
                    ' "FillByProductGroupID" becomes "ProductGroupID", and the lookup is for
                    ' "FillPageByProductGroupID". GetMethod returns Nothing when no public method
                    ' has that name.
                    mi = adapterType.GetMethod("FillPageBy" + (Me.FillMethod).Substring(6))
                    ' Passes the method name, the adapter, the dataset, the resolved MethodInfo,
                    ' the start row 0 and the page size to the base helper.
                    InvokeFillByMethod(Me.FillMethod, daProductDataAdapter1, dsProductDataSet1, mi, 0, Me.PageSize)
                End If
            Else
                If Me.FillMethod = "Fill" Then
                    ' Unpaged and unfiltered: a single call loads every Product row.
                    Me.daProductDataAdapter1.Fill(dsProductDataSet1)
                Else
                    ' Unpaged and filtered: FillMethod is used unchanged as the adapter method
                    ' name, with no "FillPageBy" rewriting.
                    Dim mi As MethodInfo = daProductDataAdapter1.GetType().GetMethod(Me.FillMethod)
                    ' This overload gets no row range, matching the unpaged path.
                    InvokeFillByMethod(Me.FillMethod, daProductDataAdapter1, dsProductDataSet1, mi)
                End If
            End If
        Catch ex As Deklarit.Exception

            ' Only Deklarit.Exception is caught and shown to the user. Any other exception,
            ' including ones raised during the reflection lookup, propagates to the caller.
            ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the page that starts at startRow into the existing dataset without clearing it. Rows
    ''' already shown stay in place, and the grid grows as pages arrive.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            ' There is no else branch, so in unpaged mode this method has no effect. Fill already
            ' loaded every row in that mode.
            If Me.FillByPage Then
                If Me.FillMethod = "Fill" Then
                    ' Same unfiltered paging call as in Fill, but at the caller's offset instead
                    ' of 0.
                    Me.daProductDataAdapter1.FillPage(dsProductDataSet1, startRow, Me.PageSize)
                Else
                    Dim mi As MethodInfo
                    Dim adapterType As System.Type
                    adapterType = daProductDataAdapter1.GetType()
                    ' The name is built exactly as in Fill, so a FillMethod that works there
                    ' resolves to the same FillPageBy method here.
                    mi = adapterType.GetMethod("FillPageBy" + (Me.FillMethod).Substring(6))
                    InvokeFillByMethod(Me.FillMethod, daProductDataAdapter1, dsProductDataSet1, mi, startRow, Me.PageSize)
                End If
            End If
        Catch ex As Deklarit.Exception
            ' Same handling as Fill: Deklarit errors are shown as messages and other exceptions
            ' propagate.
            ShowMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Drives incremental loading. Whenever the visible window touches the end of the scroll range,
    ''' the next page is requested.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Exact type comparison, so a sender whose type is a subclass of VScrollBar is ignored.
        If (sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar))) Then
            Dim vb As System.Windows.Forms.VScrollBar = CType(sender, VScrollBar)
            ' The position is captured before ReFill, because loading more rows changes the scroll
            ' bar's range while the handler is still running.
            Dim savedValue As Integer = vb.Value
            ' The window's bottom edge is Value plus LargeChange. For example, with Maximum 100
            ' and LargeChange 20, a Value of 80 gives 100 >= 100 and triggers a load, while 79
            ' does not.
            If ((vb.Value + vb.LargeChange) >= vb.Maximum) Then
                ' Loads the page after the offset, and advances the offset only if that page brought
                ' rows. With the default page size the first load is 60, the next 120, and so on.
                Dim loadedRows As Integer = dsProductDataSet1.Product.Rows.Count
                Me.ReFill(m_StartRow + m_PageSize)
                ' If the adapter returns no more rows, m_StartRow stays where it was, so a later
                ' scroll to the bottom asks for the same page again.
                If dsProductDataSet1.Product.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' Puts the thumb back at the captured position, so the view stays on the same rows
            ' after the new page extends the range.
            vb.Value = savedValue
        End If
    End Sub

    ''' <summary>
    ''' Builds one table style per table the grid can show, Product and its ProductException rows.
    ''' The grid picks a style by matching MappingName to the DataTable name.
    ''' </summary>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)
        ' Runs only when no styles exist yet, so styles added in the designer or by an earlier
        ' call are kept and never duplicated.
        If TableStyles.Count = 0 Then
            TableStyles.Clear()
            Dim tableStyle As DataGridTableStyle
            ' The Product style is added first. Both styles take their colors and fonts from the
            ' grid passed in, which here is always this grid.
            tableStyle = GetTableStyleProduct(dataGrid1)
            TableStyles.Add(tableStyle)
            tableStyle = GetTableStyleProductException(dataGrid1)
            TableStyles.Add(tableStyle)
           End If
    End Sub

    ''' <summary>
    ''' Declares every visible Product column in display order. Only columns added to
    ''' GridColumnStyles appear when a table style is present, so a new dataset column shows only
    ''' once it is added here.
    ''' </summary>
    Private Function GetTableStyleProduct(ByVal dataGrid As System.Windows.Forms.DataGrid) As DataGridTableStyle
        Dim tableStyle As New DataGridTableStyle
        ' Must equal the Product table's name in ProductDataSet, or the grid will not use this
        ' style for that table.
        tableStyle.MappingName = "Product"
        Dim column As DataGridColumnStyle = Nothing
        ' PLU Product Code column style

        column = New DataGridTextBoxColumn
        ' Code columns are editable text columns. Widths are fixed pixel values, not sized to the
        ' content.
        column.HeaderText = "Product PLU Code"
        column.MappingName = "ProductPLUCode"
        column.ReadOnly = False
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)
        ' EAN Product Barcode column style

        column = New DataGridTextBoxColumn
        ' Identifier and numeric columns are right-aligned so that their digits line up. Plain
        ' text columns keep the default left alignment.
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product EAN Barcode"
        column.MappingName = "ProductEANBarcode"
        column.ReadOnly = False
        column.Width = 171
        tableStyle.GridColumnStyles.Add(column)
        ' Product Accounting Code column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Accounting Code"
        column.MappingName = "ProductAccountingCode"
        column.ReadOnly = False
        column.Width = 207
        tableStyle.GridColumnStyles.Add(column)
        ' Product Customer Code column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Customer Code"
        column.MappingName = "ProductCustomerCode"
        column.ReadOnly = False
        column.Width = 189
        tableStyle.GridColumnStyles.Add(column)
        ' Product Description column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Description"
        column.MappingName = "ProductDescription"
        column.ReadOnly = False
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Cyhper Type column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Cyhper Type"
        column.MappingName = "CyhperType"
        column.ReadOnly = False
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)
        ' Company Type ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Company Type ID"
        column.MappingName = "CompanyTypeID"
        column.ReadOnly = False
        column.Width = 135
        tableStyle.GridColumnStyles.Add(column)
        ' Company Type List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Company Type"
        column.MappingName = "CompanyTypeDesc"
        ' Description columns such as this one are read-only, while the matching ID column before
        ' each is editable.
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Product Type ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product Type ID"
        column.MappingName = "ProductTypeID"
        column.ReadOnly = False
        column.Width = 135
        tableStyle.GridColumnStyles.Add(column)
        ' Product Type Order List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Type Order"
        column.MappingName = "ProductTypeOrder"
        ' Unlike the other list columns, this one is editable and is not paired with a right
        ' alignment.
        column.ReadOnly = False
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Product Type List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Type"
        column.MappingName = "ProductType"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Product Packaging ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product Packaging ID"
        column.MappingName = "ProductPackagingID"
        column.ReadOnly = False
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)
        ' Product Packaging List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Packaging"
        column.MappingName = "ProductPackaging"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Location ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Location ID"
        column.MappingName = "ProductLocationID"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Location List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Location"
        column.MappingName = "ProductLocationDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Product Area ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product Area ID"
        column.MappingName = "ProductAreaID"
        column.ReadOnly = False
        column.Width = 135
        tableStyle.GridColumnStyles.Add(column)
        ' Product Area List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Area Description"
        column.MappingName = "ProductAreaDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Product Group ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product Group ID"
        column.MappingName = "ProductGroupID"
        column.ReadOnly = False
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)
        ' Product Group List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Group Description"
        column.MappingName = "ProductGroupDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Spieces ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Specie Code"
        column.MappingName = "SpecieCode"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Species List column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Specie Description"
        column.MappingName = "SpecieDescription"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Product Inactive column style

        column = New DataGridBoolColumn
        column.HeaderText = "Product Inactive"
        column.MappingName = "ProductInactive"
        column.ReadOnly = False
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)
        ' Product Tax column style

        column = New DataGridBoolColumn
        column.HeaderText = "Product Tax"
        column.MappingName = "ProductTax"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Product Cost DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        ' "F2" is fixed-point with two decimals, so a cost of 12.5 displays as 12.50. It applies
        ' to the cost, price, price level and weight columns.
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Product Cost"
        column.MappingName = "ProductCost"
        column.ReadOnly = False
        column.Width = 108
        tableStyle.GridColumnStyles.Add(column)
        ' Product Price DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Product Price"
        column.MappingName = "ProductPrice"
        column.ReadOnly = False
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl1 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl1"
        column.MappingName = "PriceLvl1"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl2 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl2"
        column.MappingName = "PriceLvl2"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl3 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl3"
        column.MappingName = "PriceLvl3"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl4 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl4"
        column.MappingName = "PriceLvl4"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl5 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl5"
        column.MappingName = "PriceLvl5"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl6 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl6"
        column.MappingName = "PriceLvl6"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl7 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl7"
        column.MappingName = "PriceLvl7"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl8 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl8"
        column.MappingName = "PriceLvl8"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl9 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl9"
        column.MappingName = "PriceLvl9"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl10 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl10"
        column.MappingName = "PriceLvl10"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl11 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl11"
        column.MappingName = "PriceLvl11"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl12 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl12"
        column.MappingName = "PriceLvl12"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl13 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl13"
        column.MappingName = "PriceLvl13"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl14 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl14"
        column.MappingName = "PriceLvl14"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl15 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl15"
        column.MappingName = "PriceLvl15"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl16 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl16"
        column.MappingName = "PriceLvl16"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl17 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl17"
        column.MappingName = "PriceLvl17"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl18 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl18"
        column.MappingName = "PriceLvl18"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl19 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl19"
        column.MappingName = "PriceLvl19"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Price Lvl20 DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Price Lvl20"
        column.MappingName = "PriceLvl20"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)
        ' Product Weight Based column style

        column = New DataGridBoolColumn
        column.HeaderText = "Product Weight Based"
        column.MappingName = "ProductWeightBased"
        column.ReadOnly = False
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)
        ' Product Weight DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        ' Weight uses the same two-decimal format as the money columns, so a weight of 1.234
        ' displays as 1.23.
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Product Weight"
        column.MappingName = "ProductWeight"
        column.ReadOnly = False
        column.Width = 126
        tableStyle.GridColumnStyles.Add(column)
        ' Product Order Warn column style

        column = New DataGridBoolColumn
        column.HeaderText = "Product Order Warn"
        column.MappingName = "ProductOrderWarn"
        column.ReadOnly = False
        column.Width = 162
        tableStyle.GridColumnStyles.Add(column)
        ' Product Custom Text 1 column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Custom Text1"
        column.MappingName = "ProductCustomText1"
        column.ReadOnly = False
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)
        ' Product Custom Text 2 column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Custom Text2"
        column.MappingName = "ProductCustomText2"
        column.ReadOnly = False
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)
        ' Global properties

        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' Colors, fonts and flags are copied from the grid as a snapshot. A table style keeps its
        ' own values, so changing the grid's colors later does not restyle these columns.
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
        ' Copying ReadOnly from the grid means that a read-only grid also makes this table
        ' read-only, whatever the individual column settings say.
        tableStyle.ReadOnly = dataGrid.ReadOnly
        tableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible
        ' Returned to SetDataGridStyle, which adds it to TableStyles.
        Return tableStyle
    End Function
    ''' <summary>
    ''' Builds the style for the per-company price exception rows shown under a product. It follows
    ''' the same column pattern and global-property copy as the Product style.
    ''' </summary>
    Private Function GetTableStyleProductException(ByVal dataGrid As System.Windows.Forms.DataGrid) As DataGridTableStyle
        Dim tableStyle As New DataGridTableStyle
        ' Must equal the ProductException table's name in ProductDataSet, for the same MappingName
        ' matching reason as the Product style.
        tableStyle.MappingName = "ProductException"
        Dim column As DataGridColumnStyle = Nothing
        ' Product ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Product ID"
        column.MappingName = "ProductID"
        column.ReadOnly = True
        column.Width = 90
        ' Company ID column style

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        column.HeaderText = "Company ID"
        column.MappingName = "CompanyID"
        column.ReadOnly = False
        column.Width = 90
        ' The company ID is editable here, and the company name beside it is read-only.
        tableStyle.GridColumnStyles.Add(column)
        ' Company Name column style

        column = New DataGridTextBoxColumn
        column.HeaderText = "Company Name"
        column.MappingName = "CompanyName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)
        ' Exception Price DataGridTextBoxColumn column style
        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        ' Exception prices use the same two-decimal fixed format as the product prices.
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Exception Price"
        column.MappingName = "ExceptionPrice"
        column.ReadOnly = False
        column.Width = 135
        tableStyle.GridColumnStyles.Add(column)
        ' Start Date column style

        column = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        ' The picker shows day first, then two-digit month, four-digit year, 12-hour time and an
        ' AM/PM designator.
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn). _
            Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' A DateTimePicker honors CustomFormat only when Format is Custom, so this line is
        ' required for the pattern above to take effect.
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn). _
            Picker.Format = DateTimePickerFormat.Custom
        column.HeaderText = "Start Date"
        column.MappingName = "ExceptionStartDate"
        column.ReadOnly = False
        column.Width = 153
        tableStyle.GridColumnStyles.Add(column)
        ' End Date column style

        column = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn). _
            Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' Same pairing as the start date column: the custom pattern applies only once Format is
        ' set to Custom.
        CType(column, Deklarit.WinHelper.DataGridDateTimePickerColumn). _
            Picker.Format = DateTimePickerFormat.Custom
        column.HeaderText = "End Date"
        column.MappingName = "ExceptionEndDate"
        column.ReadOnly = False
        column.Width = 153
        tableStyle.GridColumnStyles.Add(column)
        ' Exception Date Required column style

        column = New DataGridBoolColumn
        ' Check box column showing whether the exception's date fields apply to it.
        column.HeaderText = "Exception Date Required"
        column.MappingName = "ExceptionDateRequired"
        column.ReadOnly = False
        column.Width = 207
        tableStyle.GridColumnStyles.Add(column)
        ' Active column style

        column = New DataGridBoolColumn
        column.HeaderText = "Active"
        column.MappingName = "ExceptionActive"
        column.ReadOnly = False
        column.Width = 54
        tableStyle.GridColumnStyles.Add(column)
        ' Global properties

        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' Copied from the grid as in the Product style, so both tables look alike at the time the
        ' styles are built.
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
        tableStyle.ReadOnly = dataGrid.ReadOnly
        tableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible
        ' Returned to SetDataGridStyle, which adds it as the second table style after Product.
        Return tableStyle
    End Function

End Class
