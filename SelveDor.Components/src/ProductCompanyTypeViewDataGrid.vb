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


        Dim ts1 As New DataGridTableStyle()

        ' The grid uses this style only when its name matches the TableName of the table behind
        ' dv1.
        ts1.MappingName = "Product"

        Dim temp As DataGridColumnStyle = Nothing

        temp = New DataGridTextBoxColumn()
        temp.HeaderText = "Product PLU Code"
        ' Each MappingName must match a column of the Product table. A column with no matching
        ' name is not shown.
        temp.MappingName = "ProductPLUCode"
        temp.ReadOnly = True
        temp.Width = 144
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridTextBoxColumn()
        CType(temp, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        temp.HeaderText = "Product EAN Barcode"
        temp.MappingName = "ProductEANBarcode"
        temp.ReadOnly = True
        temp.Width = 171
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridTextBoxColumn()
        temp.HeaderText = "Product Description"
        temp.MappingName = "ProductDescription"
        temp.ReadOnly = True
        temp.Width = 450
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridTextBoxColumn()
        temp.HeaderText = "Cyhper Type"
        temp.MappingName = "CyhperType"
        temp.ReadOnly = True
        temp.Width = 180
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridTextBoxColumn()
        temp.HeaderText = "Company Type"
        temp.MappingName = "CompanyTypeDesc"
        temp.ReadOnly = True
        temp.Width = 450
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridTextBoxColumn()
        temp.HeaderText = "Product Type"
        temp.MappingName = "ProductType"
        temp.ReadOnly = True
        temp.Width = 450
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridTextBoxColumn()
        temp.HeaderText = "Product Packaging"
        temp.MappingName = "ProductPackaging"
        temp.ReadOnly = True
        temp.Width = 450
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridTextBoxColumn()
        CType(temp, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right

        ' Fixed-point with two decimals, so a price of 3.5 shows as 3.50.
        CType(temp, DataGridTextBoxColumn).Format = ("F2")
        temp.HeaderText = "Product Price"
        temp.MappingName = "ProductPrice"
        temp.ReadOnly = True
        temp.Width = 117
        ts1.GridColumnStyles.Add(temp)

        ' Bool columns show the two flag fields as check boxes.
        temp = New DataGridBoolColumn()
        temp.HeaderText = "Product Weight Based"
        temp.MappingName = "ProductWeightBased"
        temp.ReadOnly = True
        temp.Width = 180
        ts1.GridColumnStyles.Add(temp)

        temp = New DataGridBoolColumn()
        temp.HeaderText = "Product Inactive"
        temp.MappingName = "ProductInactive"
        temp.ReadOnly = True
        temp.Width = 144
        ts1.GridColumnStyles.Add(temp)

        ts1.AlternatingBackColor = dataGrid.AlternatingBackColor
        ts1.BackColor = dataGrid.BackColor
        ts1.ForeColor = dataGrid.ForeColor
        ts1.GridLineColor = dataGrid.GridLineColor
        ts1.HeaderBackColor = dataGrid.HeaderBackColor
        ts1.HeaderFont = dataGrid.HeaderFont
        ts1.HeaderForeColor = dataGrid.HeaderForeColor
        ts1.LinkColor = dataGrid.LinkColor
        ts1.SelectionBackColor = dataGrid.SelectionBackColor
        ts1.SelectionForeColor = dataGrid.SelectionForeColor


        ts1.AllowSorting = dataGrid.AllowSorting
        ts1.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        ts1.GridLineStyle = dataGrid.GridLineStyle
        ' Copies the grid's ReadOnly setting onto the whole table style, on top of the ReadOnly
        ' set on each column.
        ts1.ReadOnly = dataGrid.ReadOnly
        ts1.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return ts1
    End Function

End Class
