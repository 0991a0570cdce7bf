Imports System
Imports RALBETO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Deklarit.WinHelper

''' <summary>
''' Grid showing Log rows filtered by start date, end date, type and note; the four parameter
''' properties are passed to every Fill and ReFill, and scrolling near the end loads the next page.
''' </summary>
Public Class LogViewDataGrid
        Inherits Deklarit.Components.DeklaritDataGrid

#Region " Data Members "
        ''' <summary>
        ''' Filled by Fill after clearing; ReFill appends further pages to it.
        ''' </summary>
        Protected dsLogViewDataSet1 As LogViewDataSet
        Protected daLogViewDataAdapter1 As ILogViewDataAdapter
        Protected dv1 As DataView
        ''' <summary>
        ''' Both dates are taken when the instance is created, not when Fill runs, so a later Fill
        ''' uses that construction time unless the properties were assigned.
        ''' </summary>
        Protected m_ParameterdteStartDate As DateTime = DateTime.Now
        Protected m_ParameterdteEndDate As DateTime = DateTime.Now
        ''' <summary>
        ''' Default filter values, passed unchanged to the adapter when the form sets nothing.
        ''' </summary>
        Protected m_ParameterintType As Integer = 0
        Protected m_ParameterstrNote As String = ""
        Protected m_FillByPage As Boolean = True
        Protected m_PageSize As Integer = 60
        ''' <summary>
        ''' Offset of the last loaded page: 0 after Fill, plus PageSize for each scroll-triggered
        ''' load that brings rows.
        ''' </summary>
        Protected m_StartRow As Integer = 0
#End Region

#Region " Constructor "
        Public Sub New()
            ' Keeps any provider already set and falls back to SimpleDataAdapterFactory only when
            ' none exists.
            If DataAdapterFactory.Provider Is Nothing Then
                DataAdapterFactory.Provider = New SimpleDataAdapterFactory
            End If
            If Not DataAdapterFactory.Provider Is Nothing Then
                daLogViewDataAdapter1 = DataAdapterFactory.GetLogViewDataAdapter
            End If

            dsLogViewDataSet1 = New LogViewDataSet
            dv1 = New DataView
            ' The grid binds to a DataView over the Log table, so view-level sorting or filtering
            ' changes the display without changing the data set.
            dv1.Table = dsLogViewDataSet1.Log
            Me.DataSource = dv1

            SetGridProperties(CType(daLogViewDataAdapter1, IDataAdapter), dsLogViewDataSet1)
            ' Registered in the constructor so every instance pages on scroll without extra
            ' wiring.
            AddHandler Me.VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged

        End Sub
#End Region

#Region " Properties "
        <Browsable(False), Category("Deklarit Work With ")> _
        Public Overridable Property DataSet() As LogViewDataSet
            Get
                Return dsLogViewDataSet1
            End Get
            Set(ByVal Value As LogViewDataSet)
                ' Replacing the data set also rebinds dv1 to the new set's Log table.
                dsLogViewDataSet1 = Value
                dv1.Table = dsLogViewDataSet1.Log
            End Set
        End Property

        <Browsable(False), Category("Deklarit Work With ")> _
        Public Overridable ReadOnly Property DataAdapter() As ILogViewDataAdapter
            Get
                Return daLogViewDataAdapter1
            End Get
        End Property
        <Browsable(False), Category("Deklarit Work With ")> _
        Public Overridable ReadOnly Property DataView() As DataView
            Get
                Return dv1
            End Get
        End Property

        ''' <summary>
        ''' When False, Fill loads all matching rows at once and ReFill does nothing, so
        ''' scrolling leaves m_StartRow where it is.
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

        ''' <summary>
        ''' Setting these does not reload. Call Fill afterwards so the set is cleared and paging
        ''' restarts at 0; ReFill alone would apply the new values at the current offset and add the
        ''' rows to those already loaded.
        ''' </summary>
        <Category("DeKlarit Data Provider Parameters")> _
        Public Overridable Property ParameterdteStartDate() As DateTime
            Get
                Return m_ParameterdteStartDate
            End Get
            Set(ByVal Value As DateTime)
                m_ParameterdteStartDate = Value
            End Set
        End Property
        <Category("DeKlarit Data Provider Parameters")> _
        Public Overridable Property ParameterdteEndDate() As DateTime
            Get
                Return m_ParameterdteEndDate
            End Get
            Set(ByVal Value As DateTime)
                m_ParameterdteEndDate = Value
            End Set
        End Property
        <Category("DeKlarit Data Provider Parameters")> _
        Public Overridable Property ParameterintType() As Integer
            Get
                Return m_ParameterintType
            End Get
            Set(ByVal Value As Integer)
                m_ParameterintType = Value
            End Set
        End Property
        <Category("DeKlarit Data Provider Parameters")> _
        Public Overridable Property ParameterstrNote() As String
            Get
                Return m_ParameterstrNote
            End Get
            Set(ByVal Value As String)
                m_ParameterstrNote = Value
            End Set
        End Property

