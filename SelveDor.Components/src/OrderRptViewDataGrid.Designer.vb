Imports Deklarit.WinHelper
Imports RALBETO

Public Class OrderRptViewDataGrid
  Inherits Deklarit.Components.DeklaritDataGrid

  Protected dsOrderRptViewDataSet1 As RALBETO.OrderRptViewDataSet 
  Protected daOrderRptViewDataAdapter1 As RALBETO.IOrderRptViewDataAdapter
  Protected dv1 As System.Data.DataView
  Protected m_ParameterintCompanyID As Integer = CType(0,Int32)
  Protected m_ParameterdtOrderedDate As DateTime = CType(DateTime.Now,DateTime)
  Protected m_FillByPage As Boolean = CType(True,Boolean)
  Protected m_PageSize As Integer = CType(60,Int32)
  Protected m_StartRow As Integer = CType(0,Int32)

Sub New()
  MyBase.New()
  If DataAdapterFactory.Provider Is Nothing Then
    DataAdapterFactory.Provider = New SimpleDataAdapterFactory()
  End If
  If Not (DataAdapterFactory.Provider Is Nothing) Then
    daOrderRptViewDataAdapter1 = DataAdapterFactory.GetOrderRptViewDataAdapter()
  End If
  dsOrderRptViewDataSet1=New RALBETO.OrderRptViewDataSet()    
  dv1=New System.Data.DataView()
  dv1.Table=dsOrderRptViewDataSet1.OrdersDetails
  Me.DataSource=dv1
  SetGridProperties(daOrderRptViewDataAdapter1,dsOrderRptViewDataSet1)
  AddHandler VertScrollBar.ValueChanged, AddressOf VertScrollBar_ValueChanged
End Sub

<System.ComponentModel.Category("Deklarit Work With "), _
System.ComponentModel.Browsable(False)> Public Overridable Property DataSet() As RALBETO.OrderRptViewDataSet
  Get
    Return dsOrderRptViewDataSet1
  End Get
  Set
    dsOrderRptViewDataSet1 = Value
    If Not (dsOrderRptViewDataSet1 Is Nothing) Then
      dv1.Table = dsOrderRptViewDataSet1.OrdersDetails
    End If
  End Set
End Property

<System.ComponentModel.Category("Deklarit Work With "), _
System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property DataAdapter() As RALBETO.IOrderRptViewDataAdapter
  Get
    Return daOrderRptViewDataAdapter1
  End Get
End Property 

<System.ComponentModel.Category("Deklarit Work With "), _
System.ComponentModel.Browsable(False)> Public Overridable ReadOnly Property DataView() As System.Data.DataView
  Get
    Return dv1
  End Get
End Property 

<System.ComponentModel.DefaultValue( True )> Public Overridable Property FillByPage() As Boolean
  Get
    Return m_FillByPage
  End Get
  Set
    m_FillByPage = Value
  End Set
End Property

<System.ComponentModel.DefaultValue( 60 )> Public Overridable Property PageSize() As Integer
  Get
    Return m_PageSize
  End Get
  Set
    m_PageSize = Value
  End Set
End Property

<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterintCompanyID() As Integer
  Get
    Return m_ParameterintCompanyID
  End Get
  Set
    m_ParameterintCompanyID = Value
  End Set
End Property

<System.ComponentModel.Category("DeKlarit Data Provider Parameters")> Public Overridable Property ParameterdtOrderedDate() As DateTime
  Get
    Return m_ParameterdtOrderedDate
  End Get
  Set
    m_ParameterdtOrderedDate = Value
  End Set
End Property

Protected Overrides Sub InitLayout()
  MyBase.InitLayout()
  If (Not Me.DesignMode) Then
    CreateGridTablesStyles()
    myLoadData()
  End If
End Sub

Public Sub CreateGridTablesStyles()
  If Me.CreateTableStyles = True Then
    SetDataGridStyle(Me)
  End If
End Sub

Public Overridable Sub myLoadData()
  If Me.FillAtStartup Then
    Fill()
  End If
End Sub 

