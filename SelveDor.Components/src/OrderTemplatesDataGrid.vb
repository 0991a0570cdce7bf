Imports System.ComponentModel
Imports System.Reflection
Imports Deklarit.Components
Imports RALBETO

Public Partial Class OrderTemplatesDataGrid

     ''' <summary>
     ''' Typed data set that holds the loaded rows. Fill clears it and starts over, while ReFill
     ''' adds further pages to it.
     ''' </summary>
     Protected dsOrderTemplatesDataSet1 As RALBETO.OrderTemplatesDataSet
     ''' <summary>
     ''' Adapter that reads rows into the data set. Fill replaces it from DataAdapterFactory on
     ''' every call, so a provider set after construction is used from the next Fill on.
     ''' </summary>
     Protected daOrderTemplatesDataAdapter1 As RALBETO.IOrderTemplatesDataAdapter
     ''' <summary>
     ''' View over the OrderTemplates table. The grid is bound to this view rather than to the
     ''' table.
     ''' </summary>
     Protected dv1 As DataView

            ''' <summary>
            ''' Name of the adapter method that Fill uses. "Fill" loads all templates. Any other
            ''' value must begin with "FillBy", because the paged method name is built from the text
            ''' after those six characters.
            ''' </summary>
            Protected m_FillMethod As String = "Fill"
            ''' <summary>
            ''' Paired by name with the "FillByCompanyID" entry in the list of fill methods built in
            ''' the constructor.
            ''' </summary>
            Protected m_FillByCompanyIDcompanyID As Integer

     Public Sub New()

        MyBase.New()

             ' Installs a default factory when none is set, so the adapter lookup below and the
             ' one in Fill have a provider to ask.
             If DataAdapterFactory.Provider Is Nothing Then
             DataAdapterFactory.Provider = New SimpleDataAdapterFactory
             End If

          If Not DataAdapterFactory.Provider Is Nothing Then
           daOrderTemplatesDataAdapter1 = DataAdapterFactory.GetOrderTemplatesDataAdapter()
          End If

        ' The data set is created before the view because the view's Table points into it.
        Me.dsOrderTemplatesDataSet1 = New OrderTemplatesDataSet

        Me.dv1 = New DataView
        Me.dv1.Table = Me.dsOrderTemplatesDataSet1.OrderTemplates
        DataSource = dv1

         ' Passes the base grid the same adapter and data set that Fill and ReFill work on.
         SetGridProperties(daOrderTemplatesDataAdapter1, dsOrderTemplatesDataSet1)

        ' Names offered for FillMethod. Each name matches a branch in Fill and ReFill: "Fill" is
        ' called directly, and "FillByCompanyID" is reached through reflection.
        Dim fillMethods As String() = {"Fill", "FillByCompanyID"}
        myFillMethods = New TypeConverter.StandardValuesCollection(fillMethods)

        ' Scrolling near the bottom of the grid loads the next page, through
        ' VertScrollBar_ValueChanged.
        AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
     End Sub

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
        Public Overridable Property DataSet() As RALBETO.OrderTemplatesDataSet
            Get
                Return Me.dsOrderTemplatesDataSet1
            End Get
            Set(ByVal Value As RALBETO.OrderTemplatesDataSet)
                Me.dsOrderTemplatesDataSet1 = (Value)
                Me.dv1.Table = Me.dsOrderTemplatesDataSet1.OrderTemplates
            End Set
        End Property

        <Category("Deklarit Work With ")> _
        <Browsable(False)> _
        Public Overridable ReadOnly Property DataAdapter() As RALBETO.IOrderTemplatesDataAdapter
            Get
                Return Me.daOrderTemplatesDataAdapter1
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
   ''' When True, Fill loads only the first PageSize rows and scrolling fetches more. When False,
   ''' Fill loads every row at once and ReFill does nothing.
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

        ''' <summary>
        ''' Number of rows in each fetch. It is also the step by which m_StartRow moves forward on
        ''' each fetch that scrolling triggers and that brings rows.
        ''' </summary>
        Protected m_PageSize As Integer = 60
        ''' <summary>
        ''' Row offset of the most recently loaded page. Fill resets it to 0 and the scroll handler
        ''' raises it by PageSize when a page brings rows, giving 0, 60, 120 with the default size.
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


        <Category("Deklarit Work With ")> _
         <DefaultValue("Fill")> _
         <TypeConverter(GetType(DeklaritDataGrid.FillMethodsConverter))> _
        Public Overridable Property FillMethod() As String
            Get
                Return m_FillMethod
            End Get
            Set(ByVal Value As String)
                m_FillMethod = Value
            End Set
        End Property


        <Category("Deklarit Work With ")> _
         Public Overridable Property FillByCompanyIDcompanyID() As Integer
            Get
                Return m_FillByCompanyIDcompanyID
            End Get
            Set(ByVal Value As Integer)
                m_FillByCompanyIDcompanyID = Value
            End Set
        End Property


        ''' <summary>
        ''' Loading is skipped in design mode so the designer surface does not query the data
        ''' source. At run time the table styles are built before the first fill, so the loaded rows
        ''' already show with them.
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
        ''' Loads only when the base grid's FillAtStartup is set. Otherwise the host has to call
        ''' Fill itself.
        ''' </summary>
        Public Overridable Sub myLoadData()
            If FillAtStartup Then
                Me.Fill()
            End If
        End Sub

       Public Overridable Sub Fill()
                Try
                    If Not DataAdapterFactory.Provider Is Nothing Then
                        daOrderTemplatesDataAdapter1 = DataAdapterFactory.GetOrderTemplatesDataAdapter()
                    End If
                    ' Clearing the rows here and resetting m_StartRow just after makes Fill a full
                    ' restart: old rows are dropped, and the next fetch from scrolling starts
                    ' after the first page.
                    Me.dsOrderTemplatesDataSet1.Clear()

                    m_StartRow = 0

       ' In this part we invoke the appropriate Fill Method, depending on the property FillByPage
       ' if the grid is bound to a business layer it is possible to have cascading grids on a table that is not a master
       ' then FillByPage must be false and we invoke the Fill method by specifying the parameter
                    If FillByPage Then
                      If FillMethod = "Fill" Then
                        daOrderTemplatesDataAdapter1.FillPage(Me.dsOrderTemplatesDataSet1, 0, PageSize)
                      Else
                         ' Builds the paged method name from FillMethod.
                         ' "FillByCompanyID".Substring(6) is "CompanyID", so the method looked up
                         ' is "FillPageByCompanyID", which is then invoked with start row 0 and
                         ' PageSize rows.
                         Dim mi As MethodInfo = daOrderTemplatesDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))
                         InvokeFillByMethod(FillMethod, daOrderTemplatesDataAdapter1, Me.dsOrderTemplatesDataSet1, mi, 0, PageSize)
                      End If
                    Else
                     If FillMethod = "Fill" Then
                        daOrderTemplatesDataAdapter1.Fill(Me.dsOrderTemplatesDataSet1)
                      Else
                     ' Without paging, the method named by FillMethod is looked up directly and
                     ' invoked with no row range.
                     Dim mi As MethodInfo = daOrderTemplatesDataAdapter1.GetType().GetMethod(FillMethod)
                     InvokeFillByMethod(FillMethod, daOrderTemplatesDataAdapter1, Me.dsOrderTemplatesDataSet1, mi)
                     End If
                    End If

                Catch exp As Deklarit.Exception
                    ' Only Deklarit exceptions are caught here, and their message is shown to the
                    ' user.
                    ShowMessage(exp.Message)
                End Try

       End Sub

        ''' <summary>
        ''' Adds the page that starts at startRow to the rows already loaded, choosing the adapter
        ''' method the same way Fill does. It never clears the data set, and it loads nothing when
        ''' FillByPage is False.
        ''' </summary>
        Public Overridable Sub ReFill(ByVal startRow As Integer)

            Try
                If FillByPage Then
                   If FillMethod = "Fill" Then
                        daOrderTemplatesDataAdapter1.FillPage(Me.dsOrderTemplatesDataSet1, startRow, PageSize)
                      Else
                      Dim mi As MethodInfo = daOrderTemplatesDataAdapter1.GetType().GetMethod("FillPageBy" + FillMethod.Substring(6))
                      InvokeFillByMethod(FillMethod, daOrderTemplatesDataAdapter1, Me.dsOrderTemplatesDataSet1, mi, startRow, PageSize)
                    End If
                End If
            Catch curException As Deklarit.Exception
                ShowMessage(curException.Message)
            End Try

        End Sub

