Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Deklarit.Components
Imports RALBETO
Imports System.Data
''' <summary>
''' Shows order lines from the OrdersDetails table whose price was changed, read through a
''' factory-supplied adapter filtered by company name and an order date range, in a grid built on
''' DeklaritDataGrid. The constructor creates the dataset, binds the grid to a DataView over its
''' OrdersDetails table and hooks the vertical scroll bar. At runtime InitLayout builds the column
''' styles and, when FillAtStartup is set, calls Fill. Fill clears the dataset and loads either the
''' first page or every row. Scrolling near the bottom makes ReFill fetch the next page into the
''' same dataset. The three filter parameters are read at call time, so they must be set before Fill
''' or ReFill runs.
''' </summary>
Public Class PriceChangeReasonRptViewDataGrid
    Inherits DeklaritDataGrid

    ' some protected declarations
    Protected dsPriceChangeReasonRptViewDataSet1 As PriceChangeReasonRptViewDataSet
    Protected daPriceChangeReasonRptViewDataAdapter1 As IPriceChangeReasonRptViewDataAdapter
    Protected dv1 As DataView
    ''' <summary>
    ''' Filter values passed unchanged to every Fill and FillPage call; the company name defaults to
    ''' an empty string.
    ''' </summary>
    Protected m_ParameterstrCompanyName As String = ""
    ''' <summary>
    ''' Both date bounds default to the moment the control is constructed, each read from
    ''' DateTime.Now when its field is initialised.
    ''' </summary>
    Protected m_ParameterdtStartOrderDate As Date = DateTime.Now
    Protected m_ParameterdtEndOrderDate As Date = DateTime.Now
    ''' <summary>
    ''' When True, Fill loads only PageSize rows and scrolling loads more; when False, Fill loads
    ''' all matching rows in one call and ReFill does nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Row index at which the most recently loaded page starts. Fill resets it to 0 and each
    ''' scroll to the bottom that loads rows adds PageSize, so with the default 60 the pages start
    ''' at 0, 60, 120 and so on.
    ''' </summary>
    Protected m_StartRow As Integer = 0


    Public Sub New()
        MyBase.New()
        ' default constructor
        If DataAdapterFactory.Provider Is Nothing Then
            ' user didn't set any factory provider
            ' assign to the factory a provider:
            DataAdapterFactory.Provider = New SimpleDataAdapterFactory()
        End If
        ' get the dataadapter from the factory
        If Not DataAdapterFactory.Provider Is Nothing Then
            ' A provider was assigned just above if none was set, so the factory is always asked
            ' here; Fill asks it again later.
            daPriceChangeReasonRptViewDataAdapter1 = DataAdapterFactory.GetPriceChangeReasonRptViewDataAdapter()
        End If
        dsPriceChangeReasonRptViewDataSet1 = New PriceChangeReasonRptViewDataSet
        dv1 = New DataView
        dv1.Table = dsPriceChangeReasonRptViewDataSet1.OrdersDetails
        ' The grid shows dv1, whose table belongs to the dataset created here; every fill writes
        ' into that table, so new rows appear without rebinding.
        Me.DataSource = dv1
        SetGridProperties(daPriceChangeReasonRptViewDataAdapter1, dsPriceChangeReasonRptViewDataSet1)
        ' Paging is driven entirely by this handler; without it the control itself never calls
        ' ReFill.
        AddHandler vertscrollbar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    <Category("Deklarit Work With ")> _
    <Browsable(False)> _
    Public Overridable Property DataSet() As PriceChangeReasonRptViewDataSet
        Get
            Return dsPriceChangeReasonRptViewDataSet1
        End Get
        Set(ByVal value As PriceChangeReasonRptViewDataSet)

            ' dv1 is rebound to the new dataset's table, so the grid shows what Fill and ReFill
            ' write into it.
            dsPriceChangeReasonRptViewDataSet1 = value
            dv1.Table = dsPriceChangeReasonRptViewDataSet1.OrdersDetails
        End Set
    End Property
    <Browsable(False)> _
    <Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As IPriceChangeReasonRptViewDataAdapter
        Get
            Return daPriceChangeReasonRptViewDataAdapter1
        End Get
    End Property
    <Browsable(False)> _
    <Category("Deklarit Work With ")> _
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
        Set(ByVal value As Boolean)
            m_FillByPage = value
        End Set
    End Property

    ''' <summary>
    ''' Number of rows requested per page by Fill and ReFill, and the amount m_StartRow advances on
    ''' each scroll to the bottom that loads rows.
    ''' </summary>
    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal value As Integer)
            m_PageSize = value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrCompanyName() As String
        Get
            Return m_ParameterstrCompanyName
        End Get
        Set(ByVal value As String)
            m_ParameterstrCompanyName = value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtStartOrderDate() As Date
        Get
            Return m_ParameterdtStartOrderDate
        End Get
        Set(ByVal value As Date)
            m_ParameterdtStartOrderDate = value
        End Set
    End Property
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterdtEndOrderDate() As Date
        Get
            Return m_ParameterdtEndOrderDate
        End Get
        Set(ByVal value As Date)
            m_ParameterdtEndOrderDate = value
        End Set
    End Property
    ''' <summary>
    ''' InitLayout runs after the control is added to a container; in the designer neither styles
    ''' nor data are touched, so no data is read at design time.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        If Not Me.DesignMode Then
            ' create gridtablesstyles if we are runtime 
            CreateGridTablesStyles()
            ' fill the dataset
            myLoadData()
        End If

    End Sub

    ''' <summary>
    ''' Styles are built only when the base grid's CreateTableStyles setting is true; otherwise the
    ''' grid keeps whatever styles it already has.
    ''' </summary>
    Public Sub CreateGridTablesStyles()
        If (CreateTableStyles) Then
            SetDataGridStyle(Me)

        End If
    End Sub


    ''' <summary>
    ''' When FillAtStartup is false, no data is loaded until the host calls Fill, which leaves time
    ''' to set the filter parameters.
    ''' </summary>
    Public Overridable Sub myLoadData()
        ' fill th dataset only it this property is true
        If Me.FillAtStartup Then
            Fill()
        End If
    End Sub

    ''' <summary>
    ''' Reloads from scratch: the adapter is fetched again so a provider set after construction
    ''' takes effect, the dataset is emptied, and paging restarts at row 0. Only Deklarit.Exception
    ''' is caught and shown as a message; any other exception reaches the caller.
    ''' </summary>
    Public Overridable Sub Fill()

        Try
            ' get the dataadapter from the factory
            If Not DataAdapterFactory.Provider Is Nothing Then
                daPriceChangeReasonRptViewDataAdapter1 = DataAdapterFactory.GetPriceChangeReasonRptViewDataAdapter()
            End If


            ' Clearing empties the OrdersDetails table behind dv1, so rows from an earlier filter
            ' never mix with the new result.
            dsPriceChangeReasonRptViewDataSet1.Clear()
            ' Reset so that the next scroll to the bottom asks for the second page, rows PageSize
            ' onward, rather than a page after the old position.
            m_StartRow = 0
            If FillByPage Then
                ' First page only: PageSize rows starting at row 0, which is 60 by default.
                daPriceChangeReasonRptViewDataAdapter1.FillPage(dsPriceChangeReasonRptViewDataSet1, m_ParameterstrCompanyName, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate, 0, PageSize)
            Else

                ' Without paging, every matching row is loaded at once and m_StartRow stays at 0.
                daPriceChangeReasonRptViewDataAdapter1.Fill(dsPriceChangeReasonRptViewDataSet1, m_ParameterstrCompanyName, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate)

            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one page starting at startRow into the existing dataset. Unlike Fill, it neither clears
    ''' the dataset nor fetches a new adapter, and it does nothing when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                daPriceChangeReasonRptViewDataAdapter1.FillPage(dsPriceChangeReasonRptViewDataSet1, m_ParameterstrCompanyName, m_ParameterdtStartOrderDate, m_ParameterdtEndOrderDate, startRow, PageSize)
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the next page when the user scrolls to the end of what is already loaded.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The exact type is compared, so only a scroll bar whose runtime type is VScrollBar itself
        ' triggers paging; a subclass of it does not.
        If sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar)) Then
            Dim scrollBar As System.Windows.Forms.ScrollBar
            scrollBar = CType(sender, System.Windows.Forms.ScrollBar)
            Dim currentRow As Integer = scrollBar.Value
            ' The thumb has reached the bottom when its value plus one page of scroll reaches the
            ' maximum; for example, Maximum 60 and LargeChange 20 trigger at Value 40 or more.
            If (scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum) Then
                ' m_StartRow advances only when the page brought rows, so not when FillByPage is
                ' False, in which case ReFill loads nothing.
                Dim loadedRows As Integer = dsPriceChangeReasonRptViewDataSet1.OrdersDetails.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsPriceChangeReasonRptViewDataSet1.OrdersDetails.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' Puts the scroll bar back at the value read on entry, after ReFill may have added
            ' rows and changed its range.
            scrollBar.Value = currentRow
        End If


    End Sub


    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' set up datagridtables
        If (Me.TableStyles.Count = 0) Then
            ' Reached only when no styles exist, so styles set in the designer or by an earlier
            ' call are kept and never duplicated.
            TableStyles.Clear()
            ' add in a factory style for each table we want to support 
            TableStyles.Add(GetTableStyleOrdersDetails(dataGrid1))
        End If
    End Sub

    ''' <summary>
    ''' Builds the style for the OrdersDetails table. Every column is read-only, and the look is
    ''' copied from the grid passed in; the MappingName must match the table name for the grid to
    ''' use this style.
    ''' </summary>
    Private Function GetTableStyleOrdersDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim grdOrdersDetails As New DataGridTableStyle
        Dim cOrderID As DataGridTextBoxColumn
        Dim cCompanyID As DataGridTextBoxColumn
        Dim cCompanyName As DataGridTextBoxColumn
        Dim cOrderNo As DataGridTextBoxColumn

        Dim cOrderedDateNP As Deklarit.WinHelper.DataGridDateTimePickerColumn
        Dim cOrderedDate As DataGridColumnStyle
        Dim cEmployeeID As DataGridTextBoxColumn
        Dim cEmployeeFirstName As DataGridTextBoxColumn
        Dim cEmployeeLastName As DataGridTextBoxColumn
        Dim cProductID As DataGridTextBoxColumn
        Dim cProductPLUCode As DataGridTextBoxColumn
        Dim cProductDescription As DataGridTextBoxColumn
        Dim cItemUnitPrice As DataGridTextBoxColumn
        Dim cItemQuantity As DataGridTextBoxColumn
        Dim cPriceChangeReason As DataGridTextBoxColumn

        ' grdOrdersDetails
        grdOrdersDetails.MappingName = "OrdersDetails"

        cOrderID = Nothing
        cOrderID = New DataGridTextBoxColumn
        cOrderID.Alignment = HorizontalAlignment.Right
        cOrderID.HeaderText = "Order ID"
        cOrderID.MappingName = "OrderID"
        cOrderID.ReadOnly = True
        cOrderID.Width = 72
        grdOrdersDetails.GridColumnStyles.Add(cOrderID)

        cCompanyID = Nothing
        cCompanyID = New DataGridTextBoxColumn
        cCompanyID.Alignment = HorizontalAlignment.Right
        cCompanyID.HeaderText = "Company ID"
        cCompanyID.MappingName = "CompanyID"
        cCompanyID.ReadOnly = True
        cCompanyID.Width = 90
        grdOrdersDetails.GridColumnStyles.Add(cCompanyID)

        cCompanyName = Nothing
        cCompanyName = New DataGridTextBoxColumn
        cCompanyName.HeaderText = "Company Name"
        cCompanyName.MappingName = "CompanyName"
        cCompanyName.ReadOnly = True
        cCompanyName.Width = 450
        grdOrdersDetails.GridColumnStyles.Add(cCompanyName)

        cOrderNo = Nothing
        cOrderNo = New DataGridTextBoxColumn
        cOrderNo.HeaderText = "Order No"
        cOrderNo.MappingName = "OrderNo"
        cOrderNo.ReadOnly = True
        cOrderNo.Width = 90
        grdOrdersDetails.GridColumnStyles.Add(cOrderNo)

        ' The ordered date uses a date-time picker column with a check box and a custom pattern.
        ' It is configured through its own type before being used as a plain column style.
        cOrderedDateNP = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        cOrderedDateNP.ShowCheckBox = True
        cOrderedDateNP.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        cOrderedDateNP.Picker.Format = DateTimePickerFormat.Custom
        cOrderedDate = cOrderedDateNP
        cOrderedDate.HeaderText = "Ordered Date"
        cOrderedDate.MappingName = "OrderedDate"
        cOrderedDate.ReadOnly = True
        cOrderedDate.Width = 153
        grdOrdersDetails.GridColumnStyles.Add(cOrderedDate)

        cEmployeeID = Nothing
        cEmployeeID = New DataGridTextBoxColumn
        cEmployeeID.Alignment = HorizontalAlignment.Right
        cEmployeeID.HeaderText = "Employee ID"
        cEmployeeID.MappingName = "EmployeeID"
        cEmployeeID.ReadOnly = True
        cEmployeeID.Width = 99
        grdOrdersDetails.GridColumnStyles.Add(cEmployeeID)

        cEmployeeFirstName = Nothing
        cEmployeeFirstName = New DataGridTextBoxColumn
        cEmployeeFirstName.HeaderText = "Employee First Name"
        cEmployeeFirstName.MappingName = "EmployeeFirstName"
        cEmployeeFirstName.ReadOnly = True
        cEmployeeFirstName.Width = 450
        grdOrdersDetails.GridColumnStyles.Add(cEmployeeFirstName)

        cEmployeeLastName = Nothing
        cEmployeeLastName = New DataGridTextBoxColumn
        cEmployeeLastName.HeaderText = "Employee Last Name"
        cEmployeeLastName.MappingName = "EmployeeLastName"
        cEmployeeLastName.ReadOnly = True
        cEmployeeLastName.Width = 450
        grdOrdersDetails.GridColumnStyles.Add(cEmployeeLastName)

        cProductID = Nothing
        cProductID = New DataGridTextBoxColumn
        cProductID.Alignment = HorizontalAlignment.Right
        cProductID.HeaderText = "Product ID"
        cProductID.MappingName = "ProductID"
        cProductID.ReadOnly = True
        cProductID.Width = 90
        grdOrdersDetails.GridColumnStyles.Add(cProductID)

        cProductPLUCode = Nothing
        cProductPLUCode = New DataGridTextBoxColumn
        cProductPLUCode.HeaderText = "Product PLU Code"
        cProductPLUCode.MappingName = "ProductPLUCode"
        cProductPLUCode.ReadOnly = True
        cProductPLUCode.Width = 144
        grdOrdersDetails.GridColumnStyles.Add(cProductPLUCode)

        cProductDescription = Nothing
        cProductDescription = New DataGridTextBoxColumn
        cProductDescription.HeaderText = "Product Description"
        cProductDescription.MappingName = "ProductDescription"
        cProductDescription.ReadOnly = True
        cProductDescription.Width = 450
        grdOrdersDetails.GridColumnStyles.Add(cProductDescription)

        cItemUnitPrice = Nothing
        cItemUnitPrice = New DataGridTextBoxColumn
        cItemUnitPrice.Alignment = HorizontalAlignment.Right
        With cItemUnitPrice
            ' F2 shows two decimal places; for example, 12.5 appears as 12.50.
            .Format = "F2"
        End With
        cItemUnitPrice.HeaderText = "Item Unit Price"
        cItemUnitPrice.MappingName = "ItemUnitPrice"
        cItemUnitPrice.ReadOnly = True
        cItemUnitPrice.Width = 135
        grdOrdersDetails.GridColumnStyles.Add(cItemUnitPrice)

        cItemQuantity = Nothing
        cItemQuantity = New DataGridTextBoxColumn
        cItemQuantity.Alignment = HorizontalAlignment.Right
        With cItemQuantity
            .Format = "F2"
        End With
        cItemQuantity.HeaderText = "Item Quantity"
        cItemQuantity.MappingName = "ItemQuantity"
        cItemQuantity.ReadOnly = True
        cItemQuantity.Width = 117
        grdOrdersDetails.GridColumnStyles.Add(cItemQuantity)

        cPriceChangeReason = Nothing
        cPriceChangeReason = New DataGridTextBoxColumn
        cPriceChangeReason.HeaderText = "Price Change Reason"
        cPriceChangeReason.MappingName = "PriceChangeReason"
        cPriceChangeReason.ReadOnly = True
        cPriceChangeReason.Width = 450
        grdOrdersDetails.GridColumnStyles.Add(cPriceChangeReason)

        ' Colours, fonts and flags are copied once, when the style is created, so later changes to
        ' the grid's own properties do not reach this style.
        grdOrdersDetails.AlternatingBackColor = dataGrid.AlternatingBackColor
        grdOrdersDetails.BackColor = dataGrid.BackColor
        grdOrdersDetails.ForeColor = dataGrid.ForeColor
        grdOrdersDetails.GridLineColor = dataGrid.GridLineColor
        grdOrdersDetails.HeaderBackColor = dataGrid.HeaderBackColor
        grdOrdersDetails.HeaderFont = dataGrid.HeaderFont
        grdOrdersDetails.HeaderForeColor = dataGrid.HeaderForeColor
        grdOrdersDetails.LinkColor = dataGrid.LinkColor
        grdOrdersDetails.SelectionBackColor = dataGrid.SelectionBackColor
        grdOrdersDetails.SelectionForeColor = dataGrid.SelectionForeColor
        grdOrdersDetails.AllowSorting = dataGrid.AllowSorting
        grdOrdersDetails.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible

        grdOrdersDetails.GridLineStyle = dataGrid.GridLineStyle

        ' The table style follows the grid's ReadOnly setting, but each column above is already
        ' read-only regardless.
        grdOrdersDetails.ReadOnly = dataGrid.ReadOnly
        grdOrdersDetails.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return grdOrdersDetails
    End Function

End Class
