Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data


Imports System.ComponentModel.TypeConverter
Imports System.ComponentModel

''' <summary>
''' A read-only report grid over the DeliveryDetails table of a DeliveryRptViewDataSet. The rows
''' are filtered by driver first name, last name, car plate and delivery date, and the data is
''' loaded one page at a time as the user scrolls.
''' </summary>
Public Class DeliveryRptViewDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

#Region "DeklaritDesignerCode"
#Region "Private DataSet and Data Adapter Declarations "
    ''' <summary>
    ''' Holds the report rows. Fill clears it, while ReFill adds further pages to it.
    ''' </summary>
    Protected dsDeliveryRptViewDataSet1 As RALBETO.DeliveryRptViewDataSet
    ''' <summary>
    ''' Report adapter; Fill fetches a new one from the factory when a provider is set.
    ''' </summary>
    Protected daDeliveryRptViewDataAdapter1 As RALBETO.IDeliveryRptViewDataAdapter
    ''' <summary>
    ''' View over the DeliveryDetails table; it is the grid's DataSource.
    ''' </summary>
    Protected dv1 As DataView
#End Region
#End Region

    ''' <summary>
    ''' When True, Fill and ReFill load one page at a time. When False, Fill loads all matching
    ''' rows and ReFill does nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Rows per page, and the step by which m_StartRow moves forward on each scroll-triggered
    ''' load that brings rows.
    ''' </summary>
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Start row of the last page loaded. Fill sets it to 0, and the scroll handler raises
    ''' it after each ReFill that brings rows.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Public Sub New()
        MyBase.New()
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' The provider is shared through the type name. When none is set, a
            ' SimpleDataAdapterFactory is created here directly and used by every later grid.
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If

        If Not (RALBETO.DataAdapterFactory.Provider Is Nothing) Then
            daDeliveryRptViewDataAdapter1 = RALBETO.DataAdapterFactory.GetDeliveryRptViewDataAdapter()
        End If
        dsDeliveryRptViewDataSet1 = New RALBETO.DeliveryRptViewDataSet()
        dv1 = New DataView
        ' The view shows DeliveryDetails, the only table this grid builds a style for.
        dv1.Table = dsDeliveryRptViewDataSet1.DeliveryDetails

        MyBase.DataSource = dv1

        MyBase.SetGridProperties(daDeliveryRptViewDataAdapter1, dsDeliveryRptViewDataSet1)

        'Hook the scroll event for our custom paging

        AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

#Region "Designer properties"

    ''' <summary>
    ''' Setting this replaces the field and points dv1 at the new data set's DeliveryDetails
    ''' table, so Fill and ReFill load into the table the grid shows.
    ''' </summary>
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.DeliveryRptViewDataSet
        Get
            Return dsDeliveryRptViewDataSet1
        End Get
        Set(ByVal value As RALBETO.DeliveryRptViewDataSet)
            dsDeliveryRptViewDataSet1 = value
            If Not (value Is Nothing) Then
                dv1.Table = value.DeliveryDetails
            End If
        End Set
    End Property


    ' Data Adapter Instance 
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IDeliveryRptViewDataAdapter
        Get
            ' The adapter returned here can change after each Fill.
            Return daDeliveryRptViewDataAdapter1
        End Get

    End Property

    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    'If TRUE, calls paging Fill method, otherwise calls standard Fill. 
    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal value As Boolean)
            m_FillByPage = value
        End Set
    End Property

    'Defines the size of each page 
    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal value As Integer)
            m_PageSize = value
        End Set
    End Property


#Region "Designer Parameters"
    ''' <summary>
    ''' Passed unchanged, along with the other three parameters, to every Fill and FillPage
    ''' call. A change takes effect on the next load.
    ''' </summary>
    Protected m_ParameterstrDriverFirstName As String = ""
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrDriverFirstName() As String
        Get
            Return m_ParameterstrDriverFirstName
        End Get
        Set(ByVal value As String)
            m_ParameterstrDriverFirstName = value
        End Set
    End Property

    Protected m_ParameterstrDriverLastName As String = ""
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrDriverLastName() As String
        Get
            Return m_ParameterstrDriverLastName
        End Get
        Set(ByVal value As String)
            m_ParameterstrDriverLastName = value
        End Set
    End Property

    Protected m_ParameterstrCarPlate As String = ""
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrCarPlate() As String
        Get
            Return m_ParameterstrCarPlate
        End Get
        Set(ByVal value As String)
            m_ParameterstrCarPlate = value
        End Set
    End Property

    ''' <summary>
    ''' The initializer runs when the grid is constructed, so the default is the date and time
    ''' of construction, including the time of day.
    ''' </summary>
    Protected m_ParameterdtDeliveryDate As Date = DateTime.Now
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtDeliveryDate() As Date
        Get
            Return m_ParameterdtDeliveryDate
        End Get
        Set(ByVal value As Date)
            m_ParameterdtDeliveryDate = value
        End Set
    End Property

#End Region


