Imports System
Imports System.Data
Imports System.ComponentModel

Imports Deklarit.Components

''' <summary>
''' Shows the rows of a RALBETO Vehicle dataset in a DeklaritDataGrid, reading them through an
''' adapter taken from RALBETO.DataAdapterFactory. The constructor binds a DataView over the
''' dataset's Vehicle table as the grid's data source and hooks the vertical scrollbar. At
''' layout time, outside the designer, the grid builds its column style and, when FillAtStartup
''' is set, calls Fill. Fill clears the dataset and loads either the first page or every row. It
''' uses the adapter's default method or one named by FillMethod and found by reflection.
''' Scrolling near the bottom calls ReFill, which loads the next page into the same dataset
''' without clearing it, and moves m_StartRow forward by PageSize if rows came.
''' </summary>
Public Class VehicleDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    Protected dsVehicleDataSet1 As RALBETO.VehicleDataSet
    Protected daVehicleDataAdapter1 As RALBETO.IVehicleDataAdapter
    Protected dv1 As System.Data.DataView
    ''' <summary>
    ''' "Fill" selects the adapter's own Fill or FillPage, and any other value is treated as the
    ''' name of an adapter method.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Row offset of the last page loaded. Fill resets it to 0 and the scroll handler adds
    ''' m_PageSize each time the bottom is reached and a page brings rows.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    Public Sub New()

        ' A SimpleDataAdapterFactory is installed when no provider exists, so the adapter
        ' lookup below has something to ask.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory

        If Not (RALBETO.DataAdapterFactory.Provider Is Nothing) Then
            Me.daVehicleDataAdapter1 = RALBETO.DataAdapterFactory.GetVehicleDataAdapter()
        End If

        dsVehicleDataSet1 = New RALBETO.VehicleDataSet()
        dv1 = New System.Data.DataView
        dv1.Table = Me.dsVehicleDataSet1.Vehicle
        ' The grid is bound to the view rather than the dataset, so rows reach it only through
        ' dv1.
        Me.DataSource = dv1

        Me.SetGridProperties(Me.daVehicleDataAdapter1, dsVehicleDataSet1)

        ' This handler is what drives page-by-page loading after the first page.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.VehicleDataSet
        Get
            Return dsVehicleDataSet1
        End Get
        Set(ByVal value As RALBETO.VehicleDataSet)
            ' dv1 is rebound to the new dataset's table; the grid's data source stays dv1.
            dsVehicleDataSet1 = value
            dv1.Table = Me.dsVehicleDataSet1.Vehicle
        End Set
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IVehicleDataAdapter
        Get
            Return daVehicleDataAdapter1
        End Get
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As System.Data.DataView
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
    ''' Number of rows asked for per page, and also the step by which m_StartRow advances.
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

    ''' <summary>
    ''' When paging, the first six characters are dropped and the rest is appended to
    ''' "FillPageBy", so "FillByModel" leads to a lookup of "FillPageByModel". A name shorter
    ''' than six characters makes Substring throw ArgumentOutOfRangeException, which the
    ''' Deklarit.Exception handler does not catch.
    ''' </summary>
    <Category("Deklarit Work With "), TypeConverter(GetType(FillMethodsConverter)), DefaultValue("Fill")> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal value As String)
            m_FillMethod = value
        End Set
    End Property

    Protected Overrides Sub InitLayout()

        MyBase.InitLayout()

        ' No table styles are built and no data is read while the control is hosted in the
        ' designer.
        If Not Me.DesignMode Then
            CreateGridTablesStyles()

            myLoadData()
        End If

    End Sub

    Public Sub CreateGridTablesStyles()

        If Me.CreateTableStyles Then
            SetDataGridStyle(Me)
        End If

    End Sub 'CreateGridTablesStyles

    Public Overridable Sub myLoadData()

        ' FillAtStartup comes from the base grid; when it is off, rows appear only after an
        ' explicit Fill call.
        If Me.FillAtStartup Then

            Fill()

        End If

    End Sub 'myLoadData

    Public Overridable Sub Fill()

        Try

            ' The adapter is fetched from the factory again on every Fill, so a provider set
            ' after construction is used here.
            If Not (RALBETO.DataAdapterFactory.Provider Is Nothing) Then
                Me.daVehicleDataAdapter1 = RALBETO.DataAdapterFactory.GetVehicleDataAdapter()
            End If

            ' The dataset is cleared and the offset reset together, so a fresh load starts at
            ' row 0 with no rows left from earlier pages.
            Me.dsVehicleDataSet1.Clear()
            m_StartRow = 0

            If Me.FillByPage Then
                If Me.FillMethod = "Fill" Then
                    daVehicleDataAdapter1.FillPage(dsVehicleDataSet1, 0, PageSize)
                Else
                    ' Reflection looks the paged method up on the adapter's runtime type, not
                    ' on the IVehicleDataAdapter interface.
                    Dim myfillMethod As Reflection.MethodInfo = daVehicleDataAdapter1.GetType.GetMethod("FillPageBy" + Me.FillMethod.Substring(6))
                    ' The same name is passed along with the start row 0 and PageSize for the
                    ' paged variant.
                    InvokeFillByMethod(Me.FillMethod, daVehicleDataAdapter1, dsVehicleDataSet1, myfillMethod, 0, PageSize)
                End If
            Else
                If Me.FillMethod = "Fill" Then
                    daVehicleDataAdapter1.Fill(Me.dsVehicleDataSet1)
                Else
                    ' Without paging, FillMethod itself is the name of the method looked up.
                    Dim myfillMethod As Reflection.MethodInfo = daVehicleDataAdapter1.GetType.GetMethod(Me.FillMethod)
                    InvokeFillByMethod(Me.FillMethod, daVehicleDataAdapter1, dsVehicleDataSet1, myfillMethod)
                End If
            End If

        Catch ex As Deklarit.Exception

            ' Only Deklarit.Exception is turned into a message; other exceptions pass to the
            ' caller.
            ShowMessage(ex.Message)

        End Try

    End Sub 'Fill

    ''' <summary>
    ''' Does nothing when FillByPage is False. Unlike Fill, it neither clears the dataset nor
    ''' refreshes the adapter, so each page is added to the rows already loaded.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)

        Try

            If Me.FillByPage Then
                If Me.FillMethod = "Fill" Then
                    daVehicleDataAdapter1.FillPage(dsVehicleDataSet1, startRow, PageSize)
                Else
                    Dim myfillMethod As Reflection.MethodInfo = daVehicleDataAdapter1.GetType.GetMethod("FillPageBy" + Me.FillMethod.Substring(6))
                    InvokeFillByMethod(Me.FillMethod, daVehicleDataAdapter1, dsVehicleDataSet1, myfillMethod, startRow, PageSize)
                End If
            End If

        Catch ex As Deklarit.Exception

            ShowMessage(ex.Message)

        End Try

    End Sub

    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' The check is on the exact type, so a class derived from VScrollBar would not trigger
        ' paging.
        If sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar)) Then
            Dim myvscroll As System.Windows.Forms.ScrollBar = CType(sender, System.Windows.Forms.ScrollBar)
            Dim row As Integer = myvscroll.Value
            ' Example: Value 40, LargeChange 20 and Maximum 60 give 40 + 20 >= 60. With
            ' PageSize 60, the page from row 60 is then requested, and m_StartRow goes from 0 to
            ' 60 only if it brought rows.
            If myvscroll.Value + myvscroll.LargeChange >= myvscroll.Maximum Then
                Dim loadedRows As Integer = dsVehicleDataSet1.Vehicle.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsVehicleDataSet1.Vehicle.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' The position read before ReFill is set back, so the user stays at the row they
            ' scrolled to.
            myvscroll.Value = row
        End If

    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)

        ' A style is built only when none exists, so table styles added elsewhere are left in
        ' place.
        If Me.TableStyles.Count = 0 Then
            TableStyles.Clear()

            TableStyles.Add(GetTableStyleVehicle(dataGrid1))
        End If

    End Sub

    Private Function GetTableStyleVehicle(ByVal dataGrid As System.Windows.Forms.DataGrid) As System.Windows.Forms.DataGridTableStyle

        Dim gridTableStyle As New System.Windows.Forms.DataGridTableStyle
        ' The style applies only while this matches the name of the bound table, "Vehicle".
        gridTableStyle.MappingName = "Vehicle"

        ' One variable is reused for every column, and each New creates a separate column
        ' object before it is added.
        Dim columnCarPlate As System.Windows.Forms.DataGridColumnStyle = Nothing

        columnCarPlate = New System.Windows.Forms.DataGridTextBoxColumn
        columnCarPlate.HeaderText = "Car Plate"
        columnCarPlate.MappingName = "CarPlate"
        columnCarPlate.ReadOnly = False
        columnCarPlate.Width = 450
        gridTableStyle.GridColumnStyles.Add(columnCarPlate)

        columnCarPlate = New System.Windows.Forms.DataGridTextBoxColumn
        columnCarPlate.HeaderText = "Vehicle Model"
        columnCarPlate.MappingName = "VehicleModel"
        columnCarPlate.ReadOnly = False
        columnCarPlate.Width = 450
        gridTableStyle.GridColumnStyles.Add(columnCarPlate)

        columnCarPlate = New System.Windows.Forms.DataGridTextBoxColumn
        columnCarPlate.HeaderText = "Vehicle Note"
        columnCarPlate.MappingName = "VehicleNote"
        columnCarPlate.ReadOnly = False
        columnCarPlate.Width = 450
        gridTableStyle.GridColumnStyles.Add(columnCarPlate)

        columnCarPlate = New System.Windows.Forms.DataGridTextBoxColumn
        ' Capacity is the only right-aligned column.
        columnCarPlate.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        columnCarPlate.HeaderText = "Vehicle Capacity"
        columnCarPlate.MappingName = "VehicleCapacity"
        columnCarPlate.ReadOnly = False
        columnCarPlate.Width = 144
        gridTableStyle.GridColumnStyles.Add(columnCarPlate)

        ' The inactive flag is shown as a check box column rather than as text.
        columnCarPlate = New System.Windows.Forms.DataGridBoolColumn
        columnCarPlate.HeaderText = "Vehicle Inactive"
        columnCarPlate.MappingName = "VehicleInactive"
        columnCarPlate.ReadOnly = False
        columnCarPlate.Width = 144
        gridTableStyle.GridColumnStyles.Add(columnCarPlate)

        ' A table style's own colours and settings take over from the grid's once it is
        ' applied, so the grid's current look is copied into it.
        gridTableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        gridTableStyle.BackColor = dataGrid.BackColor
        gridTableStyle.ForeColor = dataGrid.ForeColor
        gridTableStyle.GridLineColor = dataGrid.GridLineColor
        gridTableStyle.HeaderBackColor = dataGrid.HeaderBackColor
        gridTableStyle.HeaderFont = dataGrid.HeaderFont
        gridTableStyle.HeaderForeColor = dataGrid.HeaderForeColor
        gridTableStyle.LinkColor = dataGrid.LinkColor
        gridTableStyle.SelectionBackColor = dataGrid.SelectionBackColor
        gridTableStyle.SelectionForeColor = dataGrid.SelectionForeColor
        gridTableStyle.AllowSorting = dataGrid.AllowSorting
        gridTableStyle.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        gridTableStyle.GridLineStyle = dataGrid.GridLineStyle
        gridTableStyle.ReadOnly = dataGrid.ReadOnly
        gridTableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return gridTableStyle

    End Function

End Class
