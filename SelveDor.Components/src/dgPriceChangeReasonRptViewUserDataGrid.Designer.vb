Option Strict On
Option Explicit On
Partial Class dgPriceChangeReasonRptViewUserDataGrid
  Inherits System.Windows.Forms.UserControl

  'UserControl overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  Private Sub InitializeComponent()
    Me.PriceChangeReasonRptViewDataGrid1 = New Global.SelveDor.Components.PriceChangeReasonRptViewDataGrid
    CType(Me.PriceChangeReasonRptViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.styleOrdersDetails = New System.Windows.Forms.DataGridTableStyle
    Me.columnOrdersDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsOrderNo = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsOrderedDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
    Me.columnOrdersDetailsEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsEmployeeFirstName = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsEmployeeLastName = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsProductID = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsItemUnitPrice = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsItemQuantity = New System.Windows.Forms.DataGridTextBoxColumn
    Me.columnOrdersDetailsPriceChangeReason = New System.Windows.Forms.DataGridTextBoxColumn
    Me.SuspendLayout()
    '
    'columnOrdersDetailsOrderID
    '
    Me.columnOrdersDetailsOrderID.HeaderText = ""
    Me.columnOrdersDetailsOrderID.MappingName = "OrderID"
    Me.columnOrdersDetailsOrderID.ReadOnly = True
    Me.columnOrdersDetailsOrderID.Width = 0
    Me.columnOrdersDetailsOrderID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
    '
    'columnOrdersDetailsCompanyName
    '
    Me.columnOrdersDetailsCompanyName.HeaderText = "Company"
    Me.columnOrdersDetailsCompanyName.MappingName = "CompanyName"
    Me.columnOrdersDetailsCompanyName.ReadOnly = True
    Me.columnOrdersDetailsCompanyName.Width = 120
    Me.columnOrdersDetailsCompanyName.Format = " "
    Me.columnOrdersDetailsCompanyName.FormatInfo = Nothing
    '
    'columnOrdersDetailsOrderNo
    '
    Me.columnOrdersDetailsOrderNo.HeaderText = ""
    Me.columnOrdersDetailsOrderNo.MappingName = "OrderNo"
    Me.columnOrdersDetailsOrderNo.ReadOnly = True
    Me.columnOrdersDetailsOrderNo.Width = 0
    Me.columnOrdersDetailsOrderNo.Format = " "
    Me.columnOrdersDetailsOrderNo.FormatInfo = Nothing
    '
    'columnOrdersDetailsOrderedDate
    '
    Me.columnOrdersDetailsOrderedDate.HeaderText = "Date"
    Me.columnOrdersDetailsOrderedDate.MappingName = "OrderedDate"
    Me.columnOrdersDetailsOrderedDate.ReadOnly = True
    Me.columnOrdersDetailsOrderedDate.Width = 80
    '
    'columnOrdersDetailsEmployeeID
    '
    Me.columnOrdersDetailsEmployeeID.HeaderText = ""
    Me.columnOrdersDetailsEmployeeID.MappingName = "EmployeeID"
    Me.columnOrdersDetailsEmployeeID.ReadOnly = True
    Me.columnOrdersDetailsEmployeeID.Width = 0
    Me.columnOrdersDetailsEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
    '
    'columnOrdersDetailsEmployeeFirstName
    '
    Me.columnOrdersDetailsEmployeeFirstName.HeaderText = "Sales Person"
    Me.columnOrdersDetailsEmployeeFirstName.MappingName = "EmployeeFirstName"
    Me.columnOrdersDetailsEmployeeFirstName.ReadOnly = True
    Me.columnOrdersDetailsEmployeeFirstName.Width = 100
    Me.columnOrdersDetailsEmployeeFirstName.Format = " "
    Me.columnOrdersDetailsEmployeeFirstName.FormatInfo = Nothing
    '
    'columnOrdersDetailsEmployeeLastName
    '
    Me.columnOrdersDetailsEmployeeLastName.HeaderText = ""
    Me.columnOrdersDetailsEmployeeLastName.MappingName = "EmployeeLastName"
    Me.columnOrdersDetailsEmployeeLastName.ReadOnly = True
    Me.columnOrdersDetailsEmployeeLastName.Width = 80
    Me.columnOrdersDetailsEmployeeLastName.Format = " "
    Me.columnOrdersDetailsEmployeeLastName.FormatInfo = Nothing
    '
    'columnOrdersDetailsProductID
    '
    Me.columnOrdersDetailsProductID.HeaderText = ""
    Me.columnOrdersDetailsProductID.MappingName = "ProductID"
    Me.columnOrdersDetailsProductID.ReadOnly = True
    Me.columnOrdersDetailsProductID.Width = 0
    Me.columnOrdersDetailsProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
    '
    'columnOrdersDetailsProductPLUCode
    '
    Me.columnOrdersDetailsProductPLUCode.HeaderText = "Code"
    Me.columnOrdersDetailsProductPLUCode.MappingName = "ProductPLUCode"
    Me.columnOrdersDetailsProductPLUCode.ReadOnly = True
    Me.columnOrdersDetailsProductPLUCode.Width = 80
    Me.columnOrdersDetailsProductPLUCode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
    '
    'columnOrdersDetailsProductDescription
    '
    Me.columnOrdersDetailsProductDescription.HeaderText = "Product"
    Me.columnOrdersDetailsProductDescription.MappingName = "ProductDescription"
    Me.columnOrdersDetailsProductDescription.ReadOnly = True
    Me.columnOrdersDetailsProductDescription.Width = 100
    Me.columnOrdersDetailsProductDescription.Format = " "
    Me.columnOrdersDetailsProductDescription.FormatInfo = Nothing
    '
    'columnOrdersDetailsItemUnitPrice
    '
    Me.columnOrdersDetailsItemUnitPrice.HeaderText = "Unit Price"
    Me.columnOrdersDetailsItemUnitPrice.MappingName = "ItemUnitPrice"
    Me.columnOrdersDetailsItemUnitPrice.ReadOnly = True
    Me.columnOrdersDetailsItemUnitPrice.Width = 100
    Me.columnOrdersDetailsItemUnitPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
    Me.columnOrdersDetailsItemUnitPrice.Format = "C"
    '
    'columnOrdersDetailsItemQuantity
    '
    Me.columnOrdersDetailsItemQuantity.HeaderText = "Qty"
    Me.columnOrdersDetailsItemQuantity.MappingName = "ItemQuantity"
    Me.columnOrdersDetailsItemQuantity.ReadOnly = True
    Me.columnOrdersDetailsItemQuantity.Width = 60
    Me.columnOrdersDetailsItemQuantity.Alignment = System.Windows.Forms.HorizontalAlignment.Right
    Me.columnOrdersDetailsItemQuantity.Format = "0.00"
    '
    'columnOrdersDetailsPriceChangeReason
    '
    Me.columnOrdersDetailsPriceChangeReason.HeaderText = "Reason"
    Me.columnOrdersDetailsPriceChangeReason.MappingName = "PriceChangeReason"
    Me.columnOrdersDetailsPriceChangeReason.ReadOnly = True
    Me.columnOrdersDetailsPriceChangeReason.Width = 500
    Me.columnOrdersDetailsPriceChangeReason.Format = " "
    Me.columnOrdersDetailsPriceChangeReason.FormatInfo = Nothing
    '
    'styleOrdersDetails
    '
    Me.styleOrdersDetails.DataGrid = Me.PriceChangeReasonRptViewDataGrid1
    Me.styleOrdersDetails.MappingName = "OrdersDetails"
    Me.styleOrdersDetails.AlternatingBackColor = System.Drawing.Color.Lavender
    Me.styleOrdersDetails.BackColor = System.Drawing.Color.WhiteSmoke
    Me.styleOrdersDetails.ForeColor = System.Drawing.Color.MidnightBlue
    Me.styleOrdersDetails.GridLineColor = System.Drawing.Color.DarkGray
    Me.styleOrdersDetails.HeaderBackColor = System.Drawing.Color.MidnightBlue
    Me.styleOrdersDetails.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
    Me.styleOrdersDetails.HeaderForeColor = System.Drawing.Color.WhiteSmoke
    Me.styleOrdersDetails.LinkColor = System.Drawing.Color.Teal
    Me.styleOrdersDetails.SelectionBackColor = System.Drawing.Color.CadetBlue
    Me.styleOrdersDetails.SelectionForeColor = System.Drawing.Color.WhiteSmoke
    Me.styleOrdersDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersDetailsOrderID, Me.columnOrdersDetailsCompanyName, Me.columnOrdersDetailsOrderNo, Me.columnOrdersDetailsOrderedDate, Me.columnOrdersDetailsEmployeeID, Me.columnOrdersDetailsEmployeeFirstName, Me.columnOrdersDetailsEmployeeLastName, Me.columnOrdersDetailsProductID, Me.columnOrdersDetailsProductPLUCode, Me.columnOrdersDetailsProductDescription, Me.columnOrdersDetailsItemUnitPrice, Me.columnOrdersDetailsItemQuantity, Me.columnOrdersDetailsPriceChangeReason})
    '
    'PriceChangeReasonRptViewDataGrid1
    '
    Me.PriceChangeReasonRptViewDataGrid1.Visible = True
    Me.PriceChangeReasonRptViewDataGrid1.Location = New System.Drawing.Point(0, 0)
    Me.PriceChangeReasonRptViewDataGrid1.Name = "PriceChangeReasonRptViewDataGrid1"
    Me.PriceChangeReasonRptViewDataGrid1.Tag = "OrdersDetails"
    Me.PriceChangeReasonRptViewDataGrid1.Size = New System.Drawing.Size(512, 324)
    Me.PriceChangeReasonRptViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
    Me.PriceChangeReasonRptViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
    Me.PriceChangeReasonRptViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
    Me.PriceChangeReasonRptViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.PriceChangeReasonRptViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
    Me.PriceChangeReasonRptViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
    Me.PriceChangeReasonRptViewDataGrid1.CreateTableStyles = False
    Me.PriceChangeReasonRptViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PriceChangeReasonRptViewDataGrid1.FillAtStartup = False
    Me.PriceChangeReasonRptViewDataGrid1.FlatMode = True
    Me.PriceChangeReasonRptViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
    Me.PriceChangeReasonRptViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
    Me.PriceChangeReasonRptViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
    Me.PriceChangeReasonRptViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
    Me.PriceChangeReasonRptViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
    Me.PriceChangeReasonRptViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
    Me.PriceChangeReasonRptViewDataGrid1.LinkColor = System.Drawing.Color.Teal
    Me.PriceChangeReasonRptViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
    Me.PriceChangeReasonRptViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
    Me.PriceChangeReasonRptViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
    Me.PriceChangeReasonRptViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
    Me.PriceChangeReasonRptViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrdersDetails})
    '
    'dgPriceChangeReasonRptViewUserDataGrid
    '
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PriceChangeReasonRptViewDataGrid1})
    Me.Name = "dgPriceChangeReasonRptViewUserDataGrid"
    Me.Size = New System.Drawing.Size(512, 324)
    AddHandler Me.Load, AddressOf dgPriceChangeReasonRptViewUserDataGrid_Load
    CType(Me.PriceChangeReasonRptViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
  End Sub

  Private PriceChangeReasonRptViewDataGrid1 As Global.SelveDor.Components.PriceChangeReasonRptViewDataGrid
  Private styleOrdersDetails As System.Windows.Forms.DataGridTableStyle
  Private columnOrdersDetailsOrderID As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsCompanyName As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsOrderNo As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsOrderedDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
  Private columnOrdersDetailsEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsEmployeeFirstName As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsEmployeeLastName As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsProductID As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsProductDescription As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsItemUnitPrice As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsItemQuantity As System.Windows.Forms.DataGridTextBoxColumn
  Private columnOrdersDetailsPriceChangeReason As System.Windows.Forms.DataGridTextBoxColumn
End Class
