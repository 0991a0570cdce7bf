Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Components


''' <summary>
''' A DataGrid that shows the Employee table filtered by five parameter values, with paged loading
''' on scroll and a fixed read-only column layout.
''' </summary>
Public Class EmployeeViewDataGrid
    Inherits DeklaritDataGrid

#Region "Instance Fields"

    ''' <summary>
    ''' Cleared by Fill and extended by ReFill. Its Employee table is the one the grid's view shows.
    ''' </summary>
    Protected dsEmployeeViewDataSet1 As RALBETO.EmployeeViewDataSet
    ''' <summary>
    ''' Comes from RALBETO.DataAdapterFactory, which Fill asks again before every full load.
    ''' </summary>
    Protected daEmployeeViewDataAdapter1 As RALBETO.IEmployeeViewDataAdapter
    Protected dv1 As DataView

    ''' <summary>
    ''' The five filter fields below are passed unchanged to the adapter's Fill and FillPage on
    ''' every load. How they narrow the rows is decided by the adapter.
    ''' </summary>
    Protected m_ParameterstrFirstName As String = ""
    Protected m_ParameterstrLastName As String = ""
    Protected m_ParameterstrEmployeePosition As String = ""
    Protected m_ParameterblnInactive As Boolean = False
    Protected m_ParameterblnMaster As Boolean = False
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Offset of the last page loaded: 0 after Fill, plus PageSize for each scroll to the
    ''' bottom that loads rows.
    ''' </summary>
    Protected m_StartRow As Integer = 0

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()

        ' When no provider has been registered, a SimpleDataAdapterFactory is created and stored
        ' in the shared factory, so later grids and calls reuse it.
        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            RALBETO.DataAdapterFactory.Provider = New RALBETO.SimpleDataAdapterFactory()
        End If

        If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
            daEmployeeViewDataAdapter1 = RALBETO.DataAdapterFactory.GetEmployeeViewDataAdapter()
        End If

        dsEmployeeViewDataSet1 = New RALBETO.EmployeeViewDataSet()

        dv1 = New DataView()
        ' The view, and through it the grid, shows the Employee table of this dataset.
        dv1.Table = dsEmployeeViewDataSet1.Employee

        DataSource = dv1

        SetGridProperties(daEmployeeViewDataAdapter1, dsEmployeeViewDataSet1)

        ' The handler below loads the next page when the scroll bar reaches its end.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

    End Sub

#End Region

#Region "Public Properties"
    <Browsable(False)> _
    <Category("Deklarit Work With ")> _
    Public Overridable Property DataSet() As RALBETO.EmployeeViewDataSet
        Get
            Return dsEmployeeViewDataSet1
        End Get
        Set(ByVal value As RALBETO.EmployeeViewDataSet)
            ' The field is replaced and dv1 is moved to the Employee table of the new dataset.
            dsEmployeeViewDataSet1 = value
            If Not value Is Nothing Then
                dv1.Table = value.Employee
            End If
        End Set
    End Property

    <Browsable(False)> _
    <Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.IEmployeeViewDataAdapter
        Get
            Return daEmployeeViewDataAdapter1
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
    ''' Setting a filter value reloads nothing by itself. ReFill reads the current values too, so
    ''' after a change call Fill to restart at row 0 rather than appending rows of the new filter at
    ''' the old offset.
    ''' </summary>
    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrFirstName() As String
        Get
            Return m_ParameterstrFirstName
        End Get
        Set(ByVal value As String)
            m_ParameterstrFirstName = value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrLastName() As String
        Get
            Return m_ParameterstrLastName
        End Get
        Set(ByVal value As String)
            m_ParameterstrLastName = value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterstrEmployeePosition() As String
        Get
            Return m_ParameterstrEmployeePosition
        End Get
        Set(ByVal value As String)
            m_ParameterstrEmployeePosition = value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnInactive() As Boolean
        Get
            Return m_ParameterblnInactive
        End Get
        Set(ByVal value As Boolean)
            m_ParameterblnInactive = value
        End Set
    End Property

    <Category("DeKlarit Data Provider Parameters")> _
    Public Overridable Property ParameterblnMaster() As Boolean
        Get
            Return m_ParameterblnMaster
        End Get
        Set(ByVal value As Boolean)
            m_ParameterblnMaster = value
        End Set
    End Property

#End Region

