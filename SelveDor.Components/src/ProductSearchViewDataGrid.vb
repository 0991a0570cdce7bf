Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient

'Helper classes used by this form
Imports Deklarit.Components
Imports Deklarit
Imports SelveDor.Helper
Imports Deklarit.Win.Helper
Imports RALBETO

''' <summary>
''' Shows product search results: a DataView over the Product table of a typed data set is the
''' grid's data source, and an adapter from the shared DataAdapterFactory fills that table using
''' the PLU code, EAN barcode and accounting code parameters. When the control is laid out
''' outside design mode, it builds one fixed table style and, if FillAtStartup is set, calls
''' Fill. With FillByPage on, Fill clears the data set, resets m_StartRow and loads the first
''' PageSize rows. The scroll handler then has ReFill load each further page into the same,
''' uncleared data set, and advances m_StartRow one page for each that brings rows. Set the
''' three parameters before Fill, since Fill and every later ReFill read them.
''' </summary>
Public Class ProductSearchViewDataGrid
    Inherits DeklaritDataGrid

    'Data objects used to bind the DataGrid
    Protected dsProductSearchViewDataSet1 As RALBETO.ProductSearchViewDataSet
    ''' <summary>
    ''' Replaced by a fresh adapter from the factory at the start of every Fill, so the
    ''' DataAdapter property can return different instances before and after a fill;
    ''' SetGridProperties only ever receives the instance made in the constructor.
    ''' </summary>
    Protected daProductSearchViewDataAdapter1 As RALBETO.IProductSearchViewDataAdapter
    ''' <summary>
    ''' The grid's DataSource; it is bound once, in the constructor, to the Product table of the
    ''' data set created there.
    ''' </summary>
    Protected dv1 As DataView

    'The parameters needed to fill the DataGrid
    Protected m_ParameterstrProductPLUCode As String = ""
    ''' <summary>
    ''' These three values are passed unchanged into every Fill and FillPage call; which rows an
    ''' empty string or a zero barcode selects is decided by the adapter, not here.
    ''' </summary>
    Protected m_ParameterlngProductEANBarcode As Int64 = 0
    Protected m_ParameterstrProductAccountingCode As String = ""

    'Page related
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Rows requested per page: with 60, Fill asks for rows 0 to 59 and the first
    ''' scroll-triggered ReFill asks for rows 60 to 119. The value is not checked here and
    ''' reaches FillPage as given.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the last page loaded. Fill resets it to 0 and each trigger in
    ''' VertScrollBar_ValueChanged that loads rows adds m_PageSize, so after two such triggers
    ''' at the default size it is 120 and the last ReFill asked for rows 120 to 179.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    ''' <summary>
    ''' Wires the data objects in a fixed order: provider, adapter, data set, view over the
    ''' Product table, DataSource, base-class properties, scroll handler. No rows are loaded
    ''' here; loading happens in InitLayout, where design mode is checked first.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'If no Data provider has been yet specified then 
        'specify a simple one.
        If DataAdapterFactory.Provider Is Nothing Then
            ' Provider is set on DataAdapterFactory itself rather than on this grid, so a
            ' provider installed before the first grid is created wins, and grids created
            ' later find this one already in place.
            DataAdapterFactory.Provider = New SimpleDataAdapterFactory()
        End If

        'Create our data access objects using the specified factory
        If DataAdapterFactory.Provider IsNot Nothing Then
            ' Fill repeats this call before every fill, so this instance only serves
            ' SetGridProperties and any use before the first Fill.
            daProductSearchViewDataAdapter1 = DataAdapterFactory.GetProductSearchViewDataAdapter()
        End If

        'Create our strongly typed data set
        dsProductSearchViewDataSet1 = New RALBETO.ProductSearchViewDataSet()

        'Create our data view
        dv1 = New DataView()

        'Bind the table to the view
        dv1.Table = dsProductSearchViewDataSet1.Product

        'Bind the view to the DataGrid
        Me.DataSource = dv1

        'Specify the necessary data objects to the DataGrid base class
        Me.SetGridProperties(daProductSearchViewDataAdapter1, dsProductSearchViewDataSet1)

        ' Listen the VScrollBar
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged


    End Sub

#Region "Design-Time Properties"
    ''' <summary>
    ''' Use this property to reference the data set that contains the 
    ''' specified DataTable.
    ''' 
    ''' </summary>
    <Browsable(False)> _
    <CategoryAttribute("Deklarit Work With ")> _
     Public Overridable Property DataSet() As RALBETO.ProductSearchViewDataSet
        Get
            Return dsProductSearchViewDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductSearchViewDataSet)
            ' Assigning a new data set changes what Fill and ReFill write into, and dv1 is
            ' rebound to its Product table; SetGridProperties is not called again.
            dsProductSearchViewDataSet1 = Value
            dv1.Table = dsProductSearchViewDataSet1.Product
        End Set
    End Property

    ''' <summary>
    ''' Use this property to reference the specified DataAdapter.
    ''' 
    ''' </summary>
    <Browsable(False)> _
    <CategoryAttribute("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductSearchViewDataAdapter
        Get
            Return daProductSearchViewDataAdapter1
        End Get
    End Property
    ''' <summary>
    ''' Use this property to reference the specified DataView.
    ''' 
    ''' </summary>
    <Browsable(False)> _
    <CategoryAttribute("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    ''' <summary>
    ''' Use this property to set the fill-by-paging behavior.
    ''' </summary>
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            ' Read at the moment of each Fill and ReFill: when False, Fill loads every
            ' matching row in one call and ReFill does nothing, so scrolling loads nothing and
            ' leaves m_StartRow where it is.
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            m_FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' Use this property to specify the maximum number of rows
    ''' to be fetched on each fill.
    ''' </summary>
    ''' 
    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            ' A new size affects the next FillPage call and the step added in the scroll
            ' handler, but rows already loaded are not fetched again. For example, after a
            ' Fill with 60, setting 100 makes the next trigger request rows 100 to 199, so
            ' rows 60 to 99 are never asked for.
            m_PageSize = Value
        End Set
    End Property

#End Region

#Region "Semi-generated Designer Code"
    ''' <summary>
    ''' Setting a parameter only stores it; the grid is not refilled until Fill is called, and a
    ''' ReFill before then would add a page selected by the new values to rows selected by the
    ''' old ones.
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

    ''' <summary>
    ''' Held as a 64-bit integer and passed as such to the adapter; like the other parameters it
    ''' takes effect at the next Fill.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterlngProductEANBarcode() As Int64
        Get
            Return m_ParameterlngProductEANBarcode
        End Get
        Set(ByVal Value As Int64)
            m_ParameterlngProductEANBarcode = Value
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

#End Region

    ''' <summary>
    ''' Runs when the control is laid out in its container. The DesignMode check keeps the
    ''' designer from building styles or reaching the data layer, so at design time the grid
    ''' shows no rows.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        If Not Me.DesignMode Then
            ' Styles are added before the first fill so the rows appear under the fixed
            ' columns from the start.
            Me.CreateGridTablesStyles()
            Me.myLoadData()
        End If
    End Sub

    ''' <summary>
    ''' When the base-class CreateTableStyles flag is False, no style is added here and the grid
    ''' keeps whatever table styles it already has.
    ''' </summary>
    Public Sub CreateGridTablesStyles()
        If Not Me.CreateTableStyles Then
            Exit Sub
        End If

        ' The grid itself is passed as the source of the colours and flags copied into the new
        ' style.
        Me.SetDataGridStyle(Me)

    End Sub

    ''' <summary>
    ''' When FillAtStartup is False, nothing is loaded at layout time and the owner must call
    ''' Fill itself, for example after setting the parameters.
    ''' </summary>
    Public Overridable Sub myLoadData()
        'Fill data if FillAtStartup is True
        If Me.FillAtStartup Then
            Me.Fill()
        End If
    End Sub

    ''' <summary>
    ''' Use this method to fill the data grid with the proper rows.
    ''' </summary>
    Public Overridable Sub Fill()
        ' Only Deklarit.Exception is caught and shown through ShowMessage; any other exception
        ' leaves this method, possibly after the data set has already been cleared.
        Try

            'Test just in case that no valid data access object has been specified 
            'Before filling attempt to refresh it
            If DataAdapterFactory.Provider IsNot Nothing Then
                ' Taking a fresh adapter before every fill lets a provider installed after
                ' construction take effect. ReFill does not do this, so later pages come from
                ' the adapter of the last Fill.
                daProductSearchViewDataAdapter1 = DataAdapterFactory.GetProductSearchViewDataAdapter()
            End If

            'Clear the dataset before the fill operation
            dsProductSearchViewDataSet1.Clear()
            ' Clearing and resetting together make the scroll handler count pages from the new
            ' result: the next trigger requests rows from PageSize on.
            m_StartRow = 0

            If FillByPage Then
                ' Start row 0 and PageSize rows: the first page of the result.
                daProductSearchViewDataAdapter1.FillPage(dsProductSearchViewDataSet1, m_ParameterstrProductPLUCode, m_ParameterlngProductEANBarcode, m_ParameterstrProductAccountingCode, 0, PageSize)
            Else

                ' The whole result is loaded at once; m_StartRow stays 0, and ReFill ignores
                ' it because FillByPage is False.
                daProductSearchViewDataAdapter1.Fill(dsProductSearchViewDataSet1, m_ParameterstrProductPLUCode, m_ParameterlngProductEANBarcode, m_ParameterstrProductAccountingCode)

            End If

        Catch dex As Deklarit.Exception

            Me.ShowMessage(dex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Use this method to refill the data grid with the next page.
    ''' </summary>
    ''' <param name="startRow">Sets the start row to fill from.</param>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        ' Loads the page that starts at startRow into the existing data set without clearing
        ' it, so the rows of earlier pages stay in the grid. With PageSize 60, ReFill(60) asks
        ' for rows 60 to 119. Called from the scroll handler; nothing happens when FillByPage
        ' is False.
        Try

            If Me.FillByPage Then
                daProductSearchViewDataAdapter1.FillPage(dsProductSearchViewDataSet1, m_ParameterstrProductPLUCode, m_ParameterlngProductEANBarcode, m_ParameterstrProductAccountingCode, startRow, PageSize)

            End If
        Catch dex As Deklarit.Exception

            Me.ShowMessage(dex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Loads the next page when the scroll bar reaches its last screenful. The test is Value +
    ''' LargeChange &gt;= Maximum: with Maximum 100 and LargeChange 20, Value 80 gives 100 and
    ''' triggers a load, while Value 79 gives 99 and does not.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only a sender whose exact type is VScrollBar passes; a type derived from it would be
        ' ignored.
        If Not sender.GetType().Equals(GetType(VScrollBar)) Then Return
        Dim scrollBar As ScrollBar = DirectCast(sender, ScrollBar)
        ' The position is saved before ReFill so it can be put back afterwards, since adding
        ' rows can change the bar's range.
        Dim oldValue As Integer = scrollBar.Value
        If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
            ' The page after m_StartRow is requested; if it brought any rows, the offset advances
            ' by a full page, whatever number of rows it returned.
            Dim loadedRows As Integer = dsProductSearchViewDataSet1.Product.Rows.Count
            Me.ReFill(m_StartRow + m_PageSize)
            If dsProductSearchViewDataSet1.Product.Rows.Count > loadedRows Then
                m_StartRow += m_PageSize
            End If
        End If

        ' Assigning a value different from the current one raises ValueChanged again,
        ' re-entering this handler with the restored position.
        scrollBar.Value = oldValue
    End Sub

    ''' <summary>
    ''' Adds the style only when the collection is empty, so styles set at design time or by an
    ''' earlier call are kept and repeated calls add no duplicates.
    ''' </summary>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()

            Me.TableStyles.Add(GetTableStyleProduct(dataGrid1))

        End If

    End Sub 'setDataGridStyle

    ''' <summary>
    ''' Builds one table style whose MappingName, Product, ties it to the table of that name;
    ''' each column style's MappingName must match a column of that table. Every column is
    ''' read-only.
    ''' </summary>
    Private Function GetTableStyleProduct(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim tsProduct As New DataGridTableStyle()
        tsProduct.MappingName = "Product"
        Dim tcsProduct1 As DataGridColumnStyle = Nothing

        tcsProduct1 = New DataGridTextBoxColumn()
        ' Numeric identifier columns are right-aligned, while text columns keep the default
        ' left alignment.
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tcsProduct1.HeaderText = "ID"
        tcsProduct1.MappingName = "ProductID"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 45
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        tcsProduct1.HeaderText = "Product PLU Code"
        tcsProduct1.MappingName = "ProductPLUCode"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 144
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tcsProduct1.HeaderText = "Product EAN Barcode"
        tcsProduct1.MappingName = "ProductEANBarcode"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 171
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        tcsProduct1.HeaderText = "Product Accounting Code"
        tcsProduct1.MappingName = "ProductAccountingCode"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 207
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tcsProduct1.HeaderText = "Product Type ID"
        tcsProduct1.MappingName = "ProductTypeID"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 135
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        tcsProduct1.HeaderText = "Product Type"
        tcsProduct1.MappingName = "ProductType"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 450
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        tcsProduct1.HeaderText = "Product Description"
        tcsProduct1.MappingName = "ProductDescription"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 450
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tcsProduct1.HeaderText = "Product Packaging ID"
        tcsProduct1.MappingName = "ProductPackagingID"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 180
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        tcsProduct1.HeaderText = "Product Packaging"
        tcsProduct1.MappingName = "ProductPackaging"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 450
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        ' DataGridBoolColumn shows the flag as a check box.
        tcsProduct1 = New DataGridBoolColumn()
        tcsProduct1.HeaderText = "Product Inactive"
        tcsProduct1.MappingName = "ProductInactive"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 144
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        ' F2 shows the value with two decimals, so 12.5 displays as 12.50 in the current
        ' culture's number format.
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Product Price"
        tcsProduct1.MappingName = "ProductPrice"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 117
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        ' The twenty price level columns share alignment, format and read-only setting; only
        ' their widths differ: 90 for levels 1 to 9 and 99 for levels 10 to 20.
        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl1"
        tcsProduct1.MappingName = "PriceLvl1"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl2"
        tcsProduct1.MappingName = "PriceLvl2"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl3"
        tcsProduct1.MappingName = "PriceLvl3"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl4"
        tcsProduct1.MappingName = "PriceLvl4"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl5"
        tcsProduct1.MappingName = "PriceLvl5"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl6"
        tcsProduct1.MappingName = "PriceLvl6"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl7"
        tcsProduct1.MappingName = "PriceLvl7"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl8"
        tcsProduct1.MappingName = "PriceLvl8"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl9"
        tcsProduct1.MappingName = "PriceLvl9"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 90
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl10"
        tcsProduct1.MappingName = "PriceLvl10"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl11"
        tcsProduct1.MappingName = "PriceLvl11"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl12"
        tcsProduct1.MappingName = "PriceLvl12"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl13"
        tcsProduct1.MappingName = "PriceLvl13"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl14"
        tcsProduct1.MappingName = "PriceLvl14"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl15"
        tcsProduct1.MappingName = "PriceLvl15"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl16"
        tcsProduct1.MappingName = "PriceLvl16"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl17"
        tcsProduct1.MappingName = "PriceLvl17"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl18"
        tcsProduct1.MappingName = "PriceLvl18"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl19"
        tcsProduct1.MappingName = "PriceLvl19"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        tcsProduct1 = New DataGridTextBoxColumn()
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        DirectCast(tcsProduct1, DataGridTextBoxColumn).Format = "F2"
        tcsProduct1.HeaderText = "Price Lvl20"
        tcsProduct1.MappingName = "PriceLvl20"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 99
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        ' The last column, again shown as a check box.
        tcsProduct1 = New DataGridBoolColumn()
        tcsProduct1.HeaderText = "Product Weight Based"
        tcsProduct1.MappingName = "ProductWeightBased"
        tcsProduct1.ReadOnly = True
        tcsProduct1.Width = 180
        tsProduct.GridColumnStyles.Add(tcsProduct1)

        ' The grid's own appearance is copied into the style when it is built in InitLayout;
        ' later changes to the grid's colours or fonts do not reach this style.
        tsProduct.AlternatingBackColor = dataGrid.AlternatingBackColor
        tsProduct.BackColor = dataGrid.BackColor
        tsProduct.ForeColor = dataGrid.ForeColor
        tsProduct.GridLineColor = dataGrid.GridLineColor
        tsProduct.HeaderBackColor = dataGrid.HeaderBackColor
        tsProduct.HeaderFont = dataGrid.HeaderFont
        tsProduct.HeaderForeColor = dataGrid.HeaderForeColor
        tsProduct.LinkColor = dataGrid.LinkColor
        tsProduct.SelectionBackColor = dataGrid.SelectionBackColor
        tsProduct.SelectionForeColor = dataGrid.SelectionForeColor
        tsProduct.AllowSorting = dataGrid.AllowSorting
        tsProduct.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tsProduct.GridLineStyle = dataGrid.GridLineStyle
        ' The grid's ReadOnly is copied to the table, while every column above is already
        ' read-only on its own.
        tsProduct.ReadOnly = dataGrid.ReadOnly
        tsProduct.RowHeadersVisible = dataGrid.RowHeadersVisible
        Return tsProduct
    End Function
End Class
