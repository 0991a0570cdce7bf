Imports System
Imports System.Reflection
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Components


''' <summary>
''' A DataGrid that shows the EmployeePosition table, loading it a page at a time as the user
''' scrolls down and building its own one-column layout.
''' </summary>
Public Class EmployeePositionDataGrid
    Inherits DeklaritDataGrid

#Region "Instance Fields"

    ''' <summary>
    ''' Holds the rows the grid shows. Fill clears it, and ReFill adds further pages to the rows
    ''' already in it.
    ''' </summary>
    Protected dsEmployeePositionDataSet1 As RALBETO.EmployeePositionDataSet
    ''' <summary>
    ''' Comes from the shared RALBETO.DataAdapterFactory. Fill fetches it from the factory again before
    ''' every full load, so a provider set after construction is used.
    ''' </summary>
    Protected daEmployeePositionDataAdapter1 As RALBETO.IEmployeePositionDataAdapter
    ''' <summary>
    ''' The grid binds to this view, not to the dataset directly.
    ''' </summary>
    Protected dv1 As DataView

    ''' <summary>
    ''' "Fill" selects the adapter's unfiltered Fill and FillPage. Any other value is taken as the
    ''' name of an adapter method starting with "FillBy", which is called through reflection.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Row offset of the most recent page loaded. Fill resets it to 0, and each scroll to the
    ''' bottom that loads rows advances it by m_PageSize.
    ''' </summary>
    Protected m_StartRow As Integer = 0

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()

        ' The factory provider is shared state. When nothing has set it, one is created by
        ' reflection from the RALBETO assembly so the grid can still get an adapter.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            Dim oh As System.Runtime.Remoting.ObjectHandle = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory")
            RALBETO.DataAdapterFactory.Provider = CType(oh.Unwrap(), RALBETO.IDataAdapterFactory)
        End If
        daEmployeePositionDataAdapter1 = RALBETO.DataAdapterFactory.GetEmployeePositionDataAdapter()

        dsEmployeePositionDataSet1 = New RALBETO.EmployeePositionDataSet()

        dv1 = New DataView()
        dv1.Table = dsEmployeePositionDataSet1.EmployeePosition

        DataSource = dv1

        SetGridProperties(daEmployeePositionDataAdapter1, dsEmployeePositionDataSet1)

        ' Paging is driven from the grid's vertical scroll bar, as handled in
        ' VertScrollBar_ValueChanged.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

#End Region

#Region "Public Properties"
    <Browsable(False)> _
    <Category("Deklarit Work With ")> _
    Public Overridable Property DataSet() As RALBETO.EmployeePositionDataSet
        Get
            Return dsEmployeePositionDataSet1
        End Get
        Set(ByVal value As RALBETO.EmployeePositionDataSet)
            ' dv1 is pointed at the new dataset's table, so the rows that Fill and ReFill load
            ' into it are the rows the grid shows.
            dsEmployeePositionDataSet1 = value
            If Not value Is Nothing Then
                dv1.Table = value.EmployeePosition
            End If
        End Set
    End Property

    <Browsable(False)> _
    <Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IEmployeePositionDataAdapter
        Get
            Return daEmployeePositionDataAdapter1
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

    <DefaultValue("Fill")> _
    <Category("Deklarit Work With ")> _
    <TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal value As String)
            m_FillMethod = value
        End Set
    End Property

#End Region