#Region "Instance Methods"

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()

        ' Skipped in the designer, so no data access happens there. At run time the columns are
        ' styled before any rows arrive.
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
            ' FillAtStartup decides whether rows are loaded as soon as the control is laid out, or
            ' only when Fill is called.
            Fill()
        End If

    End Sub

    ''' <summary>
    ''' Clears the dataset and resets the offset. With FillByPage it loads the first PageSize
    ''' matching rows (60 by default); otherwise it loads every matching row in one call.
    ''' </summary>
    Public Overridable Sub Fill()

        Try

            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daEmployeeViewDataAdapter1 = RALBETO.DataAdapterFactory.GetEmployeeViewDataAdapter()
            End If

            dsEmployeeViewDataSet1.Clear()
            m_StartRow = 0

            If FillByPage Then
                daEmployeeViewDataAdapter1.FillPage(dsEmployeeViewDataSet1, m_ParameterstrFirstName, m_ParameterstrLastName, m_ParameterstrEmployeePosition, m_ParameterblnInactive, m_ParameterblnMaster, 0, PageSize)
            Else
                daEmployeeViewDataAdapter1.Fill(dsEmployeeViewDataSet1, m_ParameterstrFirstName, m_ParameterstrLastName, m_ParameterstrEmployeePosition, m_ParameterblnInactive, m_ParameterblnMaster)
            End If

        Catch ex As Deklarit.Exception

            ' Only Deklarit.Exception is turned into a message; other exceptions propagate to the
            ' caller.
            ShowMessage(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Adds the page at startRow to the rows already loaded, using the filter values current at the
    ''' time of the call. Does nothing unless FillByPage is True.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)

        Try

            If FillByPage Then
                daEmployeeViewDataAdapter1.FillPage(dsEmployeeViewDataSet1, m_ParameterstrFirstName, m_ParameterstrLastName, m_ParameterstrEmployeePosition, m_ParameterblnInactive, m_ParameterblnMaster, startRow, PageSize)
            End If

        Catch ex As Deklarit.Exception

            ShowMessage(ex.Message)

        End Try

    End Sub

#End Region

    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Only senders whose exact type is VScrollBar are handled.
        If sender.GetType().Equals(GetType(VScrollBar)) Then
            Dim sc As VScrollBar = CType(sender, VScrollBar)
            Dim currentValue As Integer = sc.Value
            ' Triggers once the visible span reaches Maximum. With Value 90, LargeChange 30 and
            ' Maximum 120, 120 >= 120 holds, so with m_StartRow at 60 the page at 120 is requested,
            ' and m_StartRow moves from 60 to 120 only if that page brings rows.
            If sc.Value + sc.LargeChange >= sc.Maximum Then
                Dim loadedRows As Integer = dsEmployeeViewDataSet1.Employee.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsEmployeeViewDataSet1.Employee.Rows.Count > loadedRows Then
                    m_StartRow += m_PageSize
                End If
            End If
            ' Restores the position read before the page was appended.
            sc.Value = currentValue
        End If

    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' Adds the Employee style only when no table style exists yet, so an existing style is
        ' kept.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleEmployee(dataGrid1))
        End If

    End Sub
    Private Function GetTableStyleEmployee(ByVal dataGrid As DataGrid) As DataGridTableStyle
        Dim colStyl As DataGridColumnStyle
        Dim ts As New DataGridTableStyle()
        ' Must match the DataTable name for the DataGrid to use these column styles instead of its
        ' defaults.
        ts.MappingName = "Employee"
        colStyl = Nothing

        colStyl = New DataGridTextBoxColumn()
        ' Only the two ID columns are right-aligned; the others keep the default left alignment.
        colStyl.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        colStyl.HeaderText = "Employee ID"
        colStyl.MappingName = "EmployeeID"
        ' Every column here is read-only, so no cell in this grid can be edited whatever the
        ' grid's own ReadOnly setting.
        colStyl.ReadOnly = True
        colStyl.Width = 99
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridTextBoxColumn()
        colStyl.HeaderText = "Employee First Name"
        colStyl.MappingName = "EmployeeFirstName"
        colStyl.ReadOnly = True
        colStyl.Width = 450
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridTextBoxColumn()
        colStyl.HeaderText = "Employee Last Name"
        colStyl.MappingName = "EmployeeLastName"
        colStyl.ReadOnly = True
        colStyl.Width = 450
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridTextBoxColumn()
        colStyl.HeaderText = "Employee Phone"
        colStyl.MappingName = "EmployeePhone"
        colStyl.ReadOnly = True
        colStyl.Width = 135
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridTextBoxColumn()
        colStyl.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        colStyl.HeaderText = "Employee Position ID"
        colStyl.MappingName = "EmployeePositionID"
        colStyl.ReadOnly = True
        colStyl.Width = 180
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridTextBoxColumn()
        colStyl.HeaderText = "Employee Position"
        colStyl.MappingName = "EmployeePosition"
        colStyl.ReadOnly = True
        colStyl.Width = 450
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridTextBoxColumn()
        colStyl.HeaderText = "Employee Note"
        colStyl.MappingName = "EmployeeNote"
        colStyl.ReadOnly = True
        colStyl.Width = 450
        ts.GridColumnStyles.Add(colStyl)

        ' A DataGridBoolColumn shows the flag as a check box; EmployeeMaster below is displayed
        ' the same way.
        colStyl = New DataGridBoolColumn()
        colStyl.HeaderText = "Employee Inactive"
        colStyl.MappingName = "EmployeeInactive"
        colStyl.ReadOnly = True
        colStyl.Width = 153
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridTextBoxColumn()
        colStyl.HeaderText = "Employee User Name"
        ' The header text differs from the column name. Only MappingName has to match a column of
        ' the Employee table.
        colStyl.MappingName = "EmployeeDomainUser"
        colStyl.ReadOnly = True
        colStyl.Width = 450
        ts.GridColumnStyles.Add(colStyl)

        colStyl = New DataGridBoolColumn()
        colStyl.HeaderText = "Employee Pa"
        colStyl.MappingName = "EmployeeMaster"
        colStyl.ReadOnly = True
        colStyl.Width = 99
        ts.GridColumnStyles.Add(colStyl)

        ' A table style's colours override the grid's once active, so they are copied from the
        ' grid to keep its configured appearance.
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
        ts.ReadOnly = dataGrid.ReadOnly
        ts.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return ts

    End Function

End Class
