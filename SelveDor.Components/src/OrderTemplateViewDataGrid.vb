Imports System.ComponentModel
Imports Deklarit.Components
Imports RALBETO

Public Partial Class OrderTemplateViewDataGrid

     ''' <summary>
     ''' Typed data set that holds one company's templates. Fill clears it, and ReFill adds pages to
     ''' it.
     ''' </summary>
     Protected dsOrderTemplateViewDataSet1 As RALBETO.OrderTemplateViewDataSet
     ''' <summary>
     ''' Adapter whose Fill and FillPage both take the company ID. Fill fetches it again from the
     ''' factory on every call.
     ''' </summary>
     Protected daOrderTemplateViewDataAdapter1 As RALBETO.IOrderTemplateViewDataAdapter
     Protected dv1 As DataView


   ''' <summary>
   ''' Company whose templates are listed, passed to every fill; the default is 0. When
   ''' FillAtStartup is on, set it before the control is laid out, or call Fill after changing it.
   ''' </summary>
   Protected m_ParameterlngCompanyID As Integer = 0

     Public Sub New()

        MyBase.New()

             ' Makes sure a provider exists so the adapter can be obtained here and in Fill.
             If DataAdapterFactory.Provider Is Nothing Then
             DataAdapterFactory.Provider = New SimpleDataAdapterFactory
             End If

          If Not DataAdapterFactory.Provider Is Nothing Then
           daOrderTemplateViewDataAdapter1 = DataAdapterFactory.GetOrderTemplateViewDataAdapter()
          End If

        Me.dsOrderTemplateViewDataSet1 = New OrderTemplateViewDataSet

        Me.dv1 = New DataView
        ' The view wraps the data set's OrderTemplates table, which matches the MappingName of the
        ' single table style.
        Me.dv1.Table = Me.dsOrderTemplateViewDataSet1.OrderTemplates
        DataSource = dv1

         SetGridProperties(daOrderTemplateViewDataAdapter1, dsOrderTemplateViewDataSet1)


        ' Uses the same scroll-driven paging as the editing grid. No list of fill methods is
        ' built, because this grid always calls the same company-filtered Fill or FillPage.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
     End Sub

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
        Public Overridable Property DataSet() As RALBETO.OrderTemplateViewDataSet
            Get
                Return Me.dsOrderTemplateViewDataSet1
            End Get
            Set(ByVal Value As RALBETO.OrderTemplateViewDataSet)
                Me.dsOrderTemplateViewDataSet1 = (Value)
                Me.dv1.Table = Me.dsOrderTemplateViewDataSet1.OrderTemplates
            End Set
        End Property

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
        Public Overridable ReadOnly Property DataAdapter() As RALBETO.IOrderTemplateViewDataAdapter
            Get
                Return Me.daOrderTemplateViewDataAdapter1
            End Get
        End Property

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
         Public Overridable ReadOnly Property DataView() As DataView
            Get
                Return Me.dv1
            End Get
        End Property

   ''' <summary>
   ''' When True, each fetch loads PageSize rows. When False, all of the company's templates load in
   ''' one call and ReFill does nothing.
   ''' </summary>
   Protected m_FillByPage As Boolean = True
        <DefaultValue(True)> _
        Public Overridable Property FillByPage() As Boolean
            Get
                Return m_FillByPage
            End Get
            Set(ByVal value As Boolean)
                m_FillByPage = value
            End Set
        End Property

        Protected m_PageSize As Integer = 60
        ''' <summary>
        ''' Start offset of the last loaded page. Fill resets it to 0, and each fetch triggered
        ''' by scrolling that brings rows raises it by PageSize.
        ''' </summary>
        Protected m_StartRow As Integer = 0
        <DefaultValue(60)> _
        Public Overridable Property PageSize() As Integer
            Get
                Return m_PageSize
            End Get
            Set(ByVal value As Integer)
                m_PageSize = value
            End Set
        End Property

        <Category("DeKlarit Data Provider Parameters")> _
        Public Overridable Property ParameterlngCompanyID() As Integer
            Get
                Return m_ParameterlngCompanyID
            End Get
            Set(ByVal Value As Integer)
                m_ParameterlngCompanyID = Value
            End Set
        End Property


        ''' <summary>
        ''' Loading is skipped in design mode so the designer does not query the data source.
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


        ''' <summary>
        ''' Loads only when FillAtStartup is set. Otherwise the host calls Fill, usually after
        ''' setting ParameterlngCompanyID.
        ''' </summary>
        Public Overridable Sub myLoadData()
            If FillAtStartup Then
                Me.Fill()
            End If
        End Sub

       Public Overridable Sub Fill()
                Try
                    If Not DataAdapterFactory.Provider Is Nothing Then
                        daOrderTemplateViewDataAdapter1 = DataAdapterFactory.GetOrderTemplateViewDataAdapter()
                    End If
                    ' Fill is the way to switch company. It clears the earlier rows, and with
                    ' m_StartRow reset just after, paging starts again at row 0.
                    Me.dsOrderTemplateViewDataSet1.Clear()

                    m_StartRow = 0

       ' In this part we invoke the appropriate Fill Method, depending on the property FillByPage
       ' if the grid is bound to a business layer it is possible to have cascading grids on a table that is not a master
       ' then FillByPage must be false and we invoke the Fill method by specifying the parameter
                    If FillByPage Then
                        ' Requests the first page, starting at row 0 with PageSize rows, for the
                        ' current company.
                        daOrderTemplateViewDataAdapter1.FillPage(Me.dsOrderTemplateViewDataSet1, m_ParameterlngCompanyID, 0, PageSize)
                    Else
                        daOrderTemplateViewDataAdapter1.Fill(Me.dsOrderTemplateViewDataSet1, m_ParameterlngCompanyID)
                    End If

                Catch exp As Deklarit.Exception
                    ' Only Deklarit exceptions are caught here, and their message is shown to the
                    ' user.
                    ShowMessage(exp.Message)
                End Try

       End Sub

        ''' <summary>
        ''' Adds the page at startRow for the current company without clearing. After changing
        ''' ParameterlngCompanyID, call Fill instead of this, or rows from two companies end up in
        ''' the same list.
        ''' </summary>
        Public Overridable Sub ReFill(ByVal startRow As Integer)

            Try
                If FillByPage Then
                   daOrderTemplateViewDataAdapter1.FillPage(Me.dsOrderTemplateViewDataSet1, m_ParameterlngCompanyID, startRow, PageSize)
                End If
            Catch curException As Deklarit.Exception
                ShowMessage(curException.Message)
            End Try

        End Sub

#If CONFIG <> "Web" Then

        ''' <summary>
        ''' Follows the same rule as the editing grid. When Value + LargeChange reaches Maximum (for
        ''' example 40 + 20 &gt;= 60), the page after the start row is added, and the start row
        ''' grows by PageSize, from 0 to 60 by default, only when that page brought rows.
        ''' </summary>
        Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If sender.GetType().Equals(GetType(VScrollBar)) Then
                Dim vert As ScrollBar = CType(sender, ScrollBar)

                Dim curValue As Integer = vert.Value

                'Refetch
                If vert.Value + vert.LargeChange >= vert.Maximum Then
                    Dim loadedRows As Integer = Me.dsOrderTemplateViewDataSet1.OrderTemplates.Rows.Count
                    ReFill(m_StartRow + m_PageSize)
                    If Me.dsOrderTemplateViewDataSet1.OrderTemplates.Rows.Count > loadedRows Then
                        m_StartRow = m_StartRow + m_PageSize
                    End If
                End If

                ' Writes back the position read before the fetch, because the new rows change the
                ' scroll range.
                vert.Value = curValue
            End If

        End Sub