#Region "Instance Methods"

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        ' At design time nothing is styled or loaded, so the designer never reaches the data
        ' adapter. At run time the styles are created before the first load.
        If Not Me.DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If

    End Sub

    Public Sub CreateGridTablesStyles()

        If CreateTableStyles Then
            SetDataGridStyle(Me)
        End If

    End Sub

    Public Overridable Sub myLoadData()

        If FillAtStartup Then
            Fill()
        End If

    End Sub

    ''' <summary>
    ''' Full reload: it clears existing rows and resets the paging offset. It then loads either the
    ''' first PageSize rows or every row, depending on FillByPage.
    ''' </summary>
    Public Overridable Sub Fill()

        Try

            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daEmployeePositionDataAdapter1 = RALBETO.DataAdapterFactory.GetEmployeePositionDataAdapter()
            End If

            dsEmployeePositionDataSet1.Clear()
            m_StartRow = 0

            If FillByPage Then

                If FillMethod = "Fill" Then
                    daEmployeePositionDataAdapter1.FillPage(dsEmployeePositionDataSet1, 0, PageSize)
                Else
                    ' The paged variant of a filter method is found by dropping the first six
                    ' characters and prefixing "FillPageBy". For example, a FillMethod of
                    ' "FillByName" calls "FillPageByName". FillMethod must therefore have at least
                    ' six characters, or Substring throws.
                    Dim mi As MethodInfo = daEmployeePositionDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daEmployeePositionDataAdapter1, dsEmployeePositionDataSet1, mi, 0, PageSize)
                End If

            Else

                If FillMethod = "Fill" Then
                    daEmployeePositionDataAdapter1.Fill(dsEmployeePositionDataSet1)
                Else
                    Dim mi As MethodInfo = daEmployeePositionDataAdapter1.GetType().GetMethod(FillMethod)
                    InvokeFillByMethod(FillMethod, daEmployeePositionDataAdapter1, dsEmployeePositionDataSet1, mi)
                End If

            End If

        Catch ex As Deklarit.Exception

            ' Only Deklarit.Exception is shown to the user; any other exception reaches the
            ' caller.
            ShowMessage(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the page starting at startRow into the dataset without clearing it, so rows
    ''' accumulate. Does nothing when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)

        Try

            If FillByPage Then

                If FillMethod = "Fill" Then
                    daEmployeePositionDataAdapter1.FillPage(dsEmployeePositionDataSet1, startRow, PageSize)
                Else
                    Dim mi As MethodInfo = daEmployeePositionDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daEmployeePositionDataAdapter1, dsEmployeePositionDataSet1, mi, startRow, PageSize)
                End If

            End If

        Catch ex As Deklarit.Exception

            ShowMessage(ex.Message)

        End Try

    End Sub

#End Region

    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' ValueChanged from any sender whose type is not exactly VScrollBar is ignored.
        If sender.GetType().Equals(GetType(VScrollBar)) Then
            Dim sc As VScrollBar = CType(sender, VScrollBar)
            Dim currentValue As Integer = sc.Value
            ' The bottom is reached when the thumb's far edge meets Maximum. For example, Value
            ' 40, LargeChange 20 and Maximum 60 give 60 >= 60, so rows 60 onward are requested, and
            ' m_StartRow goes from 0 to 60 only if they arrive.
            If sc.Value + sc.LargeChange >= sc.Maximum Then
                Dim loadedRows As Integer = dsEmployeePositionDataSet1.EmployeePosition.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsEmployeePositionDataSet1.EmployeePosition.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' Puts the scroll position back to the value read before the new rows were added.
            sc.Value = currentValue
        End If

    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' A style is added only when the grid has none, so styles set elsewhere or a second call
        ' leave the collection as it is.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleEmployeePosition(dataGrid1))
        End If

    End Sub
    Private Function GetTableStyleEmployeePosition(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim colStyl As DataGridColumnStyle
        Dim ts As New DataGridTableStyle()
        ' The DataGrid applies a table style only when its MappingName equals the bound
        ' DataTable's name. Otherwise the grid falls back to default columns.
        ts.MappingName = "EmployeePosition"
        colStyl = Nothing

        colStyl = New DataGridTextBoxColumn()
        colStyl.HeaderText = "Employee Position"
        colStyl.MappingName = "EmployeePosition"
        colStyl.ReadOnly = False
        colStyl.Width = 153
        ts.GridColumnStyles.Add(colStyl)

        ' Once applied, a table style's own colours and fonts replace the grid's, so they are
        ' copied from the grid to keep its configured look.
        ts.AlternatingBackColor = dataGrid.AlternatingBackColor
        ts.BackColor = dataGrid.BackColor
        ts.ForeColor = dataGrid.ForeColor
        ts.GridLineColor = dataGrid.GridLineColor
        ts.HeaderBackColor = dataGrid.HeaderBackColor
        ts.HeaderFont = dataGrid.HeaderFont
        ts.HeaderForeColor = dataGrid.HeaderForeColor
        ts.LinkColor = dataGrid.LinkColor
        ts.SelectionBackColor = dataGrid.SelectionBackColor
        ts.SelectionForeColor = dataGrid.SelectionForeColor

        ts.AllowSorting = dataGrid.AllowSorting
        ts.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        ts.GridLineStyle = dataGrid.GridLineStyle
        ' Because the grid's ReadOnly is copied, setting ReadOnly on the grid still locks the
        ' editable Employee Position column.
        ts.ReadOnly = dataGrid.ReadOnly
        ts.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return ts

    End Function

End Class
