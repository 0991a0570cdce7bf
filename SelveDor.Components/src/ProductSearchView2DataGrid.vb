Imports RALBETO
Imports SMS.Data
Imports SMS.Data.BLL
Imports SMS.Data.Utility
Imports System.Windows.Forms
Imports Deklarit.Components
Imports Deklarit.Resources

''' <summary>
''' Shows product search results in a read-only grid bound, through a DataView, to the Product
''' table of a dataset that a factory-supplied adapter fills using five filter values. At run
''' time, layout builds the column styles and, when FillAtStartup is set, calls Fill, which
''' clears the dataset and loads the first page. Each time the vertical scroll bar reaches its
''' bottom, ReFill loads the next page into the same dataset without clearing it, and the scroll
''' handler advances a shared start-row counter by one page if rows came. Fill and ReFill read
''' the filter fields directly, so the parameter properties must be set before either is called.
''' </summary>
Public Class ProductSearchView2DataGrid
    Inherits DeklaritDataGrid

    ''' <summary>
    ''' Holds every row fetched so far; Fill clears it, but ReFill keeps earlier pages and adds
    ''' to them.
    ''' </summary>
    Protected dsProductSearchView2DataSet1 As RALBETO.ProductSearchView2DataSet
    ''' <summary>
    ''' Taken from the factory in the constructor and again at the start of each Fill; ReFill
    ''' uses whichever instance was set last.
    ''' </summary>
    Protected daProductSearchView2DataAdapter1 As RALBETO.IProductSearchView2DataAdapter

    ''' <summary>
    ''' The grid's DataSource is this view, not the table itself, so the grid displays whatever
    ''' the view exposes of the Product table.
    ''' </summary>
    Protected dv1 As DataView

    ''' <summary>
    ''' These five filter values are passed in this order to both Fill and FillPage; the
    ''' defaults are empty strings, zero and False.
    ''' </summary>
    Protected m_ParameterstrProductPLUCode As String = ""
    Protected m_ParameterstrProductDescription As String = ""
    Protected m_ParameterlngProductEANBarcode As Long = 0
    Protected m_ParameterstrProductAccountingCode As String = ""
    Protected m_ParameterblnInactive As Boolean = False

    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the last page loaded. Fill resets it to 0 and each scroll to the bottom that loads
    ''' rows adds m_PageSize, so with 60 rows per page the pages start at 0, 60, 120 and so on.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Public Sub New()
        MyBase.New()
        ' A SimpleDataAdapterFactory is installed only when no provider exists yet, so a
        ' provider configured earlier is kept.
        If DataAdapterFactory.Provider Is Nothing Then
            DataAdapterFactory.Provider = New SimpleDataAdapterFactory
        End If

        If Not DataAdapterFactory.Provider Is Nothing Then
            daProductSearchView2DataAdapter1 = RALBETO.DataAdapterFactory.GetProductSearchView2DataAdapter()
        End If

        dsProductSearchView2DataSet1 = New RALBETO.ProductSearchView2DataSet
        dv1 = New DataView

        ' The view must point at the dataset's Product table before it becomes the DataSource,
        ' so the grid binds to that table's columns.
        dv1.Table = dsProductSearchView2DataSet1.Product
        DataSource = dv1


        ' Hands the adapter and dataset to the base grid.
        SetGridProperties(daProductSearchView2DataAdapter1, dsProductSearchView2DataSet1)

        ' This handler drives paging; without it only the first page would ever load.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

    ''' <summary>
    ''' Hidden from the designer's property grid and only used from code.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property DataSet() As RALBETO.ProductSearchView2DataSet
        Get
            Return dsProductSearchView2DataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductSearchView2DataSet)
            dsProductSearchView2DataSet1 = Value
            dv1.Table = dsProductSearchView2DataSet1.Product
        End Set
    End Property


    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductSearchView2DataAdapter
        Get
            Return daProductSearchView2DataAdapter1
        End Get
    End Property

    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    ''' <summary>
    ''' The DefaultValue attributes match the field initializers, so the designer treats the
    ''' initial values as defaults.
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            m_FillByPage = Value
        End Set
    End Property

    ''' <summary>
    ''' Read on every FillPage call and every scroll step, so changing it after a Fill makes
    ''' later offsets grow by the new size.
    ''' </summary>
    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            m_PageSize = Value
        End Set
    End Property


    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductPLUCode() As String
        Get
            Return m_ParameterstrProductPLUCode
        End Get
        Set(ByVal Value As String)
            m_ParameterstrProductPLUCode = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductDescription() As String
        Get
            Return m_ParameterstrProductDescription
        End Get
        Set(ByVal Value As String)
            m_ParameterstrProductDescription = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterlngProductEANBarcode() As Long
        Get
            Return m_ParameterlngProductEANBarcode
        End Get
        Set(ByVal Value As Long)
            m_ParameterlngProductEANBarcode = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrProductAccountingCode() As String
        Get
            Return m_ParameterstrProductAccountingCode
        End Get
        Set(ByVal Value As String)
            m_ParameterstrProductAccountingCode = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnInactive() As Boolean
        Get
            Return m_ParameterblnInactive
        End Get
        Set(ByVal Value As Boolean)
            m_ParameterblnInactive = Value
        End Set
    End Property

    ''' <summary>
    ''' The DesignMode check keeps the designer from building styles or querying data while the
    ''' form is being edited.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        If Not Me.DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless CreateTableStyles is set.
    ''' </summary>
    Public Sub CreateGridTablesStyles()
        If Me.CreateTableStyles Then SetDataGridStyle(Me)
    End Sub

    Overridable Sub myLoadData()
        If Me.FillAtStartup Then Fill()
    End Sub


    ''' <summary>
    ''' Gets the adapter again so a provider changed after construction is used. It clears the
    ''' dataset and resets the start row so scroll paging begins from the first page. When
    ''' FillByPage is False, every matching row is loaded in a single call. Only
    ''' Deklarit.Exception is caught and shown as a message; other exceptions reach the caller.
    ''' </summary>
    Overridable Sub Fill()
        Try

            If Not DataAdapterFactory.Provider Is Nothing Then
                daProductSearchView2DataAdapter1 = RALBETO.DataAdapterFactory.GetProductSearchView2DataAdapter()
            End If
            dsProductSearchView2DataSet1.Clear()
            m_StartRow = 0
            If FillByPage Then
                daProductSearchView2DataAdapter1.FillPage(dsProductSearchView2DataSet1, m_ParameterstrProductPLUCode, m_ParameterstrProductDescription, m_ParameterlngProductEANBarcode, m_ParameterstrProductAccountingCode, m_ParameterblnInactive, 0, PageSize)
            Else
                daProductSearchView2DataAdapter1.Fill(dsProductSearchView2DataSet1, m_ParameterstrProductPLUCode, m_ParameterstrProductDescription, m_ParameterlngProductEANBarcode, m_ParameterstrProductAccountingCode, m_ParameterblnInactive)
            End If
        Catch adapterException As Deklarit.Exception
            ShowMessage(adapterException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when FillByPage is False, so a full, unpaged fill is never extended by
    ''' scrolling. The dataset is not cleared, so the new page joins the rows already shown.
    ''' </summary>
    Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                daProductSearchView2DataAdapter1.FillPage(dsProductSearchView2DataSet1, m_ParameterstrProductPLUCode, m_ParameterstrProductDescription, m_ParameterlngProductEANBarcode, m_ParameterstrProductAccountingCode, m_ParameterblnInactive, startRow, PageSize)
            End If
        Catch adapterException As Deklarit.Exception
            ShowMessage(adapterException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only scroll bars whose exact type is VScrollBar. The bottom test adds
    ''' LargeChange because Value stops one visible page short of Maximum. For example, with
    ''' Maximum 100 and LargeChange 20, a Value of 80 gives 80 + 20 &gt;= 100, so the next page
    ''' is requested.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim scrollBar As ScrollBar = CType(sender, ScrollBar)
            ' The value is captured before ReFill so it can be put back once the new rows have
            ' changed the scroll range.
            Dim position As Integer = scrollBar.Value
            If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
                Dim loadedRows As Integer = dsProductSearchView2DataSet1.Product.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsProductSearchView2DataSet1.Product.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            scrollBar.Value = position
        End If

    End Sub


    ''' <summary>
    ''' A style is added only when the collection is empty, so table styles that already exist
    ''' are left as they are.
    ''' </summary>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            TableStyles.Add(GetTableStyleProduct(dataGrid1))
        End If
    End Sub

    ''' <summary>
    ''' MappingName must equal the DataTable's name, and each column's MappingName must equal a
    ''' column name; a style that matches no table is not applied. Every column is made
    ''' read-only.
    ''' </summary>
    Private Function GetTableStyleProduct(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim tableStyle As New DataGridTableStyle

        tableStyle.MappingName = "Product"

        Dim column As DataGridColumnStyle = Nothing

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = System.Windows.Forms.HorizontalAlignment.Right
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
        CType(column, DataGridTextBoxColumn).Alignment = System.Windows.Forms.HorizontalAlignment.Right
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
        column.HeaderText = "Product Type"
        column.MappingName = "ProductType"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        column.HeaderText = "Product Packaging"
        column.MappingName = "ProductPackaging"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        ' The weight-based flag is shown as a check box instead of text.
        column = New DataGridBoolColumn
        column.HeaderText = "Product Weight Based"
        column.MappingName = "ProductWeightBased"
        column.ReadOnly = True
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn
        CType(column, DataGridTextBoxColumn).Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ' Shows the price with two decimals, so a value of 3.5 appears as 3.50.
        CType(column, DataGridTextBoxColumn).Format = "F2"
        column.HeaderText = "Product Price"
        column.MappingName = "ProductPrice"
        column.ReadOnly = True
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)

        ' Once a table style is applied, its colours are used instead of the grid's own, so
        ' they are copied from the grid to keep the grid's appearance.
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

        ' These behaviour settings are copied once, when the style is built, so changing them
        ' on the grid afterwards does not affect this style.
        tableStyle.AllowSorting = dataGrid.AllowSorting
        tableStyle.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tableStyle.GridLineStyle = dataGrid.GridLineStyle
        tableStyle.ReadOnly = dataGrid.ReadOnly
        tableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible


        Return tableStyle
    End Function

End Class
