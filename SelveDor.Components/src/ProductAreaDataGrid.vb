Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Deklarit.Components
Imports RALBETO
Imports System.Data
''' <summary>
''' Lists product areas from the ProductArea table, with an editable description and an active check
''' box, in a grid built on DeklaritDataGrid. The constructor binds the grid to a DataView over that
''' table and hooks the vertical scroll bar. At runtime InitLayout builds the column styles and
''' loads data when FillAtStartup is set. FillMethod picks the adapter call: the default "Fill" uses
''' the adapter's Fill and FillPage directly, and any other name is found by reflection and run
''' through InvokeFillByMethod. Fill restarts from an empty dataset, and scrolling near the bottom
''' makes ReFill append the next page.
''' </summary>
Public Class ProductAreaDataGrid
    Inherits DeklaritDataGrid

    ' some protected declarations
    Protected dsProductAreaDataSet1 As ProductAreaDataSet
    Protected daProductAreaDataAdapter1 As IProductAreaDataAdapter
    Protected dv1 As DataView
    ''' <summary>
    ''' Name of the adapter method used to load rows; any value other than "Fill" is looked up by
    ''' name on the adapter's runtime type.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Start row of the latest loaded page: 0 after Fill, then PageSize more after each scroll
    ''' to the bottom that loads rows, so 0, 60, 120 with the default size.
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
            daProductAreaDataAdapter1 = DataAdapterFactory.GetProductAreaDataAdapter()
        End If
        dsProductAreaDataSet1 = New ProductAreaDataSet
        dv1 = New DataView
        dv1.Table = dsProductAreaDataSet1.ProductArea
        Me.DataSource = dv1
        SetGridProperties(daProductAreaDataAdapter1, dsProductAreaDataSet1)
        AddHandler vertscrollbar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

    <Category("Deklarit Work With ")> _
    <Browsable(False)> _
    Public Overridable Property DataSet() As ProductAreaDataSet
        Get
            Return dsProductAreaDataSet1
        End Get
        Set(ByVal value As ProductAreaDataSet)

            ' dv1 is rebound to the new dataset's table, so the grid shows what Fill loads.
            dsProductAreaDataSet1 = value
            dv1.Table = dsProductAreaDataSet1.ProductArea
        End Set
    End Property
    <Browsable(False)> _
    <Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As IProductAreaDataAdapter
        Get
            Return daProductAreaDataAdapter1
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
    ''' On the paged path, the first six characters are dropped and the rest is appended to
    ''' "FillPageBy", so a value of FillByArea looks for FillPageByArea; the unpaged path looks for
    ''' the value itself.
    ''' </summary>
    <DefaultValue("Fill")> _
    <TypeConverter(GetType(FillMethodsConverter))> _
    <Category("Deklarit Work With ")> _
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

        If Not Me.DesignMode Then
            ' create gridtablesstyles if we are runtime 
            CreateGridTablesStyles()
            ' fill the dataset
            myLoadData()
        End If

    End Sub

    Public Sub CreateGridTablesStyles()
        If (CreateTableStyles) Then
            SetDataGridStyle(Me)

        End If
    End Sub


    Public Overridable Sub myLoadData()
        ' fill th dataset only it this property is true
        If Me.FillAtStartup Then
            Fill()
        End If
    End Sub

    ''' <summary>
    ''' The adapter is fetched again so a provider set later takes effect, the dataset is emptied,
    ''' and paging restarts at row 0. Only Deklarit.Exception is caught and shown as a message.
    ''' </summary>
    Public Overridable Sub Fill()

        Try
            ' get the dataadapter from the factory
            If Not DataAdapterFactory.Provider Is Nothing Then
                daProductAreaDataAdapter1 = DataAdapterFactory.GetProductAreaDataAdapter()
            End If


            dsProductAreaDataSet1.Clear()
            m_StartRow = 0
            If FillByPage Then
                If FillMethod = "Fill" Then
                    daProductAreaDataAdapter1.FillPage(dsProductAreaDataSet1, 0, PageSize)
                Else
                    ' A FillMethod shorter than six characters makes Substring throw
                    ' ArgumentOutOfRangeException, which the Catch below does not handle.
                    Dim intPageFillMethod As System.Reflection.MethodInfo = daProductAreaDataAdapter1.GetType.GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductAreaDataAdapter1, dsProductAreaDataSet1, intPageFillMethod, 0, PageSize)
                End If
            Else
                If FillMethod = "Fill" Then
                    daProductAreaDataAdapter1.Fill(dsProductAreaDataSet1)
                Else
                    Dim intFillMethod As System.Reflection.MethodInfo = daProductAreaDataAdapter1.GetType.GetMethod(FillMethod)
                    ' Called without a start row or page size, matching the unpaged branch.
                    InvokeFillByMethod(FillMethod, daProductAreaDataAdapter1, dsProductAreaDataSet1, intFillMethod)
                End If

            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Appends one page from startRow into the existing dataset, using the same FillMethod choice
    ''' as Fill and without clearing anything; nothing happens when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                If FillMethod = "Fill" Then
                    daProductAreaDataAdapter1.FillPage(dsProductAreaDataSet1, startRow, PageSize)
                Else
                    Dim intPageFillMethod As System.Reflection.MethodInfo = daProductAreaDataAdapter1.GetType.GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daProductAreaDataAdapter1, dsProductAreaDataSet1, intPageFillMethod, startRow, PageSize)
                End If
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub
    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Exact type match: only a scroll bar whose runtime type is VScrollBar itself starts
        ' paging.
        If sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar)) Then
            Dim scrollBar As System.Windows.Forms.ScrollBar
            scrollBar = CType(sender, System.Windows.Forms.ScrollBar)
            Dim currentRow As Integer = scrollBar.Value
            ' Triggers once the thumb's value plus LargeChange reaches Maximum; for example, Value
            ' 45 with LargeChange 15 and Maximum 60.
            If (scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum) Then
                Dim loadedRows As Integer = dsProductAreaDataSet1.ProductArea.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsProductAreaDataSet1.ProductArea.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' Restores the value read on entry, after ReFill may have added rows and changed the
            ' scroll range.
            scrollBar.Value = currentRow
        End If


    End Sub


    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' set up datagridtables
        If (Me.TableStyles.Count = 0) Then
            ' Runs only when no styles exist, so styles from the designer or an earlier call are
            ' kept and never duplicated.
            TableStyles.Clear()
            ' add in a factory style for each table we want to support 
            TableStyles.Add(GetTableStyleProductArea(dataGrid1))
        End If
    End Sub

    ''' <summary>
    ''' Both columns are editable: a text box for the description and a DataGridBoolColumn check box
    ''' for the active flag. The MappingName must match the table name for the grid to apply this
    ''' style.
    ''' </summary>
    Private Function GetTableStyleProductArea(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim grdProductArea As New DataGridTableStyle
        Dim cProductAreaDescription As DataGridColumnStyle
        Dim cProductAreaActive As DataGridColumnStyle
        ' grdProductArea
        grdProductArea.MappingName = "ProductArea"

        cProductAreaDescription = Nothing
        cProductAreaDescription = New DataGridTextBoxColumn
        cProductAreaDescription.HeaderText = "Product Area Description"
        cProductAreaDescription.MappingName = "ProductAreaDescription"
        cProductAreaDescription.ReadOnly = False
        cProductAreaDescription.Width = 450
        grdProductArea.GridColumnStyles.Add(cProductAreaDescription)

        cProductAreaActive = Nothing
        cProductAreaActive = New DataGridBoolColumn
        cProductAreaActive.HeaderText = "Product Area Active"
        cProductAreaActive.MappingName = "ProductAreaActive"
        cProductAreaActive.ReadOnly = False
        cProductAreaActive.Width = 171
        grdProductArea.GridColumnStyles.Add(cProductAreaActive)

        ' The look is copied once from the grid when the style is created; later changes to the
        ' grid's colours do not reach the style.
        grdProductArea.AlternatingBackColor = dataGrid.AlternatingBackColor
        grdProductArea.BackColor = dataGrid.BackColor
        grdProductArea.ForeColor = dataGrid.ForeColor
        grdProductArea.GridLineColor = dataGrid.GridLineColor
        grdProductArea.HeaderBackColor = dataGrid.HeaderBackColor
        grdProductArea.HeaderFont = dataGrid.HeaderFont
        grdProductArea.HeaderForeColor = dataGrid.HeaderForeColor
        grdProductArea.LinkColor = dataGrid.LinkColor
        grdProductArea.SelectionBackColor = dataGrid.SelectionBackColor
        grdProductArea.SelectionForeColor = dataGrid.SelectionForeColor
        grdProductArea.AllowSorting = dataGrid.AllowSorting
        grdProductArea.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible

        grdProductArea.GridLineStyle = dataGrid.GridLineStyle

        ' If the grid's ReadOnly is True, the whole table becomes read-only even though both
        ' columns allow edits.
        grdProductArea.ReadOnly = dataGrid.ReadOnly
        grdProductArea.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return grdProductArea
    End Function

End Class
