Option Strict On
Option Explicit On
Imports System.Windows.Forms
Imports Deklarit.WinHelper
Imports RALBETO

''' <summary>
''' Read-only grid of report orders that are filtered by company name and an order-date range. The
''' constructor binds the grid to a DataView over the Orders table and hooks the scroll bar.
''' InitLayout then styles the grid and runs the first Fill. Each time the user scrolls near the
''' bottom, ReFill requests the next page of PageSize rows.
''' </summary>
Public Class CustomerSalesRptViewDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    ''' <summary>
    ''' Holds the rows that are loaded; Fill clears it, while ReFill adds pages to it without
    ''' clearing.
    ''' </summary>
    Protected dsCustomerSalesRptViewDataSet1 As RALBETO.CustomerSalesRptViewDataSet
    ''' <summary>
    ''' Comes from DataAdapterFactory in the constructor and is fetched again at the start of every
    ''' Fill.
    ''' </summary>
    Protected daCustomerSalesRptViewDataAdapter1 As RALBETO.ICustomerSalesRptViewDataAdapter
    ''' <summary>
    ''' The grid's DataSource; its Table is the data set's Orders table, so rows the adapter adds to
    ''' that table appear in the grid.
    ''' </summary>
    Protected dv1 As DataView
    'Parameters for the data adapter
    Protected m_ParameterstrCompanyName As String = ""
    ''' <summary>
    ''' Both date bounds default to the moment the control is constructed, so an unset range covers
    ''' almost no time. The three parameter fields are read on every Fill and ReFill, so changing
    ''' them has no effect until Fill is called again.
    ''' </summary>
    Protected m_ParameterdtStartOrderDate As DateTime = DateTime.Now
    Protected m_ParameterdtEndOrderDate As DateTime = DateTime.Now
    ''' <summary>
    ''' When False, Fill loads every matching row in one call and scrolling never loads more.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    'startRow is used for getting data through VScrollBar
    Protected m_StartRow As Integer = 0

#Region " Constructor "
    Public Sub New()
        MyBase.New()

        ' A SimpleDataAdapterFactory is installed only when no provider exists yet, so a provider
        ' set earlier elsewhere is kept.
        If DataAdapterFactory.Provider Is Nothing Then
            DataAdapterFactory.Provider = New SimpleDataAdapterFactory()
        End If

        If Not (DataAdapterFactory.Provider Is Nothing) Then
            'Create data adapter by using data adapter factory
            daCustomerSalesRptViewDataAdapter1 = DataAdapterFactory.GetCustomerSalesRptViewDataAdapter
        End If
        'Initialize
        dsCustomerSalesRptViewDataSet1 = New RALBETO.CustomerSalesRptViewDataSet()
        dv1 = New DataView()
        dv1.Table = dsCustomerSalesRptViewDataSet1.Orders
        ' The grid binds to the view rather than to the data set directly.
        Me.DataSource = dv1
        'Set necessary properties
        SetGridProperties(CType(daCustomerSalesRptViewDataAdapter1, IDataAdapter), dsCustomerSalesRptViewDataSet1)

        'Delegates
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' The setter replaces the field and rebinds dv1 to the new set's Orders table.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.CustomerSalesRptViewDataSet
        Get
            Return dsCustomerSalesRptViewDataSet1
        End Get
        Set(ByVal Value As RALBETO.CustomerSalesRptViewDataSet)
            dsCustomerSalesRptViewDataSet1 = Value
            dv1.Table = dsCustomerSalesRptViewDataSet1.Orders
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.ICustomerSalesRptViewDataAdapter
        Get
            Return daCustomerSalesRptViewDataAdapter1
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property
    ''' <summary>
    ''' The designer default of True matches the field's initial value.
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
    ''' Number of rows requested per page. It is also the step that the scroll handler adds to
    ''' m_StartRow.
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
    Public Overridable Property ParameterstrCompanyName() As String
        Get
            Return m_ParameterstrCompanyName
        End Get
        Set(ByVal Value As String)
            m_ParameterstrCompanyName = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtStartOrderDate() As DateTime
        Get
            Return m_ParameterdtStartOrderDate
        End Get
        Set(ByVal Value As DateTime)
            m_ParameterdtStartOrderDate = Value
        End Set
    End Property

    <System.ComponentModel.Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtEndOrderDate() As DateTime
        Get
            Return m_ParameterdtEndOrderDate
        End Get
        Set(ByVal Value As DateTime)
            m_ParameterdtEndOrderDate = Value
        End Set
    End Property

#End Region

#Region " Methods "
    ''' <summary>
    ''' Styling and loading are skipped in design mode, so the form designer never queries the data
    ''' source.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        If Not (Me.DesignMode) Then
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub
    'Create Data Grid Table Styles
    Public Sub CreateGridTablesStyles()
        ' CreateTableStyles is a base-grid switch; when it is False, any styles already on the
        ' grid are left as they are.
        If (CreateTableStyles) Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Public Overridable Sub myLoadData()
        ' FillAtStartup is a base-grid flag; when it is False, rows appear only after a caller
        ' runs Fill.
        If FillAtStartup Then
            Fill()
        End If
    End Sub

    Public Overridable Sub Fill()
        Try
            ' Getting the adapter again lets a provider swapped in after construction take effect
            ' on the next load.
            If Not (DataAdapterFactory.Provider Is Nothing) Then
                daCustomerSalesRptViewDataAdapter1 = DataAdapterFactory.GetCustomerSalesRptViewDataAdapter
            End If
            dsCustomerSalesRptViewDataSet1.Clear()
            ' Resetting to row 0 makes paging start over after the clear, so the next scroll page
            ' begins at PageSize.
            m_StartRow = 0
            If FillByPage Then
                ' Loads only the first page, rows 0 up to PageSize. Later pages arrive through
                ' ReFill.
                Me.daCustomerSalesRptViewDataAdapter1.FillPage(dsCustomerSalesRptViewDataSet1, m_ParameterstrCompanyName, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate, 0, PageSize)
            Else
                Me.daCustomerSalesRptViewDataAdapter1.Fill(dsCustomerSalesRptViewDataSet1, m_ParameterstrCompanyName, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate)
            End If
        Catch ex As Deklarit.Exception
            ' Only Deklarit.Exception is caught and shown as a message; other exceptions propagate
            ' to the caller.
            Me.ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when FillByPage is False. Unlike Fill, it neither clears the data set nor gets
    ''' the adapter again, so the requested page is loaded next to the rows already present.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                Me.daCustomerSalesRptViewDataAdapter1.FillPage(dsCustomerSalesRptViewDataSet1, m_ParameterstrCompanyName, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate, startRow, PageSize)
            End If
        Catch ex As Deklarit.Exception
            Me.ShowMessage(ex.Message)
        End Try
    End Sub


    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The type must be exactly VScrollBar; a subclass would not match.
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim vertBar As ScrollBar
            vertBar = CType(sender, ScrollBar)
            Dim value As Integer
            value = vertBar.Value
            ' Fires when the thumb's visible span reaches the end of the range. For example, with
            ' Maximum 100 and LargeChange 20, a Value of 80 or more triggers the load. With
            ' PageSize 60, the first trigger requests rows 60 to 119 and moves m_StartRow from 0 to
            ' 60 only if rows came.
            If vertBar.Value + vertBar.LargeChange >= vertBar.Maximum Then
                Dim loadedRows As Integer = dsCustomerSalesRptViewDataSet1.Orders.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsCustomerSalesRptViewDataSet1.Orders.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' Putting back the value read before the load keeps the thumb where the user left it
            ' after the grid gains rows.
            vertBar.Value = value
        End If
    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' A style is built only when the collection is empty, so styles defined in the designer or
        ' added earlier win.
        If (TableStyles.Count = 0) Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleOrders(dataGrid1))
        End If
    End Sub

    Private Function GetTableStyleOrders(ByVal sourceGrid As DataGrid) As DataGridTableStyle
        Dim ts As DataGridTableStyle
        ts = New DataGridTableStyle()
        ' This must equal the bound table's name, or the grid ignores the style and shows default
        ' columns.
        ts.MappingName = "Orders"

        Dim cs As DataGridColumnStyle = Nothing

        cs = New DataGridTextBoxColumn()
        cs.Alignment = HorizontalAlignment.Right
        cs.HeaderText = "Order ID"
        ' Each column's MappingName must match a column name in the Orders table for that column
        ' to show.
        cs.MappingName = "OrderID"
        cs.ReadOnly = True
        cs.Width = 72
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn()
        cs.HeaderText = "Order No"
        cs.MappingName = "OrderNo"
        cs.ReadOnly = True
        cs.Width = 90
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn()
        cs.HeaderText = "Company Name"
        cs.MappingName = "CompanyName"
        cs.ReadOnly = True
        cs.Width = 450
        ts.GridColumnStyles.Add(cs)

        Dim dgcsOrderedDate As DataGridDateTimePickerColumn
        dgcsOrderedDate = New DataGridDateTimePickerColumn()
        ' Displays the day without a leading zero, a two-digit month, a four-digit year and a
        ' 12-hour time with an AM/PM marker.
        dgcsOrderedDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        dgcsOrderedDate.Picker.Format = DateTimePickerFormat.Custom
        cs = dgcsOrderedDate
        cs.HeaderText = "Ordered Date"
        cs.MappingName = "OrderedDate"
        cs.ReadOnly = True
        cs.Width = 153
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn()
        cs.Alignment = HorizontalAlignment.Right
        Dim textColumn As DataGridTextBoxColumn
        textColumn = CType(cs, DataGridTextBoxColumn)
        ' Fixed-point with two decimals, so 12.5 displays as 12.50.
        textColumn.Format = "F2"
        cs.HeaderText = "Order Total Weight"
        cs.MappingName = "OrderTotalWeight"
        cs.ReadOnly = True
        cs.Width = 162
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridTextBoxColumn()
        cs.Alignment = HorizontalAlignment.Right
        textColumn = CType(cs, DataGridTextBoxColumn)
        textColumn.Format = "F2"
        cs.HeaderText = "Order Total Cost"
        cs.MappingName = "OrderTotalCost"
        cs.ReadOnly = True
        cs.Width = 144
        ts.GridColumnStyles.Add(cs)

        cs = New DataGridBoolColumn()
        cs.HeaderText = "Order Inactive"
        cs.MappingName = "OrderInactive"
        cs.ReadOnly = True
        cs.Width = 126
        ts.GridColumnStyles.Add(cs)
        ' Copies the grid's own appearance into the style, because the grid draws a mapped table
        ' with its style's settings rather than its own.
        ts.AlternatingBackColor = sourceGrid.AlternatingBackColor
        ts.BackColor = sourceGrid.BackColor
        ts.ForeColor = sourceGrid.ForeColor
        ts.GridLineColor = sourceGrid.GridLineColor
        ts.HeaderBackColor = sourceGrid.HeaderBackColor
        ts.HeaderFont = sourceGrid.HeaderFont
        ts.HeaderForeColor = sourceGrid.HeaderForeColor
        ts.LinkColor = sourceGrid.LinkColor
        ts.SelectionBackColor = sourceGrid.SelectionBackColor
        ts.SelectionForeColor = sourceGrid.SelectionForeColor
        ts.AllowSorting = sourceGrid.AllowSorting
        ts.ColumnHeadersVisible = sourceGrid.ColumnHeadersVisible
        ts.GridLineStyle = sourceGrid.GridLineStyle
        ts.ReadOnly = sourceGrid.ReadOnly
        ts.RowHeadersVisible = sourceGrid.RowHeadersVisible
        Return ts
    End Function
#End Region

End Class