#End Region

    'Upon different conditions, retrieves the data into the datatable 

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        ' Nothing is loaded or styled in the forms designer.
        If Not Me.DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If

    End Sub

    Public Sub CreateGridTablesStyles()
        If Me.CreateTableStyles = True Then
            SetDataGridStyle(Me)
        End If
    End Sub
    Public Overridable Sub myLoadData()

        ' FillAtStartup comes from the base grid. When it is false, the report stays empty
        ' until Fill is called.
        If FillAtStartup Then
            Fill()
        End If

    End Sub

    Public Overridable Sub Fill()
        Try
            ' A new adapter is fetched on every Fill, so a provider set after construction is
            ' used from the next load on.
            If Not (RALBETO.DataAdapterFactory.Provider Is Nothing) Then
                daDeliveryRptViewDataAdapter1 = RALBETO.DataAdapterFactory.GetDeliveryRptViewDataAdapter()
            End If

            ' Clearing the data and setting the start row back to 0 restart paging from the
            ' first matching row.
            dsDeliveryRptViewDataSet1.Clear()
            Me.m_StartRow = 0

            If FillByPage = True Then
                ' First page: the four filter values, start row 0 and PageSize rows.
                daDeliveryRptViewDataAdapter1.FillPage(dsDeliveryRptViewDataSet1, Me.m_ParameterstrDriverFirstName, Me.m_ParameterstrDriverLastName, Me.m_ParameterstrCarPlate, Me.m_ParameterdtDeliveryDate, 0, PageSize)
            Else
                ' Loads every row that matches the four filter values in one call.
                daDeliveryRptViewDataAdapter1.Fill(dsDeliveryRptViewDataSet1, Me.m_ParameterstrDriverFirstName, Me.m_ParameterstrDriverLastName, Me.m_ParameterstrCarPlate, Me.m_ParameterdtDeliveryDate)
            End If

        Catch ex As Deklarit.Exception
            ' Only Deklarit.Exception is caught and its message shown; other exceptions go
            ' back to the caller.
            ShowMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the parameter values as they are now. If a parameter changes without a new Fill,
    ''' the next page is filtered differently from the pages already loaded.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)

        Try
            If FillByPage = True Then
                daDeliveryRptViewDataAdapter1.FillPage(dsDeliveryRptViewDataSet1, Me.m_ParameterstrDriverFirstName, Me.m_ParameterstrDriverLastName, Me.m_ParameterstrCarPlate, Me.m_ParameterdtDeliveryDate, startRow, PageSize)
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for the next page when the scroll bar nears its end, then keeps the scroll
    ''' position.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim scrollBar As ScrollBar
        Dim currentValue As Integer
        If sender.GetType().Equals(GetType(VScrollBar)) Then
            scrollBar = CType(sender, ScrollBar)
            currentValue = scrollBar.Value
            ' Example: with Maximum 100 and LargeChange 20, reaching Value 80 meets the test,
            ' and the page at m_StartRow + 60 is requested.
            If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
                Dim loadedRows As Integer = dsDeliveryRptViewDataSet1.DeliveryDetails.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsDeliveryRptViewDataSet1.DeliveryDetails.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' Puts back the value read before ReFill, so the position stays where the user
            ' scrolled.
            scrollBar.Value = currentValue
        End If
    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' A style is built only when the grid has none, so existing styles are kept.
        If TableStyles.Count = 0 Then
            TableStyles.Clear()
            TableStyles.Add(GetTableStyleDeliveryDetails(dataGrid1))
        End If
    End Sub

    Private Function GetTableStyleDeliveryDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim pickerColumn As Deklarit.WinHelper.DataGridDateTimePickerColumn
        Dim column As DataGridColumnStyle
        Dim tableStyle As New DataGridTableStyle()
        ' Must equal the DataTable name "DeliveryDetails" for the grid to apply this style.
        tableStyle.MappingName = "DeliveryDetails"
        column = Nothing

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Delivery ID"
        column.MappingName = "DeliveryID"
        ' Every column in this style is read-only, so the report cannot be edited cell by
        ' cell.
        column.ReadOnly = True
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)

        pickerColumn = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        ' ShowCheckBox puts a check box beside the date in the picker.
        pickerColumn.ShowCheckBox = True
        pickerColumn.Picker.Format = DateTimePickerFormat.Short
        column = pickerColumn
        column.HeaderText = "Delivery Date"
        column.MappingName = "DeliveryDate"
        column.ReadOnly = True
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Car Plate"
        column.MappingName = "CarPlate"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Employee First Name"
        column.MappingName = "EmployeeFirstName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Employee Last Name"
        column.MappingName = "EmployeeLastName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Delivery Priority"
        column.MappingName = "DeliveryPriority"
        column.ReadOnly = True
        column.Width = 153
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Delivery Instructions"
        column.MappingName = "DeliveryInstructions"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Order ID"
        column.MappingName = "OrderID"
        column.ReadOnly = True
        column.Width = 72
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Order No"
        column.MappingName = "OrderNo"
        column.ReadOnly = True
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Company Name"
        column.MappingName = "CompanyName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Company Address"
        column.MappingName = "CompanyAddress"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Suburb Name"
        column.MappingName = "SuburbName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "State Name"
        column.MappingName = "StateName"
        column.ReadOnly = True
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Suburb Postcode"
        column.MappingName = "SuburbPostcode"
        column.ReadOnly = True
        column.Width = 135
        tableStyle.GridColumnStyles.Add(column)

        ' Appearance is copied from the grid when the style is built. Later changes to the
        ' grid's look do not reach this style.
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
        tableStyle.ReadOnly = dataGrid.ReadOnly
        tableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible
        Return tableStyle
    End Function


End Class
