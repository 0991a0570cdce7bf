Option Explicit On

Imports System.ComponentModel
Imports RALBETO

Public Class SpecialsDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    '* Declare Databinding control instance of each database table required
    '* by the form / control
    Protected dsSpecialsDataSet1 As RALBETO.SpecialsDataSet
    ''' <summary>
    ''' Adapter from the shared DataAdapterFactory; Fill fetches a new one on every call whenever a
    ''' provider is set.
    ''' </summary>
    Protected daSpecialsDataAdapter1 As RALBETO.ISpecialsDataAdapter
    ''' <summary>
    ''' View over the Specials table and the grid's DataSource; only this table is bound directly,
    ''' and the company and product tables are reached through relation navigation.
    ''' </summary>
    Protected dv1 As DataView

    Public Sub New()
        ' The provider must be set before an adapter is requested, and the dataset must exist
        ' before dv1 can point at its Specials table.
        MyBase.New()

        '* Construct new Dataset
        '* !!! Make sure the correct DataAdapterFactory is used e.g. check the app.config file
        If DataAdapterFactory.Provider Is Nothing Then
            ' Provider is shared through the type name, so this default also applies to every
            ' other grid and form that asks the factory for an adapter; a provider set earlier is
            ' left as it is.
            DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If

        If Not DataAdapterFactory.Provider Is Nothing Then
            ' If Provider were still Nothing here, the adapter would stay Nothing and the first
            ' fill would fail on it.
            daSpecialsDataAdapter1 = DataAdapterFactory.GetSpecialsDataAdapter()
        End If

        dsSpecialsDataSet1 = New RALBETO.SpecialsDataSet

        '* Set default dataview and add it to the grid
        '* dv1: is the Table View in "tab strip" (Default)
        dv1 = New DataView
        ' Rows loaded into this table by Fill or ReFill show through dv1 in the grid.
        dv1.Table = dsSpecialsDataSet1.Specials()
        Me.DataSource = dv1

        ' Hands the adapter and dataset to the base grid before any data is loaded.
        SetGridProperties(daSpecialsDataAdapter1, dsSpecialsDataSet1)

        ' Hooks the paging logic to the grid's own vertical scroll bar.
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
    End Sub

    '' Runtime only: read/write property DataSet: Specials()
    ''
    <Category("Deklarit Work With "), Browsable(False)> _
  Public Overridable Property DataSet() As RALBETO.SpecialsDataSet
        Get
            Return dsSpecialsDataSet1
        End Get
        Set(ByVal dataSet As RALBETO.SpecialsDataSet)
            ' dv1 is rebound to the table of the dataset assigned here, which later fills go into.
            dsSpecialsDataSet1 = dataSet
            dv1.Table = dsSpecialsDataSet1.Specials()
        End Set
    End Property

    '' Runtime only: read only property DataAdapter: ISpecialsDataAdapter
    ''
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.ISpecialsDataAdapter
        Get
            Return daSpecialsDataAdapter1
        End Get
    End Property

    '' Runtime only: read only property DataView
    ''
    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property

    ''' <summary>
    ''' Either "Fill", or the name of another adapter fill method, which Fill and ReFill look up by
    ''' reflection.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the last loaded page; Fill sets it back to 0 and each scroll to the bottom that
    ''' loads rows adds PageSize.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            ' Takes effect on the next Fill or ReFill; the rows already loaded stay as they are.
            m_FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            ' Also the step for m_StartRow, so with the default 60 the pages begin at rows 0, 60,
            ' 120 and so on.
            m_PageSize = Value
        End Set
    End Property


    ''' <summary>
    ''' Selected from the adapter's fill methods through the converter; any value other than "Fill"
    ''' must name a method beginning with "FillBy".
    ''' </summary>
    <Category("Deklarit Work With "), TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    <DefaultValue("Fill")> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal Value As String)
            m_FillMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' Only at runtime are the styles built and the data loaded; in the designer the grid stays
    ''' empty.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        If Not Me.DesignMode Then
            '* Create table styles
            Me.CreateGridTablesStyles()

            '* default setup LoadData so that data can automatically
            '* be loaded at runtime
            myLoadData()
        End If
    End Sub
    '------------------------------------------ CreateGridTablesStyles
    Public Sub CreateGridTablesStyles()
        ' Depends on the base grid's CreateTableStyles flag; when it is False, the styles already
        ' on the grid are used.
        If Me.CreateTableStyles Then
            '* Setup DataGrid styles>>>
            SetDataGridStyle(Me)
        End If
    End Sub
    '------------------------------------------ LoadData
    Public Overridable Sub myLoadData()
        '* Only refills control when FillAtStartup is set to TRUE (default)
        '* You can add additonal refresh logic here
        If Me.FillAtStartup Then
            ' Loads at startup only when FillAtStartup is True; otherwise the caller has to call
            ' Fill.
            Me.Fill()
        End If
    End Sub


    ''' <summary>
    ''' Full reload from row 0: clears the dataset and loads either the first page or every row.
    ''' </summary>
    Public Overridable Sub Fill()
        Try
            '* !!! Make sure the correct DataAdapterFactory is used e.g. check the app.config file
            If Not DataAdapterFactory.Provider Is Nothing Then
                ' Without a provider, the adapter created in the constructor is used again.
                daSpecialsDataAdapter1 = DataAdapterFactory.GetSpecialsDataAdapter()
            End If

            ' Clearing first keeps a reload from adding the same rows a second time.
            dsSpecialsDataSet1.Clear()
            ' Reset so that paging starts again after the first page.
            m_StartRow = 0
            If FillByPage Then
                ' Exact string comparison, so any other spelling or case goes down the reflection
                ' path.
                If Me.FillMethod = "Fill" Then
                    '* fill with a Page of records
                    daSpecialsDataAdapter1.FillPage(dsSpecialsDataSet1, 0, Me.PageSize)
                Else
                    '* fill with a Page of records
                    Dim mi As System.Reflection.MethodInfo = Me.daSpecialsDataAdapter1.GetType.GetMethod("FillPageBy" & Me.FillMethod.Substring(6))

                    ' The method name is rewritten for paging: Substring(6) removes the first six
                    ' characters, so "FillByName" becomes "FillPageByName"; a FillMethod shorter
                    ' than six characters makes Substring throw an exception that the Catch below
                    ' does not handle.
                    InvokeFillByMethod(Me.FillMethod, Me.daSpecialsDataAdapter1, Me.dsSpecialsDataSet1, mi, 0, Me.PageSize)
                End If
            Else
                '* fill with all records
                If Me.FillMethod = "Fill" Then
                    ' Every row is loaded in a single call; later scrolling adds nothing and leaves
                    ' m_StartRow alone, since ReFill ignores requests when FillByPage is False.
                    Me.daSpecialsDataAdapter1.Fill(Me.dsSpecialsDataSet1)
                Else
                    ' The full FillMethod name is looked up; when the adapter has no public method
                    ' of that name, mi is Nothing when passed on.
                    Dim mi As System.Reflection.MethodInfo = Me.daSpecialsDataAdapter1.GetType.GetMethod(Me.FillMethod)

                    InvokeFillByMethod(Me.FillMethod, Me.daSpecialsDataAdapter1, Me.dsSpecialsDataSet1, mi)
                End If

            End If

        Catch e As Deklarit.Exception
            ' Deklarit exceptions are shown as a message and the rows already loaded stay in
            ' place; other exception types propagate.
            ShowMessage(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one more page at startRow to the existing dataset without clearing it, so rows build up
    ''' as the user scrolls; it does nothing when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                If Me.FillMethod = "Fill" Then
                    '* fill with a Page of records
                    Me.daSpecialsDataAdapter1.FillPage(Me.dsSpecialsDataSet1, startRow, Me.PageSize)
                Else
                    '* fill with a Page of records
                    Dim mi As System.Reflection.MethodInfo = Me.daSpecialsDataAdapter1.GetType.GetMethod("FillPageBy" & Me.FillMethod.Substring(6))

                    ' Same rewrite to the "FillPageBy" name as in Fill, starting at startRow.
                    InvokeFillByMethod(Me.FillMethod, Me.daSpecialsDataAdapter1, Me.dsSpecialsDataSet1, mi, startRow, Me.PageSize)
                End If
            End If

        Catch e As Deklarit.Exception
            ShowMessage(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Paging trigger: a move of the vertical bar to its bottom requests the next page.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only an exact VScrollBar matches; other senders are ignored.
        If sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar)) Then
            Dim sb As System.Windows.Forms.ScrollBar = CType(sender, ScrollBar)
            ' Position saved so it can be restored after new rows change the bar's range.
            Dim savedValue As Integer = sb.Value

            ' For example, with Maximum 60, LargeChange 20 and Value 40, 40 + 20 = 60 >= 60, so
            ' the page at m_StartRow + PageSize is requested.
            If (sb.Value + sb.LargeChange) >= sb.Maximum Then
                ' Advanced only when the page brought rows, so not when FillByPage is False and
                ' no rows are loaded.
                Dim loadedRows As Integer = dsSpecialsDataSet1.Specials().Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsSpecialsDataSet1.Specials().Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If

            ' Assigning Value can raise ValueChanged again, and if the thumb is still at the
            ' bottom, another page is requested.
            sb.Value = savedValue
        End If

    End Sub

    '****************************************
    ' Setup DataGrid styles here
    Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)
        ' Existing styles, such as those set in the designer, are left alone; new ones are built
        ' only when there are none.
        If Me.TableStyles.Count = 0 Then
            '* Add TableStyle
            Me.TableStyles.Clear()

            Dim tableStyle As DataGridTableStyle

            tableStyle = GetTableStyleSpecials(dataGrid1)
            ' Each style applies only to the table named in its MappingName, so the Specials,
            ' SpecialsCompany and SpecialsProducts tables each get their own.
            Me.TableStyles.Add(tableStyle)

            tableStyle = GetTableStyleSpecialsCompany(dataGrid1)
            Me.TableStyles.Add(tableStyle)

            tableStyle = GetTableStyleSpecialsProducts(dataGrid1)
            Me.TableStyles.Add(tableStyle)

        End If
    End Sub

    ''' <summary>
    ''' Builds the style for the Specials rows: an editable description, start and end date pickers,
    ''' and all-levels and active check boxes.
    ''' </summary>
    Private Function GetTableStyleSpecials(ByVal dataGrid As DataGrid) As System.Windows.Forms.DataGridTableStyle

        Dim tableStyle As New DataGridTableStyle()
        Dim columnStyle As DataGridColumnStyle
        ' Must match the Specials table name in SpecialsDataSet; otherwise the grid falls back to
        ' default columns.
        tableStyle.MappingName = "Specials"

        ' Create DataGridTableStyle for the table Specials

        ' For each data column in the table, create a matching 
        ' DataGridColumnStyle and set the column properties like
        ' AllowSorting, MappingName, HeaderText, ReadOnly 

        columnStyle = Nothing

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.HeaderText = "Description"
        columnStyle.MappingName = "SpecialDescription"
        columnStyle.ReadOnly = False
        columnStyle.Width = 450
        tableStyle.GridColumnStyles.Add(columnStyle)

        'DateTimePicker Column(s)
        Dim colDateTimeStartDate As New Deklarit.WinHelper.DataGridDateTimePickerColumn
        ' Custom pattern: day without a leading zero, two-digit month, four-digit year, and an
        ' hour from 1 to 12 with minutes and an AM/PM marker.
        colDateTimeStartDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        ' The CustomFormat is used only when Format is Custom, so both settings are needed.
        colDateTimeStartDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        ' The picker column is stored in columnStyle so the shared header, mapping and width
        ' settings below apply to it.
        columnStyle = colDateTimeStartDate

        columnStyle.HeaderText = "Start Date"
        columnStyle.MappingName = "SpecialStartDate"
        columnStyle.ReadOnly = False
        columnStyle.Width = 153
        tableStyle.GridColumnStyles.Add(columnStyle)

        'DateTimePicker Column(s)
        Dim colDateTimeEndDate As New Deklarit.WinHelper.DataGridDateTimePickerColumn
        ' Uses the same display pattern as the start date, so the two dates read alike.
        colDateTimeEndDate.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        colDateTimeEndDate.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        columnStyle = colDateTimeEndDate

        columnStyle.HeaderText = "End Date"
        columnStyle.MappingName = "SpecialEndDate"
        columnStyle.ReadOnly = False
        columnStyle.Width = 153
        tableStyle.GridColumnStyles.Add(columnStyle)

        'BoolColumn
        columnStyle = New DataGridBoolColumn
        columnStyle.HeaderText = "All Levels"
        columnStyle.MappingName = "SpecialAllLevels"
        columnStyle.ReadOnly = False
        columnStyle.Width = 90
        tableStyle.GridColumnStyles.Add(columnStyle)

        'BoolColumn
        columnStyle = New DataGridBoolColumn
        columnStyle.HeaderText = "Active"
        columnStyle.MappingName = "SpecialActive"
        columnStyle.ReadOnly = False
        columnStyle.Width = 54
        tableStyle.GridColumnStyles.Add(columnStyle)

        ' Set Gridline Style
        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' A table style replaces the grid's own appearance settings, so each one is copied over to
        ' keep the grid's look.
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

    ''' <summary>
    ''' Builds the style for SpecialsCompany rows: the company ID, which can be edited, and the
    ''' company name, which is read-only.
    ''' </summary>
    Private Function GetTableStyleSpecialsCompany(ByVal dataGrid As DataGrid) As System.Windows.Forms.DataGridTableStyle

        Dim tableStyle As New DataGridTableStyle()
        Dim columnStyle As DataGridColumnStyle
        ' Must match the SpecialsCompany table name for this style to apply when the user
        ' navigates from a special to its companies.
        tableStyle.MappingName = "SpecialsCompany"

        ' Create DataGridTableStyle for the table SpecialsCompany

        ' For each data column in the table, create a matching 
        ' DataGridColumnStyle and set the column properties like
        ' AllowSorting, MappingName, HeaderText, ReadOnly 

        columnStyle = Nothing

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        columnStyle.HeaderText = "ID"
        columnStyle.MappingName = "SpecialID"
        columnStyle.ReadOnly = True
        columnStyle.Width = 45

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        columnStyle.HeaderText = "Company ID"
        ' The company ID is editable here, while the company name beside it is read-only.
        columnStyle.MappingName = "CompanyID"
        columnStyle.ReadOnly = False
        columnStyle.Width = 90
        tableStyle.GridColumnStyles.Add(columnStyle)

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.HeaderText = "Company Name"
        columnStyle.MappingName = "CompanyName"
        columnStyle.ReadOnly = True
        columnStyle.Width = 450
        tableStyle.GridColumnStyles.Add(columnStyle)

        ' Set Gridline Style
        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' Same copy of the grid's appearance as for the Specials table.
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

    ''' <summary>
    ''' Builds the style for SpecialsProducts rows: an editable product ID and special price, with
    ''' the product PLU code and description read-only.
    ''' </summary>
    Private Function GetTableStyleSpecialsProducts(ByVal dataGrid As DataGrid) As System.Windows.Forms.DataGridTableStyle

        Dim tableStyle As New DataGridTableStyle()
        Dim columnStyle As DataGridColumnStyle
        ' Must equal the SpecialsProducts table name for this style to be used on the product
        ' rows.
        tableStyle.MappingName = "SpecialsProducts"

        ' Create DataGridTableStyle for the table SpecialsProducts

        ' For each data column in the table, create a matching 
        ' DataGridColumnStyle and set the column properties like
        ' AllowSorting, MappingName, HeaderText, ReadOnly 

        columnStyle = Nothing

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        columnStyle.HeaderText = "ID"
        columnStyle.MappingName = "SpecialID"
        columnStyle.ReadOnly = True
        columnStyle.Width = 45

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        columnStyle.HeaderText = "Product ID"
        ' Editable, unlike the PLU code and description shown next to it.
        columnStyle.MappingName = "ProductID"
        columnStyle.ReadOnly = False
        columnStyle.Width = 90
        tableStyle.GridColumnStyles.Add(columnStyle)

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.HeaderText = "Product PLU Code"
        columnStyle.MappingName = "ProductPLUCode"
        columnStyle.ReadOnly = True
        columnStyle.Width = 144
        tableStyle.GridColumnStyles.Add(columnStyle)

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.HeaderText = "Product Description"
        columnStyle.MappingName = "ProductDescription"
        columnStyle.ReadOnly = True
        columnStyle.Width = 450
        tableStyle.GridColumnStyles.Add(columnStyle)

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ' Format exists on DataGridTextBoxColumn but not on the base column style type, so the
        ' cast is needed to set it.
        With CType(columnStyle, DataGridTextBoxColumn)
            ' Fixed-point with two decimals, so a price of 3.5 shows as 3.50.
            .Format = "F2"
            columnStyle.HeaderText = "Special Price"
            columnStyle.MappingName = "SpecialPrice"
            columnStyle.ReadOnly = False
            columnStyle.Width = 117
            tableStyle.GridColumnStyles.Add(columnStyle)
        End With

        ' Set Gridline Style
        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' The grid's appearance is copied here as well, so all three tables look the same.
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