#End Region

#Region " Methods "

        Protected Overrides Sub InitLayout()
            MyBase.InitLayout()
            ' Nothing is styled or loaded in design mode, so the designer does not query data.
            If Not Me.DesignMode Then
                CreateGridTablesStyles()
                myLoadData()
            End If
        End Sub

        Sub CreateGridTablesStyles()
            ' CreateTableStyles is an inherited switch; when it is off, existing or default styles
            ' are used.
            If CreateTableStyles Then SetDataGridStyle(Me)
        End Sub

        Public Overridable Sub myLoadData()
            ' With FillAtStartup off, the grid stays empty until Fill is called, for example after
            ' the filter properties are set.
            If FillAtStartup Then Fill()
        End Sub

        Public Overridable Sub Fill()
            Try
                If Not DataAdapterFactory.Provider Is Nothing Then
                    ' The adapter is taken fresh from the provider on each Fill; ReFill keeps
                    ' using the one obtained here.
                    daLogViewDataAdapter1 = DataAdapterFactory.GetLogViewDataAdapter
                End If

                ' Clearing and resetting the offset together keep m_StartRow matched to the rows
                ' held: after Fill, the set holds only the first page from row 0.
                dsLogViewDataSet1.Clear()

                m_StartRow = 0

                If Me.FillByPage Then
                    ' Requests rows 0 to PageSize - 1 of the filtered result, which is rows 0 to
                    ' 59 with the default size.
                    daLogViewDataAdapter1.FillPage(dsLogViewDataSet1, m_ParameterdteStartDate, m_ParameterdteEndDate, m_ParameterintType, m_ParameterstrNote, 0, Me.PageSize)
                Else
                    daLogViewDataAdapter1.Fill(dsLogViewDataSet1, m_ParameterdteStartDate, m_ParameterdteEndDate, m_ParameterintType, m_ParameterstrNote)
                End If
            Catch ex As Deklarit.Exception
                ' Only Deklarit exceptions are shown to the user; others propagate out of Fill.
                ShowMessage(ex.Message)
            End Try

        End Sub
        ''' <summary>
        ''' Appends the page starting at startRow using the current filter values; the data set is
        ''' not cleared here.
        ''' </summary>
        Public Overridable Sub ReFill(ByVal startRow As Integer)
            Try
                If Me.FillByPage Then
                    daLogViewDataAdapter1.FillPage(dsLogViewDataSet1, m_ParameterdteStartDate, m_ParameterdteEndDate, m_ParameterintType, m_ParameterstrNote, startRow, Me.PageSize)
                End If
            Catch ex As Deklarit.Exception
                ShowMessage(ex.Message)
            End Try
        End Sub

