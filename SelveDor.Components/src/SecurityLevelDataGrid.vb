Option Explicit On

Imports System.ComponentModel
Imports RALBETO

Public Class SecurityLevelDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    '* Declare Databinding control instance of each database table required
    '* by the form / control
    Protected dsSecurityLevelDataSet1 As RALBETO.SecurityLevelDataSet
    ''' <summary>
    ''' Adapter taken from the shared DataAdapterFactory; Fill asks the factory for a fresh one on
    ''' every call, so whatever is held here between fills is only the last adapter handed out.
    ''' </summary>
    Protected daSecurityLevelDataAdapter1 As RALBETO.ISecurityLevelDataAdapter
    ''' <summary>
    ''' View over the SecurityLevel table of the current dataset; the grid is bound
    ''' to this view, so rows that Fill and ReFill load into that table appear in the grid.
    ''' </summary>
    Protected dv1 As DataView

    Public Sub New()
        ' The order below matters: the factory must have a provider before an adapter is
        ' requested, and the dataset must exist before dv1 can point at its table.
        MyBase.New()

        '* Construct new Dataset
        '* !!! Make sure the correct DataAdapterFactory is used e.g. check the app.config file
        If DataAdapterFactory.Provider Is Nothing Then
            ' Provider is set through the type name, so it is shared state; setting a default here
            ' affects every later adapter request in the process, and a provider set earlier, for
            ' example by the application at startup, is kept.
            DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory
        End If

        If Not DataAdapterFactory.Provider Is Nothing Then
            ' If Provider is still Nothing at this point, the adapter field stays Nothing and any
            ' later fill would fail on it.
            daSecurityLevelDataAdapter1 = DataAdapterFactory.GetSecurityLevelDataAdapter()
        End If

        dsSecurityLevelDataSet1 = New RALBETO.SecurityLevelDataSet

        '* Set default dataview and add it to the grid
        '* dv1: is the Table View in "tab strip" (Default)
        dv1 = New DataView
        ' Only the SecurityLevel table is bound; SecurityLevelDetails rows are reached through the
        ' grid's relation navigation, using the second table style added in SetDataGridStyle.
        dv1.Table = dsSecurityLevelDataSet1.SecurityLevel()
        Me.DataSource = dv1

        ' Passes the adapter and dataset to the base grid before any data is loaded.
        SetGridProperties(daSecurityLevelDataAdapter1, dsSecurityLevelDataSet1)

        ' Paging hook: scrolling near the end of the vertical bar loads the next page through
        ' ReFill.
        AddHandler VertScrollBar.ValueChanged, AddressOf Me.VertScrollBar_ValueChanged
    End Sub

    '' Runtime only: read/write property DataSet: SecurityLevel()
    ''
    <Category("Deklarit Work With "), Browsable(False)> _
	Public Overridable Property DataSet() As RALBETO.SecurityLevelDataSet
        Get
            Return dsSecurityLevelDataSet1
        End Get
        Set(ByVal dataSet As RALBETO.SecurityLevelDataSet)
            ' Replacing the dataset here also rebinds dv1 to its table, which Fill and ReFill
            ' load into.
            dsSecurityLevelDataSet1 = dataSet
            dv1.Table = dsSecurityLevelDataSet1.SecurityLevel()
        End Set
    End Property

    '' Runtime only: read only property DataAdapter: ISecurityLevelDataAdapter
    ''
    <Category("Deklarit Work With "), Browsable(False)> _
   Public Overridable ReadOnly Property DataAdapter() As RALBETO.ISecurityLevelDataAdapter
        Get
            Return daSecurityLevelDataAdapter1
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
    ''' Either "Fill" for the adapter's plain fill, or the name of another adapter fill method
    ''' chosen through FillMethod.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Row offset of the last page loaded; Fill resets it to 0 and each scroll to the bottom
    ''' that loads rows adds PageSize to it.
    ''' </summary>
    Protected m_StartRow As Integer = 0

    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            ' Read at each Fill and ReFill, so a change takes effect on the next load.
            m_FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            ' Number of rows per request; it is also the step by which m_StartRow moves, so with
            ' 60 the pages start at rows 0, 60, 120 and so on.
            m_PageSize = Value
        End Set
    End Property


    ''' <summary>
    ''' The converter offers the adapter's fill method names for selection; a value other than
    ''' "Fill" is used by name through reflection in Fill and ReFill.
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
    ''' Runs when the control's layout is first set up; the designer gets neither the styles nor a
    ''' database load.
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
        ' Styles are built only when the base grid's CreateTableStyles flag is set; otherwise the
        ' grid uses whatever styles it already has.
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
            ' Loads data only when the base grid's FillAtStartup flag is set; otherwise the grid
            ' stays empty until Fill is called.
            Me.Fill()
        End If
    End Sub


    ''' <summary>
    ''' Starts over from row 0: clears the dataset, then loads either one page or all rows, using
    ''' the plain fill or the method named by FillMethod.
    ''' </summary>
    Public Overridable Sub Fill()
        Try
            '* !!! Make sure the correct DataAdapterFactory is used e.g. check the app.config file
            If Not DataAdapterFactory.Provider Is Nothing Then
                ' When no provider is set, the adapter from the constructor is reused.
                daSecurityLevelDataAdapter1 = DataAdapterFactory.GetSecurityLevelDataAdapter()
            End If

            ' Clearing first means a refill replaces the rows instead of adding a second copy of
            ' them.
            dsSecurityLevelDataSet1.Clear()
            ' Reset so that the next scroll to the bottom asks for the page right after the first
            ' one.
            m_StartRow = 0
            If FillByPage Then
                ' FillMethod is compared to the exact string "Fill"; any other value is treated as
                ' the name of a method beginning with "FillBy".
                If Me.FillMethod = "Fill" Then
                    '* fill with a Page of records
                    daSecurityLevelDataAdapter1.FillPage(dsSecurityLevelDataSet1, 0, Me.PageSize)
                Else
                    '* fill with a Page of records
                    Dim mi As System.Reflection.MethodInfo = Me.daSecurityLevelDataAdapter1.GetType.GetMethod("FillPageBy" & Me.FillMethod.Substring(6))

                    ' For paging, the name is rewritten to its paged form: Substring(6) drops the
                    ' first six characters, so "FillByName" becomes "FillPageByName"; a FillMethod
                    ' shorter than six characters makes Substring throw, and that exception is not
                    ' a Deklarit.Exception, so the Catch below does not handle it.
                    InvokeFillByMethod(Me.FillMethod, Me.daSecurityLevelDataAdapter1, Me.dsSecurityLevelDataSet1, mi, 0, Me.PageSize)
                End If
            Else
                '* fill with all records
                If Me.FillMethod = "Fill" Then
                    ' Loads every row at once; scrolling then adds nothing and leaves m_StartRow
                    ' alone, because ReFill loads nothing when FillByPage is False.
                    Me.daSecurityLevelDataAdapter1.Fill(Me.dsSecurityLevelDataSet1)
                Else
                    ' Without paging, the method is looked up by the full FillMethod name; when
                    ' the adapter has no such public method, mi is Nothing when it reaches
                    ' InvokeFillByMethod.
                    Dim mi As System.Reflection.MethodInfo = Me.daSecurityLevelDataAdapter1.GetType.GetMethod(Me.FillMethod)

                    InvokeFillByMethod(Me.FillMethod, Me.daSecurityLevelDataAdapter1, Me.dsSecurityLevelDataSet1, mi)
                End If

            End If

        Catch e As Deklarit.Exception
            ' Only Deklarit exceptions are turned into a message to the user; any other exception
            ' propagates to the caller.
            ShowMessage(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one more page starting at startRow into the same dataset without clearing it, so pages
    ''' add up; it is called by the scroll handler and does nothing when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                If Me.FillMethod = "Fill" Then
                    '* fill with a Page of records
                    Me.daSecurityLevelDataAdapter1.FillPage(Me.dsSecurityLevelDataSet1, startRow, Me.PageSize)
                Else
                    '* fill with a Page of records
                    Dim mi As System.Reflection.MethodInfo = Me.daSecurityLevelDataAdapter1.GetType.GetMethod("FillPageBy" & Me.FillMethod.Substring(6))

                    ' Uses the same "FillPageBy" name rewrite as Fill, passing startRow instead of
                    ' 0.
                    InvokeFillByMethod(Me.FillMethod, Me.daSecurityLevelDataAdapter1, Me.dsSecurityLevelDataSet1, mi, startRow, Me.PageSize)
                End If
            End If

        Catch e As Deklarit.Exception
            ShowMessage(e.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the next page once the scroll thumb reaches the bottom of the bar.
    ''' </summary>
    Private Sub VertScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Exact type match, so a subclass of VScrollBar would not trigger paging.
        If sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar)) Then
            Dim sb As System.Windows.Forms.ScrollBar = CType(sender, ScrollBar)
            ' Position saved before loading; new rows can change the bar's range, and the position
            ' is put back afterwards so the view does not jump.
            Dim savedValue As Integer = sb.Value

            ' The thumb is at the bottom when Value plus LargeChange reaches Maximum: with Maximum
            ' 60 and LargeChange 20, Value 40 gives 60 >= 60, so rows 60 to 119 are requested next
            ' with a PageSize of 60.
            If (sb.Value + sb.LargeChange) >= sb.Maximum Then
                ' m_StartRow is advanced only when the page brought rows, so not when FillByPage is
                ' False and ReFill loads nothing.
                Dim loadedRows As Integer = dsSecurityLevelDataSet1.SecurityLevel().Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsSecurityLevelDataSet1.SecurityLevel().Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If

            ' Setting Value raises ValueChanged again, but with the thumb still at the bottom that
            ' second pass can request another page.
            sb.Value = savedValue
        End If

    End Sub

    '****************************************
    ' Setup DataGrid styles here
    Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)
        ' Builds styles only when the grid has none, so styles defined in the designer or by an
        ' earlier call are kept.
        If Me.TableStyles.Count = 0 Then
            '* Add TableStyle
            Me.TableStyles.Clear()

            Dim tableStyle As DataGridTableStyle

            tableStyle = GetTableStyleSecurityLevel(dataGrid1)
            ' A table style applies only to the table whose name equals its MappingName, so the
            ' parent and detail tables each need their own style.
            Me.TableStyles.Add(tableStyle)

            tableStyle = GetTableStyleSecurityLevelDetails(dataGrid1)
            Me.TableStyles.Add(tableStyle)

        End If
    End Sub

    ''' <summary>
    ''' Builds the style for the SecurityLevel rows: an editable description text column and an
    ''' editable active check box.
    ''' </summary>
    Private Function GetTableStyleSecurityLevel(ByVal dataGrid As DataGrid) As System.Windows.Forms.DataGridTableStyle

        Dim tableStyle As New DataGridTableStyle()
        Dim columnStyle As DataGridColumnStyle
        ' Must equal the DataTable name in SecurityLevelDataSet, or the grid ignores this style
        ' and shows default columns.
        tableStyle.MappingName = "SecurityLevel"

        ' Create DataGridTableStyle for the table SecurityLevel

        ' For each data column in the table, create a matching 
        ' DataGridColumnStyle and set the column properties like
        ' AllowSorting, MappingName, HeaderText, ReadOnly 

        columnStyle = Nothing

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.HeaderText = "Security Level Description"
        ' MappingName must match a column name of the table; a column style whose name does not
        ' match is not shown.
        columnStyle.MappingName = "SecurityLevelDescription"
        columnStyle.ReadOnly = False
        columnStyle.Width = 450
        tableStyle.GridColumnStyles.Add(columnStyle)

        'BoolColumn
        columnStyle = New DataGridBoolColumn
        columnStyle.HeaderText = "Security Level Active"
        columnStyle.MappingName = "SecurityLevelActive"
        columnStyle.ReadOnly = False
        columnStyle.Width = 189
        tableStyle.GridColumnStyles.Add(columnStyle)

        ' Set Gridline Style
        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' A table style has its own colors and flags that override the grid's own settings, so
        ' each one is copied from the grid to keep its look when this style is in use.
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
    ''' Builds the style for the SecurityLevelDetails rows, the form name and fields-enabled text
    ''' for each level, both editable.
    ''' </summary>
    Private Function GetTableStyleSecurityLevelDetails(ByVal dataGrid As DataGrid) As System.Windows.Forms.DataGridTableStyle

        Dim tableStyle As New DataGridTableStyle()
        Dim columnStyle As DataGridColumnStyle
        ' Must equal the detail table's name in SecurityLevelDataSet for this style to be used
        ' when the user navigates to the details.
        tableStyle.MappingName = "SecurityLevelDetails"

        ' Create DataGridTableStyle for the table SecurityLevelDetails

        ' For each data column in the table, create a matching 
        ' DataGridColumnStyle and set the column properties like
        ' AllowSorting, MappingName, HeaderText, ReadOnly 

        columnStyle = Nothing

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        columnStyle.HeaderText = "Security Level ID"
        columnStyle.MappingName = "SecurityLevelID"
        columnStyle.ReadOnly = True
        columnStyle.Width = 153

        columnStyle = New DataGridTextBoxColumn
        columnStyle.HeaderText = "Security Level Form"
        columnStyle.MappingName = "SecurityLevelForm"
        columnStyle.ReadOnly = False
        columnStyle.Width = 450
        tableStyle.GridColumnStyles.Add(columnStyle)

        'TextBox Column(s)
        columnStyle = New DataGridTextBoxColumn
        columnStyle.HeaderText = "Security Level Fields Enabled"
        columnStyle.MappingName = "SecurityLevelFieldsEnabled"
        columnStyle.ReadOnly = False
        columnStyle.Width = 450
        tableStyle.GridColumnStyles.Add(columnStyle)

        ' Set Gridline Style
        tableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
        ' Same copying of the grid's appearance as for the parent table, so both levels look
        ' alike.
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
