Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Deklarit.Components
Imports RALBETO
Public Class ProductCompanyTypeViewDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    ''' <summary>
    ''' Holds every loaded page, and dv1 shows its Product table; Fill clears it, while ReFill does
    ''' not.
    ''' </summary>
    Protected dsProductCompanyTypeViewDataSet1 As RALBETO.ProductCompanyTypeViewDataSet
    Protected daProductCompanyTypeViewDataAdapter1 As RALBETO.IProductCompanyTypeViewDataAdapter
    Protected dv1 As System.Data.DataView


    ''' <summary>
    ''' Company type passed to every Fill and FillPage call; it stays empty unless the property is
    ''' set before loading.
    ''' </summary>
    Protected m_ParameterstrCompanyType As String = ""

    ''' <summary>
    ''' When False, Fill loads all rows in one call and ReFill does nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Rows asked for per request; it is also the step by which m_StartRow moves on each scroll to
    ''' the bottom that loads rows.
    ''' </summary>
    Protected m_PageSize As Integer = 60 'predefined Pagesize
    ''' <summary>
    ''' Offset of the last page loaded. Fill resets it to 0 and the scroll handler advances it
    ''' when a page brings rows, so the first scroll-triggered page starts at PageSize.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Public Sub New()
        MyBase.New()

        ' Installs a default factory when none is set, so that the adapter below can be obtained.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory()
        End If
        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daProductCompanyTypeViewDataAdapter1 = RALBETO.DataAdapterFactory.GetProductCompanyTypeViewDataAdapter()
        End If

        dsProductCompanyTypeViewDataSet1 = New RALBETO.ProductCompanyTypeViewDataSet()

        dv1 = New System.Data.DataView()
        ' The grid is bound to a view over the Product table rather than to the data set, so rows
        ' added by later pages appear through the same view.
        dv1.Table = dsProductCompanyTypeViewDataSet1.Product()
        Me.DataSource = dv1

        Me.SetGridProperties(daProductCompanyTypeViewDataAdapter1, dsProductCompanyTypeViewDataSet1)
        ' Paging on scroll depends on this handler; without it only the first page is ever loaded.
        AddHandler Me.VertScrollBar.ValueChanged, New EventHandler(AddressOf VertScrollBar_ValueChanged)
    End Sub
#Region "Business Properties"

    <Category("Deklarit Work With "), _
    Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.ProductCompanyTypeViewDataSet
        Get
            Return dsProductCompanyTypeViewDataSet1
        End Get
        Set(ByVal Value As RALBETO.ProductCompanyTypeViewDataSet)
            dsProductCompanyTypeViewDataSet1 = Value
            dv1.Table = dsProductCompanyTypeViewDataSet1.Product()
        End Set
    End Property

    <Browsable(False), _
    Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IProductCompanyTypeViewDataAdapter
        Get
            Return daProductCompanyTypeViewDataAdapter1
        End Get
    End Property

    <Category("Deklarit Work With "), _
    Browsable(False)> _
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


    <CategoryAttribute("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrCompanyType() As String
        Get
            Return m_ParameterstrCompanyType
        End Get
        Set(ByVal Value As String)
            m_ParameterstrCompanyType = Value
        End Set
    End Property

#End Region


    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        ' Styles and data are skipped in the designer, so no data access runs at design time.
        If Not Me.DesignMode Then
            Me.CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub

    Public Sub CreateGridTablesStyles()
        ' Depends on the inherited CreateTableStyles flag; when it is off, the grid keeps whatever
        ' styles it already has.
        If CreateTableStyles = True Then
            SetDataGridStyle(Me)
        End If
    End Sub
    Public Overridable Sub myLoadData()
        ' Loading at startup depends on the inherited FillAtStartup flag; otherwise the caller
        ' must call Fill itself.
        If (FillAtStartup = True) Then
            Fill()
        End If
    End Sub
    Public Overridable Sub Fill()
        Try
            ' The adapter is fetched from the factory again on each Fill, so a provider set after
            ' construction is picked up.
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daProductCompanyTypeViewDataAdapter1 = _
                    RALBETO.DataAdapterFactory.GetProductCompanyTypeViewDataAdapter()
            End If
            ' Clearing the data set and resetting m_StartRow together restart paging from the
            ' first row.
            dsProductCompanyTypeViewDataSet1.Clear()
            m_StartRow = 0
            If (FillByPage = True) Then
                daProductCompanyTypeViewDataAdapter1.FillPage( _
                    dsProductCompanyTypeViewDataSet1 _
                    , m_ParameterstrCompanyType _
                    , 0 _
                    , PageSize)
            Else
                daProductCompanyTypeViewDataAdapter1.Fill( _
                dsProductCompanyTypeViewDataSet1 _
                , m_ParameterstrCompanyType _
                )
            End If

        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Requests PageSize rows starting at startRow into the same data set without clearing it.
    ''' Unlike Fill, it keeps the adapter it already holds.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage = True Then
                daProductCompanyTypeViewDataAdapter1.FillPage( _
                    dsProductCompanyTypeViewDataSet1 _
                    , m_ParameterstrCompanyType _
                    , startRow _
                    , PageSize)
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub


    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The type must be exactly VScrollBar, so a subclass sender is ignored.
        If sender.GetType().Equals(GetType(VScrollBar)) Then
            Dim scrollBar As VScrollBar = DirectCast(sender, VScrollBar)
            ' The position is saved before the fill, because adding rows changes the scroll range;
            ' it is put back afterwards so the view stays where the user was.
            Dim prevPosition As Integer = scrollBar.Value
            ' Near-bottom test. With Maximum 100, LargeChange 20 and Value 80, 80 + 20 >= 100
            ' holds, so with PageSize 60 and m_StartRow 0 the next request is rows 60 to 119.
            If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
                Dim loadedRows As Integer = dsProductCompanyTypeViewDataSet1.Product().Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsProductCompanyTypeViewDataSet1.Product().Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            scrollBar.Value = prevPosition
        End If
    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' A style is built only when none exists, so styles added earlier are kept and repeated
        ' calls add no duplicates.
        If TableStyles.Count = 0 Then
            TableStyles.Clear()

            'Add the new table styles.
            TableStyles.Add(Me.GetTableStyleProduct(dataGrid1))

        End If
    End Sub

    ''' <summary>
    ''' Builds a read-only style with ten columns. The settings of the passed grid are copied at the
    ''' end, because once this style applies, its own colours and flags are used instead of the
    ''' grid's.
    ''' </summary>
    Private Function GetTableStyleProduct(ByVal dataGrid As DataGrid) As DataGridTableStyle


        Dim tableStyle As New DataGridTableStyle()

        ' The grid uses this style only when its name matches the TableName of the table behind
        ' dv1.
        tableStyle.MappingName = "Product"

        Dim column As DataGridColumnStyle = Nothing

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Product PLU Code"
        ' Each MappingName must match a column of the Product table. A column with no matching
        ' name is not shown.
        column.MappingName = "ProductPLUCode"
        column.ReadOnly = True
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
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
        column.HeaderText = "Company Type"
        column.MappingName = "CompanyTypeDesc"
        column.ReadOnly = True
        column.Width = 450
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

        column = New DataGridTextBoxColumn()
        CType(column, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right

        ' Fixed-point with two decimals, so a price of 3.5 shows as 3.50.
        CType(column, DataGridTextBoxColumn).Format = ("F2")
        column.HeaderText = "Product Price"
        column.MappingName = "ProductPrice"
        column.ReadOnly = True
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)

        ' Bool columns show the two flag fields as check boxes.
        column = New DataGridBoolColumn()
        column.HeaderText = "Product Weight Based"
        column.MappingName = "ProductWeightBased"
        column.ReadOnly = True
        column.Width = 180
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridBoolColumn()
        column.HeaderText = "Product Inactive"
        column.MappingName = "ProductInactive"
        column.ReadOnly = True
        column.Width = 144
        tableStyle.GridColumnStyles.Add(column)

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
        ' Copies the grid's ReadOnly setting onto the whole table style, on top of the ReadOnly
        ' set on each column.
        tableStyle.ReadOnly = dataGrid.ReadOnly
        tableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return tableStyle
    End Function

End Class
