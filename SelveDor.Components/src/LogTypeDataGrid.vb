Imports System
Imports RALBETO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class LogTypeDataGrid
        Inherits Deklarit.Components.DeklaritDataGrid

#Region " Data Members "
        ''' <summary>
        ''' Holds the loaded rows; Fill clears it before loading, while ReFill adds further pages to
        ''' it without clearing.
        ''' </summary>
        Protected dsLogTypeDataSet1 As LogTypeDataSet
        Protected daLogTypeDataAdapter1 As ILogTypeDataAdapter
        ''' <summary>
        ''' The grid binds to this view rather than to the table, so sorting or filtering on the
        ''' view changes what is shown without touching the data set.
        ''' </summary>
        Protected dv1 As DataView
        ''' <summary>
        ''' Either "Fill" or an adapter method name of at least six characters; when paging, its
        ''' first six characters are replaced by "FillPageBy" to find the paged method.
        ''' </summary>
        Protected m_FillMethod As String = "Fill"
        Protected m_FillByPage As Boolean = True
        Protected m_PageSize As Integer = 60
        ''' <summary>
        ''' Offset of the last page loaded: reset to 0 by Fill and advanced by PageSize on each
        ''' scroll-triggered load that brings rows.
        ''' </summary>
        Protected m_StartRow As Integer = 0
#End Region

#Region " Constructor "
        Public Sub New()
            ' Installs a default factory only when none is set, so a provider assigned earlier by
            ' the application is kept.
            If DataAdapterFactory.Provider Is Nothing Then
                DataAdapterFactory.Provider = New SimpleDataAdapterFactory
            End If
            If Not DataAdapterFactory.Provider Is Nothing Then
                daLogTypeDataAdapter1 = DataAdapterFactory.GetLogTypeDataAdapter
            End If

            dsLogTypeDataSet1 = New LogTypeDataSet
            dv1 = New DataView
            dv1.Table = dsLogTypeDataSet1.LogType
            Me.DataSource = dv1

            SetGridProperties(CType(daLogTypeDataAdapter1, IDataAdapter), dsLogTypeDataSet1)
            ' Hooking the scroll bar here makes paging work for every instance without extra
            ' wiring by the form.
            AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

        End Sub
#End Region

