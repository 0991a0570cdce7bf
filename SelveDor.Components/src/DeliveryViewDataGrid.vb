Partial Public Class DeliveryViewDataGrid

    ''' <summary>
    ''' The dataset holding delivery rows. Only its DeliveryDetails table is bound and styled,
    ''' and Fill and ReFill load into whatever dataset this field holds.
    ''' </summary>
    Protected dsDeliveryViewDataSet1 As RALBETO.DeliveryViewDataSet
    ''' <summary>
    ''' The adapter comes from the shared factory. It is refreshed on every Fill, while ReFill
    ''' keeps using the last one fetched.
    ''' </summary>
    Protected daDeliveryViewDataAdapter1 As RALBETO.IDeliveryViewDataAdapter
    Protected dv1 As DataView
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Matches the DefaultValue attribute on PageSize, so the designer treats 60 as unchanged
    ''' and does not persist it.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the most recently loaded page. It is reset to 0 by Fill and grows by
    ''' m_PageSize each time the user scrolls to the bottom and rows load.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    ''' <summary>
    ''' Runs in a set order: make sure a provider exists, fetch the adapter, create the dataset
    ''' and bind a view to its table, then pass both to the base grid. This grid offers no
    ''' alternative fill methods, so loading always goes through FillPage or Fill.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'validate configuration
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' Provider is Shared across the process; once set here it is also what the
            ' employee grid and any other caller will find.
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If

        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daDeliveryViewDataAdapter1 = RALBETO.DataAdapterFactory.GetDeliveryViewDataAdapter
        End If

        dsDeliveryViewDataSet1 = New RALBETO.DeliveryViewDataSet
        dv1 = New DataView
        ' The view wraps DeliveryDetails, the table name the table style's MappingName must
        ' match for the columns below to apply.
        dv1.Table = dsDeliveryViewDataSet1.DeliveryDetails
        Me.DataSource = dv1

        Me.SetGridProperties(daDeliveryViewDataAdapter1, dsDeliveryViewDataSet1)

        ' Hooks the grid's own vertical scrollbar so that reaching the bottom pulls in another
        ' page.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    ''' <summary>
    ''' Browsable(False) hides the dataset from the property grid, though code can still read or
    ''' replace it.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With ")> _
    <System.ComponentModel.Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.DeliveryViewDataSet
        Get
            Return dsDeliveryViewDataSet1
        End Get
        Set(ByVal Value As RALBETO.DeliveryViewDataSet)
            dsDeliveryViewDataSet1 = Value
            dv1.Table = dsDeliveryViewDataSet1.DeliveryDetails
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IDeliveryViewDataAdapter
        Get
            Return daDeliveryViewDataAdapter1
        End Get
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    ''' <summary>
    ''' When False, Fill loads every row at once and ReFill does nothing, so scrolling adds no
    ''' rows.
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
    ''' Read on each Fill and ReFill, so a change applies from the next request. The scroll
    ''' handler steps the offset by the same value.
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

    ''' <summary>
    ''' Only at run time are styles built and data loaded. Styles go first, so the first rows
    ''' appear already formatted.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        If Not DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub

    Public Sub CreateGridTablesStyles()
        ' CreateTableStyles and FillAtStartup are base-grid switches; with either off, the
        ' caller takes over that step.
        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Overridable Sub myLoadData()
        If FillAtStartup Then
            Fill()
        End If
    End Sub

    ''' <summary>
    ''' Resets to the first page. It re-fetches the adapter, clears all loaded rows, sets the
    ''' offset to 0, and then requests rows 0 to PageSize minus one, or every row when paging is
    ''' off. Only Deklarit.Exception is caught and passed to ShowMessage; any other exception
    ''' propagates.
    ''' </summary>
    Public Overridable Sub Fill()
        Try
            'validate configuration

            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                ' Re-reading each time picks up a provider installed after this grid was
                ' constructed.
                daDeliveryViewDataAdapter1 = RALBETO.DataAdapterFactory.GetDeliveryViewDataAdapter
            End If

            ' The dataset must be cleared together with the offset reset; otherwise rows from
            ' previous pages would stay ahead of the new first page.
            dsDeliveryViewDataSet1.Clear()
            m_StartRow = 0

            If FillByPage Then
                daDeliveryViewDataAdapter1.FillPage(dsDeliveryViewDataSet1, 0, PageSize)
            Else
                daDeliveryViewDataAdapter1.Fill(dsDeliveryViewDataSet1)
            End If

        Catch Excep As Deklarit.Exception
            ShowMessage(Excep.Message)
        End Try
    End Sub

    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try

            If FillByPage Then
                ' Loads into the existing dataset without clearing it. Rows from earlier pages
                ' remain, and the new page joins them: with PageSize 60, ReFill(120) asks for
                ' the third page.
                daDeliveryViewDataAdapter1.FillPage(dsDeliveryViewDataSet1, startRow, PageSize)
            End If

        Catch Excep As Deklarit.Exception
            ShowMessage(Excep.Message)
        End Try
    End Sub

    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only a VScrollBar sender passes; the exact-type check also excludes any subclass of
        ' it.
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim vsc As ScrollBar = CType(sender, ScrollBar)
            Dim currentValue As Integer = vsc.Value
            ' True once the visible span reaches the end: with Maximum 300 and LargeChange 40,
            ' any Value of 260 or more loads the next page.
            If vsc.Value + vsc.LargeChange >= vsc.Maximum Then
                ' Each bottom hit asks for the page after the last one loaded. The offset
                ' advances only when rows came back, so an empty or failed page is asked again.
                Dim loadedRows As Integer = dsDeliveryViewDataSet1.DeliveryDetails.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsDeliveryViewDataSet1.DeliveryDetails.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' The freshly added rows change the scrollbar's range. Restoring the saved value
            ' keeps the view at the rows the user was reading.
            vsc.Value = currentValue

        End If

    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)

        ' Builds the style only when the grid has none, so a style supplied in the designer or
        ' by a caller wins.
        If Me.TableStyles.Count = 0 Then

            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleDeliveryDetails(dataGrid1))
        End If

    End Sub

    ''' <summary>
    ''' Each MappingName must name a column of DeliveryDetails. With this style in place, only
    ''' these columns show, in this order, at the fixed pixel widths given.
    ''' </summary>
    Private Function GetTableStyleDeliveryDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim tmpDataGridTableStyle As DataGridTableStyle = New DataGridTableStyle
        tmpDataGridTableStyle.MappingName = "DeliveryDetails"

        Dim tmpColumnStyle As DataGridColumnStyle = Nothing

        ' Every column in this style is read-only, so the grid only displays deliveries and
        ' offers no in-place editing.
        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Delivery ID"
        tmpColumnStyle.MappingName = "DeliveryID"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 99
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Vehicle ID"
        tmpColumnStyle.MappingName = "VehicleID"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 90
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Car Plate"
        tmpColumnStyle.MappingName = "CarPlate"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Employee ID"
        tmpColumnStyle.MappingName = "EmployeeID"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 99
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Employee First Name"
        tmpColumnStyle.MappingName = "EmployeeFirstName"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Employee Last Name"
        tmpColumnStyle.MappingName = "EmployeeLastName"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        ' A date picker column from Deklarit.WinHelper instead of a text box. It uses a check
        ' box on the picker and the short date format.
        tmpColumnStyle = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        CType(tmpColumnStyle, Deklarit.WinHelper.DataGridDateTimePickerColumn).ShowCheckBox = True
        CType(tmpColumnStyle, Deklarit.WinHelper.DataGridDateTimePickerColumn).Picker.Format = DateTimePickerFormat.Short
        tmpColumnStyle.HeaderText = "Delivery Date"
        tmpColumnStyle.MappingName = "DeliveryDate"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 117
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Order ID"
        tmpColumnStyle.MappingName = "OrderID"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 72
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Order No"
        tmpColumnStyle.MappingName = "OrderNo"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 90
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Company ID"
        tmpColumnStyle.MappingName = "CompanyID"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 90
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Company Name"
        tmpColumnStyle.MappingName = "CompanyName"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Company Address"
        tmpColumnStyle.MappingName = "CompanyAddress"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Suburb ID"
        tmpColumnStyle.MappingName = "SuburbID"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 81
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Suburb Name"
        tmpColumnStyle.MappingName = "SuburbName"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "State ID"
        tmpColumnStyle.MappingName = "StateID"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 72
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "State Name"
        tmpColumnStyle.MappingName = "StateName"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Suburb Postcode"
        tmpColumnStyle.MappingName = "SuburbPostcode"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 135
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        ' "F2" is fixed-point with two decimals, so a weight of 12.5 shows as 12.50. Order
        ' Total Cost below uses the same format.
        CType(tmpColumnStyle, DataGridTextBoxColumn).Format = "F2"
        tmpColumnStyle.HeaderText = "Order Total Weight"
        tmpColumnStyle.MappingName = "OrderTotalWeight"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 162
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        CType(tmpColumnStyle, DataGridTextBoxColumn).Format = "F2"
        tmpColumnStyle.HeaderText = "Order Total Cost"
        tmpColumnStyle.MappingName = "OrderTotalCost"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 144
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        ' The packing state and pickup flags are bool columns shown as check boxes.
        tmpColumnStyle = New DataGridBoolColumn
        tmpColumnStyle.HeaderText = "Order Half Packaged"
        tmpColumnStyle.MappingName = "OrderHalfPackaged"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 171
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridBoolColumn
        tmpColumnStyle.HeaderText = "Order Packaged"
        tmpColumnStyle.MappingName = "OrderPackaged"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 126
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        CType(tmpColumnStyle, DataGridTextBoxColumn).Alignment = HorizontalAlignment.Right
        tmpColumnStyle.HeaderText = "Delivery Priority"
        tmpColumnStyle.MappingName = "DeliveryPriority"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 153
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridTextBoxColumn
        tmpColumnStyle.HeaderText = "Delivery Instructions"
        tmpColumnStyle.MappingName = "DeliveryInstructions"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 450
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        tmpColumnStyle = New DataGridBoolColumn
        tmpColumnStyle.HeaderText = "Order Pickup"
        tmpColumnStyle.MappingName = "OrderPickup"
        tmpColumnStyle.ReadOnly = True
        tmpColumnStyle.Width = 108
        tmpDataGridTableStyle.GridColumnStyles.Add(tmpColumnStyle)

        ' Colors, fonts and layout flags are copied from the grid at build time. Changing the
        ' grid's appearance later leaves this style as it was.
        tmpDataGridTableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        tmpDataGridTableStyle.BackColor = dataGrid.BackColor
        tmpDataGridTableStyle.ForeColor = dataGrid.ForeColor
        tmpDataGridTableStyle.GridLineColor = dataGrid.GridLineColor
        tmpDataGridTableStyle.HeaderBackColor = dataGrid.HeaderBackColor
        tmpDataGridTableStyle.HeaderFont = dataGrid.HeaderFont
        tmpDataGridTableStyle.HeaderForeColor = dataGrid.HeaderForeColor
        tmpDataGridTableStyle.LinkColor = dataGrid.LinkColor
        tmpDataGridTableStyle.SelectionBackColor = dataGrid.SelectionBackColor
        tmpDataGridTableStyle.SelectionForeColor = dataGrid.SelectionForeColor
        tmpDataGridTableStyle.AllowSorting = dataGrid.AllowSorting
        tmpDataGridTableStyle.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tmpDataGridTableStyle.GridLineStyle = dataGrid.GridLineStyle
        ' A read-only grid makes the whole table style read-only, which matches the read-only
        ' columns already set.
        tmpDataGridTableStyle.ReadOnly = dataGrid.ReadOnly
        tmpDataGridTableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return tmpDataGridTableStyle
    End Function

End Class