#End If

        ''' <summary>
        ''' Adds the single table style only when the grid has none, so styles made in the designer
        ''' are kept.
        ''' </summary>
        Private Shadows Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
            If (Me.TableStyles.Count = 0) Then
                Me.TableStyles.Clear()
                Me.TableStyles.Add(GetTableStyleOrderTemplates(dataGrid1))

            End If
        End Sub

        ''' <summary>
        ''' Every column in this style is read-only, which matches the list-only use of this grid.
        ''' </summary>
        Private Function GetTableStyleOrderTemplates(ByVal dataGrid As DataGrid) As DataGridTableStyle
            Dim ColumnStyle As DataGridColumnStyle
            Dim ret As New DataGridTableStyle
            ret.MappingName = "OrderTemplates"
            ColumnStyle = Nothing

        ColumnStyle = New DataGridTextBoxColumn
        ColumnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ColumnStyle.HeaderText = "Order Templates ID"
        ColumnStyle.MappingName = "OrderTemplateID"
        ColumnStyle.ReadOnly = True
        ColumnStyle.Width = 162
        ret.GridColumnStyles.Add(ColumnStyle)

                ColumnStyle = New DataGridTextBoxColumn
                ColumnStyle.HeaderText = "Order Templates Description"
                ColumnStyle.MappingName = "OrderTemplateDescription"
                ColumnStyle.ReadOnly = True
                ColumnStyle.Width = 450
                ret.GridColumnStyles.Add(ColumnStyle)

            ColumnStyle = New DataGridTextBoxColumn
            ColumnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
            ColumnStyle.HeaderText = "Company ID"
            ColumnStyle.MappingName = "CompanyID"
            ColumnStyle.ReadOnly = True
            ColumnStyle.Width = 90
            ret.GridColumnStyles.Add(ColumnStyle)

                ColumnStyle = New DataGridTextBoxColumn
                ColumnStyle.HeaderText = "Company Name"
                ColumnStyle.MappingName = "CompanyName"
                ColumnStyle.ReadOnly = True
                ColumnStyle.Width = 450
                ret.GridColumnStyles.Add(ColumnStyle)

                ColumnStyle = New DataGridBoolColumn
                ColumnStyle.HeaderText = "Order Templates Active"
                ColumnStyle.MappingName = "OrderTemplateActive"
                ColumnStyle.ReadOnly = True
                ColumnStyle.Width = 198
                ret.GridColumnStyles.Add(ColumnStyle)

            ' Copies the grid's look onto the style, because an active table style's own settings
            ' replace the grid's.
            ret.AlternatingBackColor = dataGrid.AlternatingBackColor
            ret.BackColor = dataGrid.BackColor
            ret.ForeColor = dataGrid.ForeColor
            ret.GridLineColor = dataGrid.GridLineColor
            ret.HeaderBackColor = dataGrid.HeaderBackColor
            ret.HeaderFont = dataGrid.HeaderFont
            ret.HeaderForeColor = dataGrid.HeaderForeColor
            ret.LinkColor = dataGrid.LinkColor
            ret.SelectionBackColor = dataGrid.SelectionBackColor
            ret.SelectionForeColor = dataGrid.SelectionForeColor
            ret.AllowSorting = dataGrid.AllowSorting
            ret.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
            ret.GridLineStyle = dataGrid.GridLineStyle
            ret.ReadOnly = dataGrid.ReadOnly
            ret.RowHeadersVisible = dataGrid.RowHeadersVisible
            Return ret
        End Function

End Class
