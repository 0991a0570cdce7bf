Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Represent a particular DataGird component.
''' </summary>
''' <remarks>The DataGrid component provide all functions to access the database table.
''' </remarks>
Public Class CompanyExceptionsDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    ''' <summary>
    ''' Holds the rows the grid shows; Fill clears it and reloads it, while ReFill loads more pages
    ''' into it without clearing.
    ''' </summary>
    Protected dsCompanyExceptionsDataSet1 As RALBETO.CompanyExceptionsDataSet
    ''' <summary>
    ''' Taken from RALBETO.DataAdapterFactory in the constructor and fetched again at the start of every
    ''' Fill, so a provider installed after construction is used on the next Fill.
    ''' </summary>
    Protected daCompanyExceptionsDataAdapter1 As RALBETO.ICompanyExceptionsDataAdapter
    ''' <summary>
    ''' Bound as the grid's DataSource and tied to the ProductException table, so rows loaded into
    ''' the data set appear without any rebinding.
    ''' </summary>
    Protected dv1 As DataView
    ''' <summary>
    ''' Passed unchanged as the company filter to both FillPage and Fill; set it and
    ''' ParameterlngProductID before calling Fill for them to apply.
    ''' </summary>
    Protected m_ParameterlngCompanyID As Integer = 0
    Protected m_ParameterlngProductID As Integer = 0
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Rows per page: ReFill requests this many and the scroll handler advances m_StartRow by it.
    ''' Keep the initial value equal to the DefaultValue(60) on PageSize, because the designer
    ''' leaves out of generated code any value equal to the default.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Start row of the page loaded most recently. Fill resets it to 0, and each scroll near the
    ''' bottom that loads rows adds m_PageSize, giving 60, 120, 180 with the default page size.
    ''' </summary>
    Protected m_StartRow As Integer = 0
    Public Sub New()

        ' When no factory has been installed, a SimpleDataAdapterFactory becomes the shared
        ' provider, and every later DataAdapterFactory call in the process uses it too.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If

        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daCompanyExceptionsDataAdapter1 = RALBETO.DataAdapterFactory.GetCompanyExceptionsDataAdapter
        End If
        dsCompanyExceptionsDataSet1 = New RALBETO.CompanyExceptionsDataSet

        dv1 = New DataView
        dv1.Table = dsCompanyExceptionsDataSet1.ProductException
        Me.DataSource = dv1

        ' SetGridProperties is inherited and receives the same adapter and data set the grid loads
        ' from.
        SetGridProperties(daCompanyExceptionsDataAdapter1, dsCompanyExceptionsDataSet1)
        ' This handler on the grid's vertical scroll bar drives the page-by-page loading.
        AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.CompanyExceptionsDataSet
        Get
            Return dsCompanyExceptionsDataSet1
        End Get
        Set(ByVal Value As RALBETO.CompanyExceptionsDataSet)
            ' Replacing the set changes what Fill and ReFill load, and dv1 is pointed at the
            ' ProductException table of the new set so the grid shows that table.
            dsCompanyExceptionsDataSet1 = Value
            dv1.Table = dsCompanyExceptionsDataSet1.ProductException
        End Set
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.ICompanyExceptionsDataAdapter
        Get
            Return daCompanyExceptionsDataAdapter1
        End Get
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    ''' <summary>
    ''' When False, Fill loads all matching rows in one call and ReFill does nothing, so scrolling
    ''' never fetches more rows.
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

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            m_PageSize = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterlngCompanyID() As Integer
        Get
            Return m_ParameterlngCompanyID
        End Get
        Set(ByVal Value As Integer)
            m_ParameterlngCompanyID = Value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterlngProductID() As Integer
        Get
            Return m_ParameterlngProductID
        End Get
        Set(ByVal Value As Integer)
            m_ParameterlngProductID = Value
        End Set
    End Property

    ''' <summary>
    ''' Loading is skipped in design mode, so the designer never calls the adapter. Table styles are
    ''' built before the first Fill, so the columns are already styled when rows arrive.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        If Not Me.DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub

    Public Sub CreateGridTablesStyles()
        ' CreateTableStyles is an inherited switch. When it is off, the grid keeps any styles it
        ' already has or falls back to the DataGrid's generated columns.
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Public Overridable Sub myLoadData()
        ' FillAtStartup comes from the base class; when it is off, nothing is loaded until Fill is
        ' called.
        If MyBase.FillAtStartup Then
            Fill()
        End If
    End Sub

    Public Overridable Sub Fill()
        Try
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daCompanyExceptionsDataAdapter1 = RALBETO.DataAdapterFactory.GetCompanyExceptionsDataAdapter
            End If
            ' Clearing the set and zeroing m_StartRow make Fill a full restart: the first page
            ' covers rows 0 to PageSize-1, and the next page triggered by scrolling starts at
            ' PageSize.
            dsCompanyExceptionsDataSet1.Clear()
            Me.m_StartRow = 0
            If FillByPage Then
                daCompanyExceptionsDataAdapter1.FillPage(dsCompanyExceptionsDataSet1, Me.m_ParameterlngCompanyID, Me.m_ParameterlngProductID, 0, Me.PageSize)
            Else
                daCompanyExceptionsDataAdapter1.Fill(dsCompanyExceptionsDataSet1, Me.m_ParameterlngCompanyID, Me.m_ParameterlngProductID)
            End If
        Catch ex As Deklarit.Exception
            ' Only Deklarit.Exception is caught and shown as a message; any other exception
            ' reaches the caller.
            ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the page starting at startRow into the existing data set without clearing it, so
    ''' earlier pages stay in the grid. Unlike Fill, it reuses the current adapter, and it does
    ''' nothing when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If Me.FillByPage Then
                daCompanyExceptionsDataAdapter1.FillPage(dsCompanyExceptionsDataSet1, Me.m_ParameterlngCompanyID, Me.m_ParameterlngProductID, startRow, Me.PageSize)
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub

    Private Sub VertScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The exact type comparison means a sender that is a subclass of VScrollBar is not
        ' handled.
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim scrollBar As ScrollBar = CType(sender, ScrollBar)
            Dim current As Integer = scrollBar.Value
            ' True once the visible window reaches the end of the scroll range. Example: Maximum
            ' 100, LargeChange 20 and Value 80 give 100 >= 100, so the page starting at m_StartRow
            ' + m_PageSize is requested, which is row 60 right after a Fill.
            If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
                Dim loadedRows As Integer = dsCompanyExceptionsDataSet1.ProductException.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsCompanyExceptionsDataSet1.ProductException.Rows.Count > loadedRows Then
                    Me.m_StartRow += Me.m_PageSize
                End If
            End If
            'Restore scrollbar value
            scrollBar.Value = current
        End If
    End Sub

    ''' <summary>
    ''' A style is added only when the grid has none, so styles made in the designer or by an
    ''' earlier call are kept and repeated calls add no duplicate.
    ''' </summary>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)

        ' Setup the DataGridTableStyle for the ProductException table.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleProductException(dataGrid1))
        End If

    End Sub

    ''' <summary>
    ''' Builds the ProductException style with every column read-only. Each column's MappingName
    ''' must equal a column name in that table, and the style's MappingName must equal the table
    ''' name; otherwise the grid ignores the style and generates its own columns.
    ''' </summary>
    Private Function GetTableStyleProductException(ByVal dataGrid As DataGrid) As DataGridTableStyle

        ' Create a new DataGridTableStyle for the ProductException table.
        Dim tableStyleProductException As New DataGridTableStyle()

        ' Configure the new table style to use for the ProductException table.
        tableStyleProductException.MappingName = "ProductException"

        ' Create a new DataGridColumnStyle reference and a DataGridTextBoxColumn to 
        ' configure for each column to show in the DataGrid component.
        Dim columnStyle As DataGridColumnStyle

        ' DataGridTextBoxColumn will be used for most of the columns. It requires 
        ' only that its MappingName be set and that a HeaderText be created before 
        ' adding it to the GridColumnStyles collection. Column widths may be adjusted 
        ' to prevent truncation of long column headers.

        columnStyle = New DataGridTextBoxColumn()
        columnStyle.Alignment = HorizontalAlignment.Right
        columnStyle.HeaderText = "Company ID"
        columnStyle.MappingName = "CompanyID"
        columnStyle.ReadOnly = True
        columnStyle.Width = 90
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        columnStyle = New DataGridTextBoxColumn()
        columnStyle.Alignment = HorizontalAlignment.Right
        columnStyle.HeaderText = "Product ID"
        columnStyle.MappingName = "ProductID"
        columnStyle.ReadOnly = True
        columnStyle.Width = 90
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        columnStyle = New DataGridTextBoxColumn()
        columnStyle.HeaderText = "Product PLU Code"
        columnStyle.MappingName = "ProductPLUCode"
        columnStyle.ReadOnly = True
        columnStyle.Width = 144
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        columnStyle = New DataGridTextBoxColumn()
        columnStyle.HeaderText = "Product Description"
        columnStyle.MappingName = "ProductDescription"
        columnStyle.ReadOnly = True
        columnStyle.Width = 450
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        columnStyle = New DataGridTextBoxColumn()
        columnStyle.Alignment = HorizontalAlignment.Right
        ' F2 shows two decimal places, so 12.5 appears as 12.50 and 3.456 as 3.46.
        CType(columnStyle, DataGridTextBoxColumn).Format = "F2"
        columnStyle.HeaderText = "Exception Price"
        columnStyle.MappingName = "ExceptionPrice"
        columnStyle.ReadOnly = True
        columnStyle.Width = 135
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        Dim dateTimeColumnStyle As New Deklarit.WinHelper.DataGridDateTimePickerColumn
        ' The pattern gives the day without a leading zero, a two-digit month, a four-digit year
        ' and a 12-hour time with an AM/PM designator. It takes effect only because Format is set
        ' to Custom on the next line.
        dateTimeColumnStyle.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        dateTimeColumnStyle.Picker.Format = DateTimePickerFormat.Custom
        columnStyle = dateTimeColumnStyle
        columnStyle.HeaderText = "Exception Start Date"
        columnStyle.MappingName = "ExceptionStartDate"
        columnStyle.ReadOnly = True
        columnStyle.Width = 180
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        dateTimeColumnStyle = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        dateTimeColumnStyle.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        dateTimeColumnStyle.Picker.Format = DateTimePickerFormat.Custom
        columnStyle = dateTimeColumnStyle
        columnStyle.HeaderText = "Exception End Date"
        columnStyle.MappingName = "ExceptionEndDate"
        columnStyle.ReadOnly = True
        columnStyle.Width = 162
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        ' DataGridBoolColumn shows the field as a check box.
        columnStyle = New DataGridBoolColumn()
        columnStyle.HeaderText = "Exception Date"
        columnStyle.MappingName = "ExceptionDateRequired"
        columnStyle.ReadOnly = True
        columnStyle.Width = 126
        tableStyleProductException.GridColumnStyles.Add(columnStyle)

        columnStyle = New DataGridBoolColumn()
        columnStyle.HeaderText = "Exception Active"
        columnStyle.MappingName = "ExceptionActive"
        columnStyle.ReadOnly = True
        columnStyle.Width = 144
        tableStyleProductException.GridColumnStyles.Add(columnStyle)


        ' Set other properties.
        tableStyleProductException.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' A table style uses its own colours and settings instead of the grid's, so the grid's
        ' current look is copied in here. Changes to the grid's properties after this point do not
        ' reach the style.
        tableStyleProductException.BackColor = dataGrid.BackColor
        tableStyleProductException.ForeColor = dataGrid.ForeColor
        tableStyleProductException.GridLineColor = dataGrid.GridLineColor
        tableStyleProductException.HeaderBackColor = dataGrid.HeaderBackColor
        tableStyleProductException.HeaderFont = dataGrid.HeaderFont
        tableStyleProductException.HeaderForeColor = dataGrid.HeaderForeColor
        tableStyleProductException.LinkColor = dataGrid.LinkColor
        tableStyleProductException.SelectionBackColor = dataGrid.SelectionBackColor
        tableStyleProductException.SelectionForeColor = dataGrid.SelectionForeColor
        tableStyleProductException.AllowSorting = dataGrid.AllowSorting
        tableStyleProductException.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tableStyleProductException.GridLineStyle = dataGrid.GridLineStyle
        ' The style's read-only flag follows the grid's, on top of the per-column ReadOnly
        ' settings above.
        tableStyleProductException.ReadOnly = dataGrid.ReadOnly
        tableStyleProductException.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return tableStyleProductException

    End Function

End Class