Public Overridable Sub Fill()
  Try   
    If (Not DataAdapterFactory.Provider Is Nothing) Then
      daOrderRptViewDataAdapter1 = DataAdapterFactory.GetOrderRptViewDataAdapter()
    End If
    dsOrderRptViewDataSet1.Clear()   
    m_StartRow = 0
    If FillByPage Then
      daOrderRptViewDataAdapter1.FillPage(dsOrderRptViewDataSet1, m_ParameterintCompanyID, m_ParameterdtOrderedDate,0, PageSize)
    Else 
      daOrderRptViewDataAdapter1.Fill(dsOrderRptViewDataSet1, m_ParameterintCompanyID, m_ParameterdtOrderedDate)   
    End If
  Catch ex As Deklarit.Exception
    ShowMessage(ex.Message)
  End Try 

End Sub 

Public Overridable Sub ReFill(ByVal startRow As Integer)
  Try     
    If FillByPage Then
      daOrderRptViewDataAdapter1.FillPage(dsOrderRptViewDataSet1, m_ParameterintCompanyID, m_ParameterdtOrderedDate, startRow, PageSize)
    End If 
  Catch ex As Deklarit.Exception
    ShowMessage(ex.Message)
  End Try 
End Sub 

Private Sub VertScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
  If sender.GetType.Equals(GetType(VScrollBar)) Then
    Dim vsb As ScrollBar = CType(sender, ScrollBar)
    Dim prevValue As Integer = vsb.Value
    If vsb.Value + vsb.LargeChange >= vsb.Maximum Then
      Dim loadedRows As Integer = dsOrderRptViewDataSet1.OrdersDetails.Rows.Count
      ReFill(m_StartRow + m_PageSize)
      If dsOrderRptViewDataSet1.OrdersDetails.Rows.Count > loadedRows Then
        m_StartRow = m_StartRow + m_PageSize
      End If
    End If
    vsb.Value = prevValue
  End If
End Sub

Private Sub SetDataGridStyle(ByVal dataGrid1 As DataGrid)
  If Me.TableStyles.Count = 0 Then
    Me.TableStyles.Clear()
    Dim gridTableStyle1 As DataGridTableStyle = GetTableStyleOrdersDetails(dataGrid1)
    Me.TableStyles.Add(gridTableStyle1)
  End If
