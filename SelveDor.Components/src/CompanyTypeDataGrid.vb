Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Represent a particular DataGird component. The fields can be edited inline
''' </summary>
''' <remarks>The DataGrid component provide all functions to access the database table.
''' </remarks>
Public Class CompanyTypeDataGrid
    Inherits Deklarit.Components.DeklaritDataGrid

    ''' <summary>
    ''' Holds the rows the grid shows; Fill clears it, and ReFill adds pages to it.
    ''' </summary>
    Protected dsCompanyTypeDataSet1 As RALBETO.CompanyTypeDataSet
    Protected daCompanyTypeDataAdapter1 As RALBETO.ICompanyTypeDataAdapter
    Protected dv1 As DataView
    ''' <summary>
    ''' Name of the adapter method used for loading. "Fill" selects the adapter's own Fill and
    ''' FillPage, and any other value makes Fill and ReFill pick a method by reflection.
    ''' </summary>
    Protected m_FillMethod As String = "Fill"
    Protected m_FillByPage As Boolean = True
    Protected m_PageSize As Integer = 60
    ''' <summary>
    ''' Start row of the page loaded most recently; Fill resets it to 0, and each scroll near the
    ''' bottom that loads rows advances it by m_PageSize.
    ''' </summary>
    Protected m_StartRow As Integer = 0
    Public Sub New()

        If RALBETO.DataAdapterFactory.Provider Is Nothing Then
            ' With no factory installed, RALBETO.SimpleDataAdapterFactory is created by name from the
            ' RALBETO assembly and becomes the shared provider. If that assembly or
            ' type cannot be found, Activator throws and the grid cannot be constructed.
            Dim fact As Runtime.Remoting.ObjectHandle = Activator.CreateInstance("RALBETO", "RALBETO.SimpleDataAdapterFactory")
            ' Unwrap returns the created object, which must implement RALBETO.IDataAdapterFactory for
            ' the cast to succeed.
            RALBETO.DataAdapterFactory.Provider = CType(fact.Unwrap, RALBETO.IDataAdapterFactory)
        End If

        daCompanyTypeDataAdapter1 = RALBETO.DataAdapterFactory.GetCompanyTypeDataAdapter
        dsCompanyTypeDataSet1 = New RALBETO.CompanyTypeDataSet

        dv1 = New DataView
        dv1.Table = dsCompanyTypeDataSet1.CompanyType
        Me.DataSource = dv1

        SetGridProperties(daCompanyTypeDataAdapter1, dsCompanyTypeDataSet1)
        AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
    End Sub

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable Property DataSet() As RALBETO.CompanyTypeDataSet
        Get
            Return dsCompanyTypeDataSet1
        End Get
        Set(ByVal Value As RALBETO.CompanyTypeDataSet)
            ' Replacing the set changes what Fill and ReFill load, and dv1 is rebound to the
            ' CompanyType table of the new set.
            dsCompanyTypeDataSet1 = Value
            dv1.Table = dsCompanyTypeDataSet1.CompanyType
        End Set
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
    Public Overridable ReadOnly Property DataAdapter() As RALBETO.ICompanyTypeDataAdapter
        Get
            Return daCompanyTypeDataAdapter1
        End Get
    End Property

    <Category("Deklarit Work With "), Browsable(False)> _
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

    <DefaultValue(60)> _
    Public Overridable Property PageSize() As Integer
        Get
            Return m_PageSize
        End Get
        Set(ByVal Value As Integer)
            m_PageSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The converter lists the choices in the designer. The value serves both as a method name and,
    ''' after its first six characters, as the suffix of a paged method name.
    ''' </summary>
    <Category("Deklarit Work With "), _
    DefaultValueAttribute("Fill"), _
    TypeConverter(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
    Public Overridable Property FillMethod() As String
        Get
            Return m_FillMethod
        End Get
        Set(ByVal Value As String)
            m_FillMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' Loading is skipped in design mode so the designer never queries the adapter, and styles are
    ''' built before the first Fill.
    ''' </summary>
    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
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
        If MyBase.FillAtStartup Then
            Fill()
        End If
    End Sub

    Public Overridable Sub Fill()
        Try
            If Not RALBETO.DataAdapterFactory.Provider Is Nothing Then
                daCompanyTypeDataAdapter1 = RALBETO.DataAdapterFactory.GetCompanyTypeDataAdapter
            End If
            ' Clearing the set and resetting m_StartRow restart paging at row 0, so the next
            ' scroll loads from PageSize.
            dsCompanyTypeDataSet1.Clear()
            Me.m_StartRow = 0
            If FillByPage Then
                If Me.FillMethod = "Fill" Then
                    daCompanyTypeDataAdapter1.FillPage(dsCompanyTypeDataSet1, 0, Me.PageSize)
                Else
                    Dim myMethod As Reflection.MethodInfo
                    ' Builds the paged method's name by dropping the first six characters of
                    ' FillMethod, so "FillByName" becomes "FillPageByName". A value shorter than
                    ' six characters makes Substring throw ArgumentOutOfRangeException, which the
                    ' Catch below does not handle.
                    myMethod = daCompanyTypeDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    ' InvokeFillByMethod is inherited; it receives the method found above together
                    ' with start row 0 and PageSize.
                    InvokeFillByMethod(Me.FillMethod, daCompanyTypeDataAdapter1, dsCompanyTypeDataSet1, myMethod, 0, Me.PageSize)

                End If
            Else
                If Me.FillMethod = "Fill" Then
                    daCompanyTypeDataAdapter1.Fill(dsCompanyTypeDataSet1)
                Else
                    Dim myMethod As Reflection.MethodInfo
                    ' Loading without pages looks up a method named exactly FillMethod on the
                    ' adapter's runtime type, with no prefix rewriting.
                    myMethod = daCompanyTypeDataAdapter1.GetType().GetMethod(FillMethod)
                    InvokeFillByMethod(Me.FillMethod, daCompanyTypeDataAdapter1, dsCompanyTypeDataSet1, myMethod)

                End If
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the page starting at startRow without clearing the set, choosing the method the same
    ''' way Fill does. It does nothing when FillByPage is False and reuses the current adapter.
    ''' </summary>
    Public Overridable Sub ReFill(ByVal startRow As Integer)
        Try
            If Me.FillByPage Then
                If Me.FillMethod = "Fill" Then
                    daCompanyTypeDataAdapter1.FillPage(dsCompanyTypeDataSet1, startRow, Me.PageSize)
                Else
                    Dim myMethod As Reflection.MethodInfo
                    myMethod = daCompanyTypeDataAdapter1.GetType().GetMethod("FillPageBy" & FillMethod.Substring(6))
                    InvokeFillByMethod(Me.FillMethod, daCompanyTypeDataAdapter1, dsCompanyTypeDataSet1, myMethod, startRow, Me.PageSize)
                End If
            End If
        Catch ex As Deklarit.Exception
            ShowMessage(ex.Message)
        End Try
    End Sub

    Private Sub VertScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The exact type comparison means a subclass of VScrollBar is not handled.
        If sender.GetType.Equals(GetType(VScrollBar)) Then
            Dim scrollBar As ScrollBar = CType(sender, ScrollBar)
            Dim current As Integer = scrollBar.Value
            ' True once the view reaches the end of the range. For example, Maximum 100,
            ' LargeChange 25 and Value 75 give 100 >= 100, which loads the page starting at
            ' m_StartRow + m_PageSize.
            If scrollBar.Value + scrollBar.LargeChange >= scrollBar.Maximum Then
                Dim loadedRows As Integer = dsCompanyTypeDataSet1.CompanyType.Rows.Count
                ReFill(m_StartRow + m_PageSize)
                If dsCompanyTypeDataSet1.CompanyType.Rows.Count > loadedRows Then
                    Me.m_StartRow += Me.m_PageSize
                End If
            End If
            'Restore scrollbar value
            scrollBar.Value = current
        End If
    End Sub

    ''' <summary>
    ''' A style is added only when the grid has none, so styles made in the designer are kept and
    ''' repeated calls add no duplicate.
    ''' </summary>
    Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)

        ' Setup the DataGridTableStyle for the CompanyType table.
        If Me.TableStyles.Count = 0 Then
            Me.TableStyles.Clear()
            Me.TableStyles.Add(GetTableStyleCompanyType(dataGrid1))
        End If

    End Sub

    ''' <summary>
    ''' Both columns are editable, and edits go through dv1 to the bound CompanyType rows. The
    ''' column and style mapping names must match the CompanyType table, or the grid ignores the
    ''' style.
    ''' </summary>
    Private Function GetTableStyleCompanyType(ByVal dataGrid As DataGrid) As DataGridTableStyle

        ' Create a new DataGridTableStyle for the CompanyType table.
        Dim tableStyleCompanyType As New DataGridTableStyle()

        ' Configure the new table style to use for the CompanyType table.
        tableStyleCompanyType.MappingName = "CompanyType"

        ' Create a new DataGridColumnStyle reference and a DataGridTextBoxColumn to 
        ' configure for each column to show in the DataGrid component.
        Dim columnStyle As DataGridColumnStyle

        ' DataGridTextBoxColumn will be used for most of the columns. It requires 
        ' only that its MappingName be set and that a HeaderText be created before 
        ' adding it to the GridColumnStyles collection. Column widths may be adjusted 
        ' to prevent truncation of long column headers.

        columnStyle = New DataGridTextBoxColumn()
        columnStyle.HeaderText = "Company Type"
        columnStyle.MappingName = "CompanyTypeDesc"
        columnStyle.ReadOnly = False
        columnStyle.Width = 450
        tableStyleCompanyType.GridColumnStyles.Add(columnStyle)

        columnStyle = New DataGridBoolColumn()
        columnStyle.HeaderText = "Inactive"
        columnStyle.MappingName = "CompanyTypeInactive"
        columnStyle.ReadOnly = False
        columnStyle.Width = 72
        tableStyleCompanyType.GridColumnStyles.Add(columnStyle)


        ' Set other properties.
        tableStyleCompanyType.AlternatingBackColor = dataGrid.AlternatingBackColor
        tableStyleCompanyType.BackColor = dataGrid.BackColor
        tableStyleCompanyType.ForeColor = dataGrid.ForeColor
        tableStyleCompanyType.GridLineColor = dataGrid.GridLineColor
        tableStyleCompanyType.HeaderBackColor = dataGrid.HeaderBackColor
        tableStyleCompanyType.HeaderFont = dataGrid.HeaderFont
        tableStyleCompanyType.HeaderForeColor = dataGrid.HeaderForeColor
        tableStyleCompanyType.LinkColor = dataGrid.LinkColor
        tableStyleCompanyType.SelectionBackColor = dataGrid.SelectionBackColor
        tableStyleCompanyType.SelectionForeColor = dataGrid.SelectionForeColor
        tableStyleCompanyType.AllowSorting = dataGrid.AllowSorting
        tableStyleCompanyType.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
        tableStyleCompanyType.GridLineStyle = dataGrid.GridLineStyle
        ' Because the grid's ReadOnly is copied here, a read-only grid also makes these otherwise
        ' editable columns read-only.
        tableStyleCompanyType.ReadOnly = dataGrid.ReadOnly
        tableStyleCompanyType.RowHeadersVisible = dataGrid.RowHeadersVisible

        Return tableStyleCompanyType

    End Function

End Class
