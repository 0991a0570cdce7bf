Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports RALBETO

''' <summary>
''' Grid of cipher types whose single column can be edited. The constructor binds the grid to a
''' DataView over the Cypher table and hooks the scroll bar. InitLayout then styles the grid and
''' runs Fill. FillMethod decides which adapter method loads the rows; when it is not "Fill", the
''' adapter method is found by name through reflection. Scrolling near the bottom loads further
''' pages of PageSize rows.
''' </summary>
Public Class CypherDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    ''' <summary>
    ''' Cleared by Fill; ReFill adds pages to it without clearing.
    ''' </summary>
    Protected dsCypherDataSet1 As RALBETO.CypherDataSet
    Protected daCypherDataAdapter1 As RALBETO.ICypherDataAdapter
    Protected dv1 As DataView
    ''' <summary>
    ''' "Fill" selects the adapter's plain Fill and FillPage methods. Any other value is treated as
    ''' the name of an adapter method that starts with six characters to strip, as described at
    ''' Fill.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    'startRow is used for getting data through VScrollBar
    Protected m_StartRow As Integer = 0

#Region " Constructor "
    Public Sub New()
        MyBase.New()

        If DataAdapterFactory.Provider Is Nothing Then
            ' When no provider exists, SimpleDataAdapterFactory is created by name from the
            ' RALBETO assembly, and the returned handle is unwrapped and cast to the
            ' factory interface.
            Dim hnd As System.Runtime.Remoting.ObjectHandle = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory")
            DataAdapterFactory.Provider = CType(hnd.Unwrap, IDataAdapterFactory)
        End If
        'Create data adapter by using data adapter factory
        daCypherDataAdapter1 = DataAdapterFactory.GetCypherDataAdapter
        'Initialize
        dsCypherDataSet1 = New RALBETO.CypherDataSet()
        dv1 = New DataView()
        dv1.Table = dsCypherDataSet1.Cypher
        ' The grid binds to the view, so rows added to the Cypher table show up in the grid.
        Me.DataSource = dv1
        'Set necessary properties
        SetGridProperties(CType(daCypherDataAdapter1, IDataAdapter), dsCypherDataSet1)

        'Delegates
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub
#End Region

#Region " Properties "
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable Property DataSet() As RALBETO.CypherDataSet
        Get
            Return dsCypherDataSet1
        End Get
        Set(ByVal Value As RALBETO.CypherDataSet)
            dsCypherDataSet1 = Value
            dv1.Table = dsCypherDataSet1.Cypher
        End Set
    End Property

    <System.ComponentModel.Category("Deklarit Work With "), System.ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.ICypherDataAdapter
        Get
            Return daCypherDataAdapter1
        End Get
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.Category("Deklarit Work With ")> _
    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return dv1
        End Get
    End Property
    <System.ComponentModel.DefaultValue(True)> _
    Public Overridable Property FillByPage() As Boolean
        Get
            Return m_FillByPage
        End Get
        Set(ByVal Value As Boolean)
            m_FillByPage = Value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            m_PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The type converter gives the designer a list of fill-method names to choose from instead of
    ''' free text.
    ''' </summary>
    <System.ComponentModel.Category("Deklarit Work With "), _
    System.ComponentModel.TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter)), _
    System.ComponentModel.DefaultValue("Fill")> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal Value As String)
            m_FillMethod = Value
        End Set
    End Property
#End Region