End Sub
Private Function GetTableStyleOrdersDetails(ByVal dataGrid As DataGrid) As DataGridTableStyle
  Dim gridTableStyle As DataGridTableStyle
  gridTableStyle = New DataGridTableStyle
  gridTableStyle.MappingName = "OrdersDetails"
  Dim gridColumnStyle As DataGridColumnStyle

  gridColumnStyle = Nothing
  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  gridColumnStyle.HeaderText = "Order ID"
  gridColumnStyle.MappingName = "OrderID"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 72
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  gridColumnStyle.HeaderText = "Employee ID"
  gridColumnStyle.MappingName = "EmployeeID"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 99
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  gridColumnStyle.HeaderText = "Company ID"
  gridColumnStyle.MappingName = "CompanyID"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 90
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Company Name"
  gridColumnStyle.MappingName = "CompanyName"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 450

  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Order No"
  gridColumnStyle.MappingName = "OrderNo"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 90
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  Dim gridColumnStyleDateTimePicker067 As New DataGridDateTimePickerColumn
  gridColumnStyleDateTimePicker067.ShowCheckBox = True
  gridColumnStyleDateTimePicker067.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
  gridColumnStyleDateTimePicker067.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom

  gridColumnStyle = gridColumnStyleDateTimePicker067
  gridColumnStyle.HeaderText = "Ordered Date"
  gridColumnStyle.MappingName = "OrderedDate"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 153
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Order Instructions"
  gridColumnStyle.MappingName = "OrderInstructions"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 450
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Order Note"
  gridColumnStyle.MappingName = "OrderNote"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 450
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridBoolColumn
  gridColumnStyle.HeaderText = "Order Half Packaged"
  gridColumnStyle.MappingName = "OrderHalfPackaged"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 171
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridBoolColumn
  gridColumnStyle.HeaderText = "Order Packaged"
  gridColumnStyle.MappingName = "OrderPackaged"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 126
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridBoolColumn
  gridColumnStyle.HeaderText = "Order Pickup"
  gridColumnStyle.MappingName = "OrderPickup"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 108
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  Dim gridColumnStyleDateTimePicker068 As New DataGridDateTimePickerColumn
  gridColumnStyleDateTimePicker068.ShowCheckBox = True
  gridColumnStyleDateTimePicker068.Picker.CustomFormat = "d/MM/yyyy h:mm tt"
  gridColumnStyleDateTimePicker068.Picker.Format = System.Windows.Forms.DateTimePickerFormat.Custom

  gridColumnStyle = gridColumnStyleDateTimePicker068
  gridColumnStyle.HeaderText = "Order Checkout Date"
  gridColumnStyle.MappingName = "OrderCheckoutDate"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 171
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridBoolColumn
  gridColumnStyle.HeaderText = "Order Inactive"
  gridColumnStyle.MappingName = "OrderInactive"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 126
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  gridColumnStyle.HeaderText = "Product ID"
  gridColumnStyle.MappingName = "ProductID"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 90
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Product PLU Code"
  gridColumnStyle.MappingName = "ProductPLUCode"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 144
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Product Description"
  gridColumnStyle.MappingName = "ProductDescription"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 450
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Product Type"
  gridColumnStyle.MappingName = "ProductType"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 450
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Product Packaging"
  gridColumnStyle.MappingName = "ProductPackaging"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 450
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridBoolColumn
  gridColumnStyle.HeaderText = "Product Pick"
  gridColumnStyle.MappingName = "ProductPick"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 108
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.HeaderText = "Order Item Type"
  gridColumnStyle.MappingName = "OrderItemType"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 450
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  CType(gridColumnStyle, DataGridTextBoxColumn).Format = "F2"
  gridColumnStyle.HeaderText = "Item Unit Price"
  gridColumnStyle.MappingName = "ItemUnitPrice"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 135
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  CType(gridColumnStyle, DataGridTextBoxColumn).Format = "F2"
  gridColumnStyle.HeaderText = "Item Quantity"
  gridColumnStyle.MappingName = "ItemQuantity"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 117
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  CType(gridColumnStyle, DataGridTextBoxColumn).Format = "F2"
  gridColumnStyle.HeaderText = "Item Total Price"
  gridColumnStyle.MappingName = "ItemTotalPrice"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 144
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridTextBoxColumn
  gridColumnStyle.Alignment = HorizontalAlignment.Right
  CType(gridColumnStyle, DataGridTextBoxColumn).Format = "F2"
  gridColumnStyle.HeaderText = "Order Item Weight"
  gridColumnStyle.MappingName = "OrderItemWeight"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 153
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)

  gridColumnStyle = New DataGridBoolColumn
  gridColumnStyle.HeaderText = "Order Item Weight Based"
  gridColumnStyle.MappingName = "OrderItemWeightBased"
  gridColumnStyle.ReadOnly = True
  gridColumnStyle.Width = 207
  gridTableStyle.GridColumnStyles.Add(gridColumnStyle)


  gridTableStyle.AlternatingBackColor = dataGrid.AlternatingBackColor
  gridTableStyle.BackColor = dataGrid.BackColor
  gridTableStyle.ForeColor = dataGrid.ForeColor
  gridTableStyle.GridLineColor = dataGrid.GridLineColor
  gridTableStyle.HeaderBackColor = dataGrid.HeaderBackColor
  gridTableStyle.HeaderFont = dataGrid.HeaderFont
  gridTableStyle.HeaderForeColor = dataGrid.HeaderForeColor
  gridTableStyle.LinkColor = dataGrid.LinkColor
  gridTableStyle.SelectionBackColor = dataGrid.SelectionBackColor
  gridTableStyle.SelectionForeColor = dataGrid.SelectionForeColor
  gridTableStyle.AllowSorting = dataGrid.AllowSorting
  gridTableStyle.ColumnHeadersVisible = dataGrid.ColumnHeadersVisible
  gridTableStyle.GridLineStyle = dataGrid.GridLineStyle
  gridTableStyle.ReadOnly = dataGrid.ReadOnly
  gridTableStyle.RowHeadersVisible = dataGrid.RowHeadersVisible
  Return gridTableStyle

End Function

End Class
