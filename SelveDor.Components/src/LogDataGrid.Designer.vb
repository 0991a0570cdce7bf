Imports RALBETO
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Deklarit.Components
Imports Deklarit.WinHelper
#Region "dgLog DataGrid in Windows Forms"
REM _______________________ Class Custom Log Property
Public Class LogDataGrid
    Inherits DeklaritDataGrid

#Region "Class Member Declarations"
    Protected dsLogDataSet1 As LogDataSet
    Protected daLogDataAdapter1 As RALBETO.ILogDataAdapter
    Protected dv1 As DataView
    Protected m_FillMethod As String
    Protected m_FillByfldLogTypeIDfldLogTypeID As Integer
    Protected m_FillByEmployeeIDemployeeID As Integer
    Protected m_FillByPage As Boolean
    Protected m_PageSize As Integer
    Protected m_StartRow As Integer
#End Region

    Public Sub New()
        m_FillMethod = "Fill"
        m_FillByPage = True
        m_PageSize = 60
        m_StartRow = 0
        If DataAdapterFactory.Provider Is Nothing Then
            DataAdapterFactory.Provider = New SimpleDataAdapterFactory
        End If
        If Not DataAdapterFactory.Provider Is Nothing Then
            Me.daLogDataAdapter1 = DataAdapterFactory.GetLogDataAdapter()
        End If
        dsLogDataSet1 = New LogDataSet
        dv1 = New DataView
        dv1.Table = dsLogDataSet1.Log
        Me.DataSource = dv1
        SetGridProperties(Me.daLogDataAdapter1, Me.dsLogDataSet1)
        ' set Fill methods available DesignTime and RunTime for the grid
        Dim arrFillMethods(2) As String
        arrFillMethods(0) = "Fill"
        arrFillMethods(1) = "FillByfldLogTypeID"
        arrFillMethods(2) = "FillByEmployeeID"
        myFillMethods = New TypeConverter.StandardValuesCollection(arrFillMethods)
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

#Region "Generated Methods"
    ' This section can be modified, new code is not generated here.

#Region "Generated Properties For Work With DataSet"

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As LogDataSet
        Get
            Return Me.dsLogDataSet1
        End Get
        Set(ByVal Value As LogDataSet)
            Me.dsLogDataSet1 = Value
            If Not Value Is Nothing Then
                Me.dv1.Table = Value.Log
            End If
        End Set
    End Property

#End Region

#Region "Generated Properties For Work With DataAdapter"

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.ILogDataAdapter
        Get
            Return Me.daLogDataAdapter1
        End Get
    End Property

#End Region

#Region "Generated Properties For Work With DataView"

    <Category("Deklarit Work With "), Browsable(False)> _
   Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return Me.dv1
        End Get
    End Property
#End Region

#Region "Generated Properties for Paging - Fill Methods"

    <DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return Me.m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            Me.m_FillByPage = Value
        End Set
    End Property

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return Me.m_PageSize
        End Get
        Set(ByVal Value As Integer)
            Me.m_PageSize = Value
        End Set
    End Property

    <Category("Deklarit Work With "), DefaultValue("Fill"), TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return Me.m_FillMethod
        End Get
        Set(ByVal Value As String)
            Me.m_FillMethod = Value
        End Set
    End Property

    <Category("Deklarit Work With ")> _
    Public Overridable Property FillByfldLogTypeIDfldLogTypeID() As Integer
        Get
            Return Me.m_FillByfldLogTypeIDfldLogTypeID
        End Get
        Set(ByVal Value As Integer)
            Me.m_FillByfldLogTypeIDfldLogTypeID = Value
        End Set
    End Property

    <Category("Deklarit Work With ")> _
    Public Overridable Property FillByEmployeeIDemployeeID() As Integer
        Get
            Return Me.m_FillByEmployeeIDemployeeID
        End Get
        Set(ByVal Value As Integer)
            Me.m_FillByEmployeeIDemployeeID = Value
        End Set
    End Property

#End Region

#Region "Generated Datagrid Tables Styles"

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        If Not Me.DesignMode Then
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub

    ' You can modify this method to create your own color for datagrid styles
    Public Sub CreateGridTablesStyles()
        If Me.CreateTableStyles Then
            SetDataGridStyle(Me)
        End If
    End Sub

#End Region