#If CONFIG <> "Web" Then

        ''' <summary>
        ''' Fetches the next page once the scroll thumb reaches the bottom. For example, with Value
        ''' 40, LargeChange 20 and Maximum 60, 40 + 20 &gt;= 60, so rows from offset 60 are
        ''' requested, and m_StartRow moves from 0 to 60 only if some of them arrive.
        ''' </summary>
        Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' The exact-type check means only the grid's vertical bar is handled here.
            If sender.GetType().Equals(GetType(VScrollBar)) Then
                Dim vert As ScrollBar = CType(sender, ScrollBar)

                Dim curValue As Integer = vert.Value

                'Refetch
                If vert.Value + vert.LargeChange >= vert.Maximum Then
                    Dim loadedRows As Integer = Me.dsOrderTemplatesDataSet1.OrderTemplates.Rows.Count
                    ReFill(m_StartRow + m_PageSize)
                    If Me.dsOrderTemplatesDataSet1.OrderTemplates.Rows.Count > loadedRows Then
                        m_StartRow = m_StartRow + m_PageSize
                    End If
                End If

                ' Loading rows changes the scroll range, so the position read before the fetch is
                ' written back to keep the user's place.
                vert.Value = curValue
            End If

        End Sub
#End If

        ''' <summary>
        ''' Adds table styles only when the grid has none, so styles made in the designer are kept
        ''' and repeated calls add no duplicates.
        ''' </summary>
        Private Shadows Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
            Dim ts1 As System.Windows.Forms.DataGridTableStyle
            If (Me.TableStyles.Count = 0) Then
                Me.TableStyles.Clear()
                ' Two styles are added: one for the OrderTemplates rows and one for the
                ' OrderTemplatesDetails rows. The DataGrid picks the style whose MappingName
                ' matches the table it is showing.
                ts1 = GetTableStyleOrderTemplates(dataGrid1)
                Me.TableStyles.Add(ts1)
                ts1 = GetTableStyleOrderTemplatesDetails(dataGrid1)
                Me.TableStyles.Add(ts1)

            End If
        End Sub

        Private Function GetTableStyleOrderTemplates(ByVal dataGrid As DataGrid) As DataGridTableStyle
            Dim ColumnStyle As DataGridColumnStyle
            Dim ret As New DataGridTableStyle
            ' MappingName must equal the data table name, or the grid will not apply this style.
            ret.MappingName = "OrderTemplates"
            ColumnStyle = Nothing


                ColumnStyle = New DataGridTextBoxColumn
                ColumnStyle.HeaderText = "Description"
                ColumnStyle.MappingName = "OrderTemplateDescription"
                ColumnStyle.ReadOnly = False
                ColumnStyle.Width = 450
                ret.GridColumnStyles.Add(ColumnStyle)

            ColumnStyle = New DataGridTextBoxColumn
            ColumnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
            ColumnStyle.HeaderText = "Company ID"
            ColumnStyle.MappingName = "CompanyID"
            ColumnStyle.ReadOnly = False
            ColumnStyle.Width = 90
            ret.GridColumnStyles.Add(ColumnStyle)

                ColumnStyle = New DataGridTextBoxColumn
                ColumnStyle.HeaderText = "Company Name"
                ColumnStyle.MappingName = "CompanyName"
                ' The company name is shown but cannot be edited. The company is changed through
                ' the editable CompanyID column.
                ColumnStyle.ReadOnly = True
                ColumnStyle.Width = 450
                ret.GridColumnStyles.Add(ColumnStyle)

                ColumnStyle = New DataGridBoolColumn
                ColumnStyle.HeaderText = "Active"
                ColumnStyle.MappingName = "OrderTemplateActive"
                ColumnStyle.ReadOnly = False
                ColumnStyle.Width = 54
                ret.GridColumnStyles.Add(ColumnStyle)

            ' Copies the grid's look onto the style, because once a table style is in use its own
            ' colors and settings take the place of the grid's.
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
        ''' <summary>
        ''' Style for the template lines: product, quantity, price and note on each row.
        ''' </summary>
        Private Function GetTableStyleOrderTemplatesDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle
            Dim ColumnStyle As DataGridColumnStyle
            Dim ret As New DataGridTableStyle
            ret.MappingName = "OrderTemplatesDetails"
            ColumnStyle = Nothing

        ColumnStyle = New DataGridTextBoxColumn
        ColumnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        ColumnStyle.HeaderText = "ID"
        ColumnStyle.MappingName = "OrderTemplateID"
        ColumnStyle.ReadOnly = True
        ColumnStyle.Width = 45

            ColumnStyle = New DataGridTextBoxColumn
            ColumnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
            ColumnStyle.HeaderText = "Product ID"
            ColumnStyle.MappingName = "ProductID"
            ColumnStyle.ReadOnly = False
            ColumnStyle.Width = 90
            ret.GridColumnStyles.Add(ColumnStyle)

                ' Product code and description are read-only. The product is picked by editing
                ' Product ID.
                ColumnStyle = New DataGridTextBoxColumn
                ColumnStyle.HeaderText = "Product PLU Code"
                ColumnStyle.MappingName = "ProductPLUCode"
                ColumnStyle.ReadOnly = True
                ColumnStyle.Width = 144
                ret.GridColumnStyles.Add(ColumnStyle)

                ColumnStyle = New DataGridTextBoxColumn
                ColumnStyle.HeaderText = "Product Description"
                ColumnStyle.MappingName = "ProductDescription"
                ColumnStyle.ReadOnly = True
                ColumnStyle.Width = 450
                ret.GridColumnStyles.Add(ColumnStyle)

            ColumnStyle = New DataGridTextBoxColumn
            ColumnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
            ColumnStyle.HeaderText = "Qty"
            ColumnStyle.MappingName = "OrderTemplateQty"
            ColumnStyle.ReadOnly = False
            ColumnStyle.Width = 45
            ret.GridColumnStyles.Add(ColumnStyle)

            ColumnStyle = New DataGridTextBoxColumn
            ColumnStyle.Alignment = System.Windows.Forms.HorizontalAlignment.Right
            ColumnStyle.HeaderText = "Price"
            ColumnStyle.MappingName = "OrderTemplatePrice"
            ColumnStyle.ReadOnly = False
            ColumnStyle.Width = 45
            ret.GridColumnStyles.Add(ColumnStyle)

                ColumnStyle = New DataGridTextBoxColumn
                ColumnStyle.HeaderText = "Note"
                ColumnStyle.MappingName = "OrderTemplateNote"
                ColumnStyle.ReadOnly = False
                ColumnStyle.Width = 450
                ret.GridColumnStyles.Add(ColumnStyle)

            ' Same copy of the grid's look as in the header style, so both tables display alike.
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
