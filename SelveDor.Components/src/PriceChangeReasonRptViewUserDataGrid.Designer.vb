Partial Class PriceChangeReasonRptViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Private PriceChangeReasonRptViewDataGrid1 As PriceChangeReasonRptViewDataGrid
    Private styleOrdersDetails As System.Windows.Forms.DataGridTableStyle
    Private columnOrdersDetailsOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsCompanyID As System.Windows.Forms.DataGridTextBoxColumn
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

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Component Designer generated code"
    Private components As System.ComponentModel.IContainer = Nothing

    'Required by the Windows Form Designer
    'Do not modify the following code with the code editor.
    Private Sub InitializeComponent()
        Me.PriceChangeReasonRptViewDataGrid1 = New PriceChangeReasonRptViewDataGrid
        CType(Me.PriceChangeReasonRptViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleOrdersDetails = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrdersDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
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
        Me.columnOrdersDetailsOrderID.HeaderText = "Order ID"
        Me.columnOrdersDetailsOrderID.MappingName = "OrderID"
        Me.columnOrdersDetailsOrderID.ReadOnly = True
        Me.columnOrdersDetailsOrderID.Width = 64
        Me.columnOrdersDetailsOrderID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersDetailsCompanyID
        '
        Me.columnOrdersDetailsCompanyID.HeaderText = "Company ID"
        Me.columnOrdersDetailsCompanyID.MappingName = "CompanyID"
        Me.columnOrdersDetailsCompanyID.ReadOnly = True
        Me.columnOrdersDetailsCompanyID.Width = 80
        Me.columnOrdersDetailsCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersDetailsCompanyName
        '
        Me.columnOrdersDetailsCompanyName.HeaderText = "Company Name"
        Me.columnOrdersDetailsCompanyName.MappingName = "CompanyName"
        Me.columnOrdersDetailsCompanyName.ReadOnly = True
        Me.columnOrdersDetailsCompanyName.Width = 400
        Me.columnOrdersDetailsCompanyName.Format = " "
        Me.columnOrdersDetailsCompanyName.FormatInfo = Nothing
        '
        'columnOrdersDetailsOrderNo
        '
        Me.columnOrdersDetailsOrderNo.HeaderText = "Order No"
        Me.columnOrdersDetailsOrderNo.MappingName = "OrderNo"
        Me.columnOrdersDetailsOrderNo.ReadOnly = True
        Me.columnOrdersDetailsOrderNo.Width = 80
        Me.columnOrdersDetailsOrderNo.Format = " "
        Me.columnOrdersDetailsOrderNo.FormatInfo = Nothing
        '
        'columnOrdersDetailsOrderedDate
        '
        Me.columnOrdersDetailsOrderedDate.HeaderText = "Ordered Date"
        Me.columnOrdersDetailsOrderedDate.MappingName = "OrderedDate"
        Me.columnOrdersDetailsOrderedDate.ReadOnly = True
        Me.columnOrdersDetailsOrderedDate.Width = 136
        '
        'columnOrdersDetailsEmployeeID
        '
        Me.columnOrdersDetailsEmployeeID.HeaderText = "Employee ID"
        Me.columnOrdersDetailsEmployeeID.MappingName = "EmployeeID"
        Me.columnOrdersDetailsEmployeeID.ReadOnly = True
        Me.columnOrdersDetailsEmployeeID.Width = 88
        Me.columnOrdersDetailsEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersDetailsEmployeeFirstName
        '
        Me.columnOrdersDetailsEmployeeFirstName.HeaderText = "Employee First Name"
        Me.columnOrdersDetailsEmployeeFirstName.MappingName = "EmployeeFirstName"
        Me.columnOrdersDetailsEmployeeFirstName.ReadOnly = True
        Me.columnOrdersDetailsEmployeeFirstName.Width = 400
        Me.columnOrdersDetailsEmployeeFirstName.Format = " "
        Me.columnOrdersDetailsEmployeeFirstName.FormatInfo = Nothing
        '
        'columnOrdersDetailsEmployeeLastName
        '
        Me.columnOrdersDetailsEmployeeLastName.HeaderText = "Employee Last Name"
        Me.columnOrdersDetailsEmployeeLastName.MappingName = "EmployeeLastName"
        Me.columnOrdersDetailsEmployeeLastName.ReadOnly = True
        Me.columnOrdersDetailsEmployeeLastName.Width = 400
        Me.columnOrdersDetailsEmployeeLastName.Format = " "
        Me.columnOrdersDetailsEmployeeLastName.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductID
        '
        Me.columnOrdersDetailsProductID.HeaderText = "Product ID"
        Me.columnOrdersDetailsProductID.MappingName = "ProductID"
        Me.columnOrdersDetailsProductID.ReadOnly = True
        Me.columnOrdersDetailsProductID.Width = 80
        Me.columnOrdersDetailsProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersDetailsProductPLUCode
        '
        Me.columnOrdersDetailsProductPLUCode.HeaderText = "Product PLU Code"
        Me.columnOrdersDetailsProductPLUCode.MappingName = "ProductPLUCode"
        Me.columnOrdersDetailsProductPLUCode.ReadOnly = True
        Me.columnOrdersDetailsProductPLUCode.Width = 128
        Me.columnOrdersDetailsProductPLUCode.Format = " "
        Me.columnOrdersDetailsProductPLUCode.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductDescription
        '
        Me.columnOrdersDetailsProductDescription.HeaderText = "Product Description"
        Me.columnOrdersDetailsProductDescription.MappingName = "ProductDescription"
        Me.columnOrdersDetailsProductDescription.ReadOnly = True
        Me.columnOrdersDetailsProductDescription.Width = 600
        Me.columnOrdersDetailsProductDescription.Format = " "
        Me.columnOrdersDetailsProductDescription.FormatInfo = Nothing
        '
        'columnOrdersDetailsItemUnitPrice
        '
        Me.columnOrdersDetailsItemUnitPrice.HeaderText = "Item Unit Price"
        Me.columnOrdersDetailsItemUnitPrice.MappingName = "ItemUnitPrice"
        Me.columnOrdersDetailsItemUnitPrice.ReadOnly = True
        Me.columnOrdersDetailsItemUnitPrice.Width = 120
        Me.columnOrdersDetailsItemUnitPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemUnitPrice.Format = "F2"
        '
        'columnOrdersDetailsItemQuantity
        '
        Me.columnOrdersDetailsItemQuantity.HeaderText = "Item Quantity"
        Me.columnOrdersDetailsItemQuantity.MappingName = "ItemQuantity"
        Me.columnOrdersDetailsItemQuantity.ReadOnly = True
        Me.columnOrdersDetailsItemQuantity.Width = 104
        Me.columnOrdersDetailsItemQuantity.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemQuantity.Format = "F2"
        '
        'columnOrdersDetailsPriceChangeReason
        '
        Me.columnOrdersDetailsPriceChangeReason.HeaderText = "Price Change Reason"
        Me.columnOrdersDetailsPriceChangeReason.MappingName = "PriceChangeReason"
        Me.columnOrdersDetailsPriceChangeReason.ReadOnly = True
        Me.columnOrdersDetailsPriceChangeReason.Width = 600
        Me.columnOrdersDetailsPriceChangeReason.Format = " "
        Me.columnOrdersDetailsPriceChangeReason.FormatInfo = Nothing
        '
        'styleOrdersDetails
        '
        Me.styleOrdersDetails.DataGrid = CType(Me.PriceChangeReasonRptViewDataGrid1, System.Windows.Forms.DataGrid)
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
        Me.styleOrdersDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersDetailsOrderID, Me.columnOrdersDetailsCompanyID, Me.columnOrdersDetailsCompanyName, Me.columnOrdersDetailsOrderNo, Me.columnOrdersDetailsOrderedDate, Me.columnOrdersDetailsEmployeeID, Me.columnOrdersDetailsEmployeeFirstName, Me.columnOrdersDetailsEmployeeLastName, Me.columnOrdersDetailsProductID, Me.columnOrdersDetailsProductPLUCode, Me.columnOrdersDetailsProductDescription, Me.columnOrdersDetailsItemUnitPrice, Me.columnOrdersDetailsItemQuantity, Me.columnOrdersDetailsPriceChangeReason})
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
        'PriceChangeReasonRptViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PriceChangeReasonRptViewDataGrid1})
        Me.Name = "PriceChangeReasonRptViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.PriceChangeReasonRptViewUserDataGrid_Load
        CType(Me.PriceChangeReasonRptViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