#Region "Generated FILL Methods"

    Public Overridable Sub myLoadData()
        If Me.FillAtStartup Then Me.Fill()
    End Sub

    ' You can extend Fill method to do more your work before or after Filling 
    ' the dataset with data. This method is using Invoke for Filling dataset.
    ' You can overload the invoke to call your method according a number of paramaters
    ' that you want.
    Public Overridable Sub Fill()
        Try
            ' Log Fill
            If Not DataAdapterFactory.Provider Is Nothing Then
                Me.daLogDataAdapter1 = DataAdapterFactory.GetLogDataAdapter()
            End If
            Me.dsLogDataSet1.Clear()
            m_StartRow = 0
            If Me.FillByPage Then
                If Me.FillMethod = "Fill" Then
                    daLogDataAdapter1.FillPage(Me.dsLogDataSet1, 0, Me.PageSize)
                Else
                    Dim method As System.Reflection.MethodInfo = daLogDataAdapter1.GetType.GetMethod("FillPageBy" + FillMethod.Substring(6))
                    Me.InvokeFillByMethod(FillMethod, Me.daLogDataAdapter1, Me.dsLogDataSet1, method, 0, Me.PageSize)
                End If
            Else
                If Me.FillMethod = "Fill" Then
                    Me.daLogDataAdapter1.Fill(Me.dsLogDataSet1)
                Else
                    Dim method As System.Reflection.MethodInfo = daLogDataAdapter1.GetType.GetMethod(FillMethod)
                    InvokeFillByMethod(FillMethod, daLogDataAdapter1, Me.dsLogDataSet1, method)
                End If
            End If
        Catch ex As Deklarit.Exception
            Me.ShowMessage(ex.Message)
        End Try
    End Sub

    ' You can modify this property as you want any extra code above that you want
    ' Deklarit will not override this method, 
    ' Be aware if you need to fill this data grid you need to call this method
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If Me.FillByPage Then
                If Me.FillMethod = "Fill" Then
                    daLogDataAdapter1.FillPage(Me.dsLogDataSet1, startRow, Me.PageSize)
                Else
                    Dim method As System.Reflection.MethodInfo = daLogDataAdapter1.GetType.GetMethod("FillPageBy" + FillMethod.Substring(6))
                    InvokeFillByMethod(FillMethod, daLogDataAdapter1, Me.dsLogDataSet1, method, startRow, Me.PageSize)
                End If
            End If
        Catch ex As Deklarit.Exception
            Me.ShowMessage(ex.Message)
        End Try
    End Sub

#End Region

#Region "Generated Event Handlers ( Add Your Event Here )"

    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.GetType.Equals(GetType(System.Windows.Forms.VScrollBar))) Then
            Dim sb As System.Windows.Forms.ScrollBar = CType(sender, System.Windows.Forms.ScrollBar)
            Dim lastPosition As Integer = sb.Value
            If (sb.Value + sb.LargeChange) >= sb.Maximum Then
                Dim loadedRows As Integer = Me.dsLogDataSet1.Log.Rows.Count
                Me.ReFill(Me.m_StartRow + Me.m_PageSize)
                If Me.dsLogDataSet1.Log.Rows.Count > loadedRows Then
                    m_StartRow += Me.m_PageSize
                End If
            End If
            sb.Value = lastPosition
        End If
    End Sub

#End Region

#End Region

#Region "Generated Properties for DataGrid Tables Styles"
    '==========================================================================
    ' Caution: Modification to the code will be lost if you are re-generating 
    ' the component because you are changing the DataSet if this is true
    '==========================================================================

    ' You can modify this method to create your own color for datagrid styles
    Private Sub SetDataGridStyle(ByVal dataGrid1 As System.Windows.Forms.DataGrid)
        If Me.TableStyles.Count = 0 Then
            'clear existing styles in case you only want generated styles
            Me.TableStyles.Clear()
            Dim ts1 As System.Windows.Forms.DataGridTableStyle = GetTableStyleLog(dataGrid1)
            Me.TableStyles.Add(ts1)
        End If
    End Sub

#Region "LogTableStyle"
    Private Function GetTableStyleLog(ByVal dataGrid As System.Windows.Forms.DataGrid) As DataGridTableStyle
        Dim ts As New DataGridTableStyle

        ts.MappingName = "Log"

        Dim col As DataGridColumnStyle = Nothing
        col = New DataGridTextBoxColumn
        col.Alignment = HorizontalAlignment.Right
        col.HeaderText = "Log ID"
        col.MappingName = "fldLogID"
        col.ReadOnly = False
        col.Width = 108
        ts.GridColumnStyles.Add(col)
        Dim colBox As New DataGridDateTimePickerColumn
        colBox.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
        colBox.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        col = colBox
        col.HeaderText = "Log Date Time"
        col.MappingName = "fldLogDateTime"
        col.ReadOnly = False
        col.Width = 153
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.Alignment = HorizontalAlignment.Right
        col.HeaderText = "Log Type ID"
        col.MappingName = "fldLogTypeID"
        col.ReadOnly = False
        col.Width = 99
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.HeaderText = "Log Type Description"
        col.MappingName = "fldLogTypeDescription"
        col.ReadOnly = True
        col.Width = 450
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.HeaderText = "Log Description"
        col.MappingName = "fldLogDescription"
        col.ReadOnly = False
        col.Width = 450
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.Alignment = HorizontalAlignment.Right
        col.HeaderText = "Employee ID"
        col.MappingName = "EmployeeID"
        col.ReadOnly = False
        col.Width = 99
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.HeaderText = "Employee First Name"
        col.MappingName = "EmployeeFirstName"
        col.ReadOnly = True
        col.Width = 450
        ts.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        col.HeaderText = "Employee Last Name"
        col.MappingName = "EmployeeLastName"
        col.ReadOnly = True
        col.Width = 450
        ts.GridColumnStyles.Add(col)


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

#End Region

#End Region
End Class
#End Region