#Region " Properties "
        <Browsable(False), Category("Deklarit Work With ")> _
        Public Overridable Property DataSet() As LogTypeDataSet
            Get
                Return dsLogTypeDataSet1
            End Get
            Set(ByVal Value As LogTypeDataSet)
                ' Replacing the data set also rebinds dv1 to the new set's LogType table.
                dsLogTypeDataSet1 = Value
                dv1.Table = dsLogTypeDataSet1.LogType
            End Set
        End Property

        <Browsable(False), Category("Deklarit Work With ")> _
        Public Overridable ReadOnly Property DataAdapter() As ILogTypeDataAdapter
            Get
                Return daLogTypeDataAdapter1
            End Get
        End Property
        <Browsable(False), Category("Deklarit Work With ")> _
        Public Overridable ReadOnly Property DataView() As DataView
            Get
                Return dv1
            End Get
        End Property

        ''' <summary>
        ''' When False, Fill loads all rows in one call and ReFill loads nothing, so scrolling
        ''' leaves m_StartRow where it is.
        ''' </summary>
        <DefaultValue(True)> _
        Public Overridable Property FillByPage() As Boolean
            Get
                Return m_FillByPage
            End Get
            Set(ByVal Value As Boolean)
                m_FillByPage = Value
            End Set
        End Property

        ''' <summary>
        ''' A value of 0 leaves m_StartRow unchanged on scroll, so each load requests the same
        ''' offset again.
        ''' </summary>
        <DefaultValue(60)> _
        Public Overridable Property PageSize() As Integer
            Get
                Return m_PageSize
            End Get
            Set(ByVal Value As Integer)
                m_PageSize = Value
            End Set
        End Property

        <Category("Deklarit Work With "), DefaultValue("Fill"), TypeConverterAttribute(GetType(Deklarit.Components.DeklaritDataGrid.FillMethodsConverter))> _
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
            ' Skipped in design mode, so the designer neither builds styles nor loads data.
            If Not Me.DesignMode Then
                CreateGridTablesStyles()
                myLoadData()
            End If
        End Sub

        Sub CreateGridTablesStyles()
            ' CreateTableStyles is an inherited switch; when it is off, default or designer styles
            ' are used.
            If CreateTableStyles Then SetDataGridStyle(Me)
        End Sub

        Public Overridable Sub myLoadData()
            ' With FillAtStartup off, the grid stays empty until Fill is called.
            If FillAtStartup Then Fill()
        End Sub

        Public Overridable Sub Fill()
            Try
                If Not DataAdapterFactory.Provider Is Nothing Then
                    ' The adapter is fetched again on every Fill, so a provider changed after
                    ' construction applies from the next Fill; ReFill reuses whatever adapter the
                    ' last Fill obtained.
                    daLogTypeDataAdapter1 = DataAdapterFactory.GetLogTypeDataAdapter
                End If

                ' Clearing first and resetting m_StartRow keep the rows and the scroll offset in
                ' step: after Fill, the set holds only the first page from row 0.
                dsLogTypeDataSet1.Clear()

                m_StartRow = 0

                If Me.FillByPage Then
                    If Me.FillMethod = "Fill" Then
                        daLogTypeDataAdapter1.FillPage(dsLogTypeDataSet1, 0, Me.PageSize)
                    Else
                        ' Builds the paged method's name from the unpaged one: FillMethod
                        ' "FillByName" gives Substring(6) = "Name", so "FillPageByName" is called
                        ' with start row 0 and PageSize.
                        Dim mi As System.Reflection.MethodInfo = daLogTypeDataAdapter1.GetType.GetMethod("FillPageBy" & Me.FillMethod.Substring(6))
                        InvokeFillByMethod(Me.FillMethod, CType(daLogTypeDataAdapter1, IDataAdapter), dsLogTypeDataSet1, mi, 0, Me.PageSize)
                    End If
                Else
                    If Me.FillMethod = "Fill" Then
                        daLogTypeDataAdapter1.Fill(dsLogTypeDataSet1)
                    Else
                        Dim mi As System.Reflection.MethodInfo = daLogTypeDataAdapter1.GetType.GetMethod(Me.FillMethod)
                        InvokeFillByMethod(Me.FillMethod, CType(daLogTypeDataAdapter1, IDataAdapter), dsLogTypeDataSet1, mi)
                    End If
                End If
            Catch ex As Deklarit.Exception
                ' Only Deklarit exceptions are caught and shown as a message; any other exception
                ' propagates to the caller.
                ShowMessage(ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Loads the page beginning at startRow into the existing data set, using the same method
        ''' choice as Fill; it does nothing when FillByPage is False.
        ''' </summary>
        Public Overridable Sub ReFill(ByVal startRow As Integer)
            Try
                If Me.FillByPage Then
                    If Me.FillMethod = "Fill" Then
                        daLogTypeDataAdapter1.FillPage(dsLogTypeDataSet1, startRow, Me.PageSize)
                    Else
                        Dim mi As System.Reflection.MethodInfo = daLogTypeDataAdapter1.GetType.GetMethod("FillPageBy" & Me.FillMethod.Substring(6))
                        InvokeFillByMethod(Me.FillMethod, CType(daLogTypeDataAdapter1, IDataAdapter), dsLogTypeDataSet1, mi, startRow, Me.PageSize)
                    End If
                End If
            Catch ex As Deklarit.Exception
                ShowMessage(ex.Message)
            End Try
        End Sub

#Region " Private Methods "
        Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Only the vertical scroll bar drives paging.
            If sender.GetType.Equals(GetType(VScrollBar)) Then
                Dim scroll As ScrollBar = CType(sender, ScrollBar)
                Dim currentvalue As Integer = scroll.Value
                ' True when the visible window reaches the bottom; with PageSize 60, the first
                ' such event loads rows from 60, the next after those arrive from 120, and so on.
                If scroll.Value + scroll.LargeChange >= scroll.Maximum Then
                    Dim loadedRows As Integer = dsLogTypeDataSet1.LogType.Rows.Count
                    Me.ReFill(m_StartRow + m_PageSize)
                    If dsLogTypeDataSet1.LogType.Rows.Count > loadedRows Then
                        m_StartRow += m_PageSize
                    End If
                End If
                ' Puts the value back to what it was before the load, so the view stays where the
                ' user scrolled.
                scroll.Value = currentvalue
            End If
        End Sub

        Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
            ' Runs only when no table style exists, so styles added in the designer are kept.
            If TableStyles.Count = 0 Then
                Me.TableStyles.Clear()
                Me.TableStyles.Add(GetTableStyleLogType(dataGrid1))
            End If
        End Sub

        Private Function GetTableStyleLogType(ByVal dataGrid As DataGrid) As DataGridTableStyle
            Dim myTableStyle1 As New DataGridTableStyle
            ' Must equal the DataTable name for the DataGrid to apply this style; each column's
            ' MappingName must likewise match a column of that table.
            myTableStyle1.MappingName = "LogType"

            Dim boundColumnStyle1 As DataGridColumnStyle = Nothing

            boundColumnStyle1 = New DataGridTextBoxColumn
            boundColumnStyle1.HeaderText = "Log Type Description"
            boundColumnStyle1.MappingName = "fldLogTypeDescription"
            boundColumnStyle1.ReadOnly = False
            boundColumnStyle1.Width = 450

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)

            boundColumnStyle1 = New DataGridBoolColumn
            boundColumnStyle1.HeaderText = "Log Type Active"
            boundColumnStyle1.MappingName = "fldLogTypeActive"
            boundColumnStyle1.ReadOnly = False
            boundColumnStyle1.Width = 135

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)


            ' Appearance and behaviour are copied from the grid once, so later changes to the
            ' grid's own properties do not reach this style.
            myTableStyle1.AlternatingBackColor = dataGrid.AlternatingBackColor
            myTableStyle1.BackColor = dataGrid.BackColor
            myTableStyle1.ForeColor = dataGrid.ForeColor
            myTableStyle1.GridLineColor = dataGrid.GridLineColor
            myTableStyle1.HeaderBackColor = dataGrid.HeaderBackColor
            myTableStyle1.HeaderFont = dataGrid.HeaderFont
            myTableStyle1.HeaderForeColor = dataGrid.HeaderForeColor
            myTableStyle1.LinkColor = dataGrid.LinkColor
            myTableStyle1.SelectionBackColor = dataGrid.SelectionBackColor
            myTableStyle1.SelectionForeColor = dataGrid.SelectionForeColor

            myTableStyle1.AllowSorting = dataGrid.AllowSorting
            myTableStyle1.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
            myTableStyle1.GridLineStyle = dataGrid.GridLineStyle
            myTableStyle1.ReadOnly = dataGrid.ReadOnly
            myTableStyle1.RowHeadersVisible = dataGrid.RowHeadersVisible

            Return myTableStyle1
        End Function
#End Region

#End Region

End Class