#Region " Methods "
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        ' No data access happens in design mode.
        If Not (Me.DesignMode) Then
            CreateGridTablesStyles()
            myLoadData()
        End If
    End Sub
    'Create Data Grid Table Styles
    Public Sub CreateGridTablesStyles()
        If (CreateTableStyles) Then
            SetDataGridStyle(Me)
        End If
    End Sub

    Public Overridable Sub myLoadData()
        If FillAtStartup Then
            Fill()
        End If
    End Sub

    Public Overridable Sub Fill()
        Try
            'Get data adapter again using factory
            If Not (DataAdapterFactory.Provider Is Nothing) Then
                ' Getting the adapter again picks up a provider that was replaced after
                ' construction.
                daCypherDataAdapter1 = DataAdapterFactory.GetCypherDataAdapter
            End If
            dsCypherDataSet1.Clear()
            ' Paging starts over from row 0 after the clear.
            m_StartRow = 0
            If FillByPage Then
                If FillMethod = "Fill" Then
                    Me.daCypherDataAdapter1.FillPage(dsCypherDataSet1, 0, PageSize)
                Else
                    ' The paged method name is built from FillMethod without its first six
                    ' characters. For example, "FillByXxx" becomes "FillPageByXxx". A FillMethod
                    ' value shorter than six characters makes Substring throw, and that exception
                    ' is not a Deklarit.Exception, so this Catch does not handle it.
                    Dim MI As System.Reflection.MethodInfo = daCypherDataAdapter1.GetType.GetMethod("FillPageBy" & FillMethod.Substring(6))
                    Me.InvokeFillByMethod(FillMethod, daCypherDataAdapter1, dsCypherDataSet1, MI, 0, PageSize)
                End If
            Else
                If FillMethod = "Fill" Then
                    Me.daCypherDataAdapter1.Fill(dsCypherDataSet1)
                Else
                    ' When loading without pages, FillMethod is used as the adapter method name
                    ' unchanged.
                    Dim MI As System.Reflection.MethodInfo = daCypherDataAdapter1.GetType.GetMethod(FillMethod)
                    Me.InvokeFillByMethod(FillMethod, daCypherDataAdapter1, dsCypherDataSet1, MI)
                End If
            End If
        Catch ex As Deklarit.Exception
            ' Only Deklarit.Exception is turned into a message; any other exception propagates.
            Me.ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one page starting at startRow through the same method choice as Fill, without clearing
    ''' the data set. It does nothing when FillByPage is False.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If FillByPage Then
                If FillMethod = "Fill" Then
                    Me.daCypherDataAdapter1.FillPage(dsCypherDataSet1, startRow, PageSize)
                Else
                    Dim MI As System.Reflection.MethodInfo = daCypherDataAdapter1.GetType.GetMethod("FillPageBy" & FillMethod.Substring(6))
                    Me.InvokeFillByMethod(FillMethod, daCypherDataAdapter1, dsCypherDataSet1, MI, startRow, PageSize)
                End If
            End If
        Catch ex As Deklarit.Exception
            Me.ShowMessage(ex.Message)
        End Try
    End Sub

    Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim vertBar As ScrollBar
            vertBar = CType(sender, ScrollBar)
            Dim value As Integer
            value = vertBar.Value
            ' Triggers once Value plus LargeChange reaches Maximum. With PageSize 60, the first
            ' trigger asks for rows 60 to 119.
            If vertBar.Value + vertBar.LargeChange >= vertBar.Maximum Then
                Dim loadedRows As Integer = dsCypherDataSet1.Cypher.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsCypherDataSet1.Cypher.Rows.Count > loadedRows Then
                    m_StartRow = m_StartRow + m_PageSize
                End If
            End If
            ' Restores the thumb position that was read before the new rows were added.
            vertBar.Value = value
        End If
    End Sub

    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
        ' An existing style, such as one made in the designer, is kept.
        If (TableStyles.Count = 0) Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleCypher(dataGrid1))
        End If
    End Sub

    Private Function GetTableStyleCypher(ByVal sourceGrid As DataGrid) As DataGridTableStyle
        Dim ts As DataGridTableStyle
        ts = New DataGridTableStyle()
        ' Must equal the bound table's name for the style to apply.
        ts.MappingName = "Cypher"

        Dim cs As DataGridColumnStyle = Nothing

        cs = New DataGridTextBoxColumn()
        cs.HeaderText = "Cyhper Type"
        cs.MappingName = "CyhperType"
        ' This column is editable, but a ReadOnly value of True copied from the grid below would
        ' still stop edits.
        cs.ReadOnly = False
        cs.Width = 180
        ts.GridColumnStyles.Add(cs)
        ' Copies the grid's colors and options into the style, since the grid draws a mapped table
        ' with its style's settings.
        ts.AlternatingBackColor = sourceGrid.AlternatingBackColor
        ts.BackColor = sourceGrid.BackColor
        ts.ForeColor = sourceGrid.ForeColor
        ts.GridLineColor = sourceGrid.GridLineColor
        ts.HeaderBackColor = sourceGrid.HeaderBackColor
        ts.HeaderFont = sourceGrid.HeaderFont
        ts.HeaderForeColor = sourceGrid.HeaderForeColor
        ts.LinkColor = sourceGrid.LinkColor
        ts.SelectionBackColor = sourceGrid.SelectionBackColor
        ts.SelectionForeColor = sourceGrid.SelectionForeColor
        ts.AllowSorting = sourceGrid.AllowSorting
        ts.ColumnHeadersVisible = sourceGrid.ColumnHeadersVisible
        ts.GridLineStyle = sourceGrid.GridLineStyle
        ts.ReadOnly = sourceGrid.ReadOnly
        ts.RowHeadersVisible = sourceGrid.RowHeadersVisible
        Return ts
    End Function
#End Region

End Class
