Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data


Imports System.ComponentModel.TypeConverter
Imports System.ComponentModel

''' <summary>
''' A DeklaritDataGrid bound to the Delivery table of its own DeliveryDataSet. It chooses an
''' adapter method by name, then loads either all rows or one page of PageSize rows, and it
''' loads further pages as the vertical scroll bar nears its end.
''' </summary>
Public Class DeliveryDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

#Region "DeklaritDesignerCode"
#Region "Private DataSet and Data Adapter Declarations "
    ''' <summary>
    ''' Holds the data the grid shows. Fill clears it before loading, but ReFill does not, so
    ''' pages loaded by scrolling pile up here.
    ''' </summary>
    Protected dsDeliveryDataSet1 As RALBETO.DeliveryDataSet
    ''' <summary>
    ''' Adapter used for every load. Fill replaces it with a fresh adapter from the factory
    ''' whenever a provider is set.
    ''' </summary>
    Protected daDeliveryDataAdapter1 As RALBETO.IDeliveryDataAdapter
#End Region
    ''' <summary>
    ''' View over dsDeliveryDataSet1.Delivery; it is the grid's DataSource.
    ''' </summary>
    Protected dv1 As DataView
#End Region

    ''' <summary>
    ''' "Fill" makes Fill call the adapter's Fill or FillPage directly. Any other value is
    ''' treated as the name of an adapter method and looked up by reflection.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByEmployeeIDemployeeID As Integer
    Protected m_FillByVehicleIDvehicleID As Integer
    ''' <summary>
    ''' When True, Fill and ReFill load one page at a time. When False, Fill loads every row at
    ''' once and ReFill loads nothing.
    ''' </summary>
    Protected m_FillByPage As Boolean = True
    ''' <summary>
    ''' Number of rows per page. It is also the step by which m_StartRow moves forward on each
    ''' load triggered by scrolling that brings rows.
    ''' </summary>
    Protected m_PageSize As Integer = 60

    Public Sub New()
        MyBase.New()
        ' The provider is read and set through the type name, so it is shared. Only a grid
        ' created while no provider exists installs one; later grids reuse it.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' The factory type is found at run time by assembly name and full type name.
            ' CreateInstance returns an ObjectHandle, and Unwrap gives back the factory object
            ' inside it.
            Dim myObjectHandle As System.Runtime.Remoting.ObjectHandle = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory")
            RALBETO.DataAdapterFactory.Provider = myObjectHandle.Unwrap()
        End If


        daDeliveryDataAdapter1 = RALBETO.DataAdapterFactory.GetDeliveryDataAdapter()
        dsDeliveryDataSet1 = New RALBETO.DeliveryDataSet()
        dv1 = New DataView
        dv1.Table = dsDeliveryDataSet1.Delivery

        ' The grid binds to the view, so rows the adapter loads into the Delivery table appear
        ' without rebinding.
        MyBase.DataSource = dv1

        MyBase.SetGridProperties(daDeliveryDataAdapter1, dsDeliveryDataSet1)

        ' These are the names offered for FillMethod. Any name other than "Fill" must start
        ' with "FillBy", because paged loading turns it into "FillPageBy" plus the rest of the
        ' name.
        DeklaritDataGrid.myFillMethods = _
         New System.ComponentModel.TypeConverter.StandardValuesCollection( _
         New String() {"Fill", "FillByEmployeeID", "FillByVehicleID"})

        'Hook the scroll event for our custom paging

        AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

#Region "Designer properties"

    ''' <summary>
    ''' Setting this replaces the field and points dv1 at the new data set's Delivery table, so
    ''' Fill and ReFill load into the table the grid shows.
    ''' </summary>
    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable Property DataSet() As RALBETO.DeliveryDataSet
        Get
            Return dsDeliveryDataSet1
        End Get
        Set(ByVal value As RALBETO.DeliveryDataSet)
            dsDeliveryDataSet1 = value
            dv1.Table = dsDeliveryDataSet1.Delivery
        End Set
    End Property


    ' Data Adapter Instance 
    <Browsable(False), Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IDeliveryDataAdapter
        Get
            ' The adapter returned here can change after each Fill, because Fill asks the
            ' factory for a new one.
            Return daDeliveryDataAdapter1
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

    'All fill methods, standard and customized 
    <DefaultValue("Fill"), Category("Deklarit Work With "), _
    System.ComponentModel.TypeConverterAttribute(GetType(DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal value As String)
            ' No check is made on the name here; a name Fill cannot map only shows up when
            ' Fill runs.
            m_FillMethod = value
        End Set
    End Property

    <Category("Deklarit Work With ")> _
    Public Overridable Property FillByEmployeeIDemployeeID() As Integer
        Get
            Return m_FillByEmployeeIDemployeeID
        End Get
        Set(ByVal value As Integer)
            m_FillByEmployeeIDemployeeID = value
        End Set
    End Property

    <Category("Deklarit Work With ")> _
    Public Overridable Property FillByVehicleIDvehicleID() As Integer
        Get
            Return m_FillByVehicleIDvehicleID
        End Get
        Set(ByVal value As Integer)
            m_FillByVehicleIDvehicleID = value
        End Set
    End Property

#End Region

    'Upon different conditions, retrieves the data into the datatable 

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        ' Styles and data loading are skipped in the forms designer, so opening the form for
        ' design never runs the adapter.
        If Not Me.DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If

    End Sub

    Public Sub CreateGridTablesStyles()
        ' Styles are built only when the base grid's CreateTableStyles is true. Otherwise the
        ' DataGrid builds its own default columns from the table.
        If Me.CreateTableStyles = True Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Public Overridable Sub myLoadData()

        ' FillAtStartup comes from the base grid. When it is false, the grid stays empty until
        ' Fill is called.
        If FillAtStartup Then
            Fill()
        End If

    End Sub

    Public Overridable Sub Fill()
        Try

            ' A new adapter is fetched on every Fill, so a provider set after construction is
            ' used from the next load on.
            If Not (RALBETO.DataAdapterFactory.Provider Is Nothing) Then
                daDeliveryDataAdapter1 = RALBETO.DataAdapterFactory.GetDeliveryDataAdapter()
            End If

            ' Clearing the data and setting m_StartRow back to 0 together restart paging from
            ' the first row. The scroll handler counts forward from here.
            dsDeliveryDataSet1.Clear()
            Me.m_StartRow = 0

            If FillByPage = True Then
                If FillMethod = "Fill" Then
                    ' Loads the first page: start row 0 and PageSize rows, which is 60 rows
                    ' with the default size.
                    daDeliveryDataAdapter1.FillPage(dsDeliveryDataSet1, 0, PageSize)
                Else
                    ' Substring(6) drops the leading "FillBy", so "FillByEmployeeID" becomes
                    ' "FillPageByEmployeeID". A name other than "Fill" that is shorter than
                    ' six characters makes Substring throw ArgumentOutOfRangeException, which
                    ' this Catch does not handle.
                    Dim m As System.Reflection.MethodInfo = daDeliveryDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    ' The method found, which is Nothing if the adapter has no method of that
                    ' name, is passed on with start row 0 and PageSize.
                    InvokeFillByMethod(FillMethod, daDeliveryDataAdapter1, dsDeliveryDataSet1, m, 0, PageSize)
                End If
            Else
                If FillMethod = "Fill" Then
                    daDeliveryDataAdapter1.Fill(dsDeliveryDataSet1)
                Else
                    ' Without paging the name is used unchanged, for example
                    ' "FillByVehicleID".
                    Dim m As System.Reflection.MethodInfo = daDeliveryDataAdapter1.GetType().GetMethod(FillMethod)
                    InvokeFillByMethod(FillMethod, daDeliveryDataAdapter1, dsDeliveryDataSet1, m)
                End If
            End If

        Catch ex As Deklarit.Exception
            ' Only Deklarit.Exception is caught and its message shown; any other exception
            ' goes back to the caller.
            ShowMessage(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Start row of the last page loaded. Fill sets it to 0, and the scroll handler adds
    ''' m_PageSize after each ReFill that brings rows.
    ''' </summary>
    Protected m_StartRow As Integer = 0


    ''' <summary>
    ''' Loads one more page starting at startRow with the same adapter and FillMethod. It does
    ''' not clear the data set, so earlier pages stay loaded. It does nothing when FillByPage is
    ''' False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)

        Try
            If FillByPage = True Then
                If FillMethod = "Fill" Then
                    daDeliveryDataAdapter1.FillPage(dsDeliveryDataSet1, startRow, PageSize)
                Else
                    ' Maps FillMethod the same way Fill does: "FillByVehicleID" becomes
                    ' "FillPageByVehicleID".
                    Dim m As System.Reflection.MethodInfo = daDeliveryDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daDeliveryDataAdapter1, dsDeliveryDataSet1, m, startRow, PageSize)
                End If
            End If

        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the next page when the user scrolls near the bottom, then puts the scroll position
    ''' back.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim scrollBar As ScrollBar
        Dim currentValue As Integer
        ' The exact type must match, so only a VScrollBar itself passes this test, not a
        ' subclass.
        If sender.GetType().Equals(GetType(VScrollBar)) Then
            scrollBar = CType(sender, ScrollBar)
            currentValue = scrollBar.Value
            ' Example: with Maximum 100 and LargeChange 20, the test is met at Value 80, since
            ' 80 + 20 = 100. Then the page starting at row 60 is requested, and m_StartRow goes
            ' from 0 to 60 only if that page brings rows.
            If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
                Dim loadedRows As Integer = dsDeliveryDataSet1.Delivery.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsDeliveryDataSet1.Delivery.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' Writes back the value read before ReFill, so the view stays where the user
            ' scrolled even if the new rows change the bar's range.
            scrollBar.Value = currentValue
        End If
    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' Styles are added only when the grid has none, so styles already on the grid are
        ' kept.
        If TableStyles.Count = 0 Then
            TableStyles.Clear()
            ' The Delivery style goes in first, then the DeliveryDetails style. The DataGrid
            ' picks a style by matching MappingName to the name of the table it is showing.
            Dim tableStyle As DataGridTableStyle = GetTableStyleDelivery(dataGrid1)
            TableStyles.Add(tableStyle)
            tableStyle = GetTableStyleDeliveryDetails(dataGrid1)
            TableStyles.Add(tableStyle)
        End If
    End Sub

    Private Function GetTableStyleDelivery(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim pickerColumn As Deklarit.WinHelper.DataGridDateTimePickerColumn
        Dim column As DataGridColumnStyle
        Dim tableStyle As New DataGridTableStyle()
        ' Must equal the DataTable name "Delivery", or the grid does not apply this style.
        tableStyle.MappingName = "Delivery"
        column = Nothing

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Vehicle ID"
        column.MappingName = "VehicleID"
        column.ReadOnly = False
        column.Width = 90
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Employee ID"
        column.MappingName = "EmployeeID"
        column.ReadOnly = False
        column.Width = 99
        tableStyle.GridColumnStyles.Add(column)

        ' The delivery date is edited with a date picker in short date format instead of a
        ' text box.
        pickerColumn = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        pickerColumn.Picker.Format = DateTimePickerFormat.Short
        column = pickerColumn
        column.HeaderText = "Delivery Date"
        column.MappingName = "DeliveryDate"
        column.ReadOnly = False
        column.Width = 117
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridBoolColumn()
        column.HeaderText = "Delivery Inactive"
        column.MappingName = "DeliveryInactive"
        column.ReadOnly = False
        column.Width = 153
        tableStyle.GridColumnStyles.Add(column)

        ' Appearance is copied from the grid at the moment the style is built. Later changes
        ' to the grid's colors or fonts do not reach this style.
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

    Private Function GetTableStyleDeliveryDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim column As DataGridColumnStyle
        Dim tableStyle As New DataGridTableStyle()
        ' Applied when the grid shows the DeliveryDetails table.
        tableStyle.MappingName = "DeliveryDetails"
        column = Nothing

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Delivery ID"
        column.MappingName = "DeliveryID"
        column.ReadOnly = True
        column.Width = 99

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Order ID"
        column.MappingName = "OrderID"
        column.ReadOnly = False
        column.Width = 72
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.Alignment = HorizontalAlignment.Right
        column.HeaderText = "Delivery Priority"
        column.MappingName = "DeliveryPriority"
        column.ReadOnly = False
        column.Width = 153
        tableStyle.GridColumnStyles.Add(column)

        column = New DataGridTextBoxColumn()
        column.HeaderText = "Delivery Instructions"
        column.MappingName = "DeliveryInstructions"
        column.ReadOnly = False
        column.Width = 450
        tableStyle.GridColumnStyles.Add(column)

        ' Copies the same grid settings as GetTableStyleDelivery, so both tables look alike.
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