#Region " Private Methods "
        Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Ignores events whose sender is not exactly a VScrollBar.
            If sender.GetType.Equals(GetType(VScrollBar)) Then
                Dim scroll As ScrollBar = CType(sender, ScrollBar)
                Dim currentvalue As Integer = scroll.Value
                ' Near the bottom when the value plus one page of scrolling reaches Maximum; for
                ' example, Value 40, LargeChange 20 and Maximum 60 trigger a load starting at
                ' m_StartRow + PageSize.
                If scroll.Value + scroll.LargeChange >= scroll.Maximum Then
                    Dim loadedRows As Integer = dsLogViewDataSet1.Log.Rows.Count
                    Me.ReFill(m_StartRow + m_PageSize)
                    If dsLogViewDataSet1.Log.Rows.Count > loadedRows Then
                        m_StartRow += m_PageSize
                    End If
                End If
                ' Puts the scroll value back to what it was before the load, so the view stays
                ' where the user scrolled.
                scroll.Value = currentvalue
            End If
        End Sub

        Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
            ' Builds a style only when none exists, keeping styles defined in the designer.
            If TableStyles.Count = 0 Then
                Me.TableStyles.Clear()
                Me.TableStyles.Add(GetTableStyleLog(dataGrid1))
            End If
        End Sub

        Private Function GetTableStyleLog(ByVal dataGrid As DataGrid) As DataGridTableStyle
            Dim myTableStyle1 As New DataGridTableStyle
            ' Must match the DataTable name "Log" for the grid to use this style; each column's
            ' MappingName must match a column of that table.
            myTableStyle1.MappingName = "Log"

            Dim boundColumnStyle1 As DataGridColumnStyle = Nothing

            boundColumnStyle1 = New DataGridTextBoxColumn
            ' Numeric ID columns are right-aligned, and every column here is read-only, so the
            ' grid only displays log entries.
            boundColumnStyle1.Alignment = HorizontalAlignment.Right
            boundColumnStyle1.HeaderText = "fld Log ID"
            boundColumnStyle1.MappingName = "fldLogID"
            boundColumnStyle1.ReadOnly = True
            boundColumnStyle1.Width = 108

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)

            boundColumnStyle1 = New DataGridDateTimePickerColumn
            ' Shows the day without a leading zero, a two-digit month, a four-digit year and
            ' 12-hour time with an AM/PM designator; Format must be Custom for CustomFormat to be
            ' used.
            CType(boundColumnStyle1, DataGridDateTimePickerColumn).Picker.CustomFormat = "d/MM/yyyy h:mm tt"
            CType(boundColumnStyle1, DataGridDateTimePickerColumn).Picker.Format = DateTimePickerFormat.Custom
            boundColumnStyle1.HeaderText = "fld Log Date Time"
            boundColumnStyle1.MappingName = "fldLogDateTime"
            boundColumnStyle1.ReadOnly = True
            boundColumnStyle1.Width = 153

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)

            boundColumnStyle1 = New DataGridTextBoxColumn
            boundColumnStyle1.Alignment = HorizontalAlignment.Right
            boundColumnStyle1.HeaderText = "fld Log Type ID"
            boundColumnStyle1.MappingName = "fldLogTypeID"
            boundColumnStyle1.ReadOnly = True
            boundColumnStyle1.Width = 135

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)

            boundColumnStyle1 = New DataGridTextBoxColumn
            boundColumnStyle1.HeaderText = "fld Log Type Description"
            boundColumnStyle1.MappingName = "fldLogTypeDescription"
            boundColumnStyle1.ReadOnly = True
            boundColumnStyle1.Width = 450

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)

            boundColumnStyle1 = New DataGridTextBoxColumn
            boundColumnStyle1.Alignment = HorizontalAlignment.Right
            boundColumnStyle1.HeaderText = "Employee ID"
            boundColumnStyle1.MappingName = "EmployeeID"
            boundColumnStyle1.ReadOnly = True
            boundColumnStyle1.Width = 99

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)

            boundColumnStyle1 = New DataGridTextBoxColumn
            boundColumnStyle1.HeaderText = "Employee First Name"
            boundColumnStyle1.MappingName = "EmployeeFirstName"
            boundColumnStyle1.ReadOnly = True
            boundColumnStyle1.Width = 450

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)

            boundColumnStyle1 = New DataGridTextBoxColumn
            boundColumnStyle1.HeaderText = "Employee Last Name"
            boundColumnStyle1.MappingName = "EmployeeLastName"
            boundColumnStyle1.ReadOnly = True
            boundColumnStyle1.Width = 450

            myTableStyle1.GridColumnStyles.Add(boundColumnStyle1)


            ' Copied once from the grid, so later changes to the grid's colours, font or flags do
            ' not affect this style.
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
