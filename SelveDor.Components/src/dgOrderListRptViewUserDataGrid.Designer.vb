Partial Class dgOrderListRptViewUserDataGrid
	Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer = Nothing

	'The contents of this method can be modified using the Windows Form Designer.
	'Do not modify the contents of this method with the code editor.
    Private Sub InitializeComponent()
        Me.OrderListRptViewDataGrid1 = New OrderListRptViewDataGrid
        DirectCast(Me.OrderListRptViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleOrdersDetails = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrdersDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsEmployeeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsCompanyID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderedDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnOrdersDetailsOrderInstructions = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderNote = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderHalfPackaged = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersDetailsOrderPackaged = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersDetailsOrderPickup = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersDetailsOrderCheckoutDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnOrdersDetailsOrderInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersDetailsProductID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductType = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductPackaging = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderItemType = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsItemUnitPrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsItemQuantity = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsItemTotalPrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsOrderItemWeight = New System.Windows.Forms.DataGridTextBoxColumn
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
        'columnOrdersDetailsEmployeeID
        '
        Me.columnOrdersDetailsEmployeeID.HeaderText = ""
        Me.columnOrdersDetailsEmployeeID.MappingName = "EmployeeID"
        Me.columnOrdersDetailsEmployeeID.ReadOnly = True
        Me.columnOrdersDetailsEmployeeID.Width = 0
        Me.columnOrdersDetailsEmployeeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersDetailsCompanyID
        '
        Me.columnOrdersDetailsCompanyID.HeaderText = ""
        Me.columnOrdersDetailsCompanyID.MappingName = "CompanyID"
        Me.columnOrdersDetailsCompanyID.ReadOnly = True
        Me.columnOrdersDetailsCompanyID.Width = 0
        Me.columnOrdersDetailsCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnOrdersDetailsCompanyName
        '
        Me.columnOrdersDetailsCompanyName.HeaderText = "Company"
        Me.columnOrdersDetailsCompanyName.MappingName = "CompanyName"
        Me.columnOrdersDetailsCompanyName.ReadOnly = True
        Me.columnOrdersDetailsCompanyName.Width = 110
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
        'columnOrdersDetailsOrderInstructions
        '
        Me.columnOrdersDetailsOrderInstructions.HeaderText = ""
        Me.columnOrdersDetailsOrderInstructions.MappingName = "OrderInstructions"
        Me.columnOrdersDetailsOrderInstructions.ReadOnly = True
        Me.columnOrdersDetailsOrderInstructions.Width = 0
        Me.columnOrdersDetailsOrderInstructions.Format = " "
        Me.columnOrdersDetailsOrderInstructions.FormatInfo = Nothing
        '
        'columnOrdersDetailsOrderNote
        '
        Me.columnOrdersDetailsOrderNote.HeaderText = ""
        Me.columnOrdersDetailsOrderNote.MappingName = "OrderNote"
        Me.columnOrdersDetailsOrderNote.ReadOnly = True
        Me.columnOrdersDetailsOrderNote.Width = 0
        Me.columnOrdersDetailsOrderNote.Format = " "
        Me.columnOrdersDetailsOrderNote.FormatInfo = Nothing
        '
        'columnOrdersDetailsOrderHalfPackaged
        '
        Me.columnOrdersDetailsOrderHalfPackaged.HeaderText = ""
        Me.columnOrdersDetailsOrderHalfPackaged.MappingName = "OrderHalfPackaged"
        Me.columnOrdersDetailsOrderHalfPackaged.ReadOnly = True
        Me.columnOrdersDetailsOrderHalfPackaged.Width = 0
        Me.columnOrdersDetailsOrderHalfPackaged.FalseValue = CType(False, Object)
        Me.columnOrdersDetailsOrderHalfPackaged.TrueValue = CType(True, Object)
        '
        'columnOrdersDetailsOrderPackaged
        '
        Me.columnOrdersDetailsOrderPackaged.HeaderText = ""
        Me.columnOrdersDetailsOrderPackaged.MappingName = "OrderPackaged"
        Me.columnOrdersDetailsOrderPackaged.ReadOnly = True
        Me.columnOrdersDetailsOrderPackaged.Width = 0
        Me.columnOrdersDetailsOrderPackaged.FalseValue = CType(False, Object)
        Me.columnOrdersDetailsOrderPackaged.TrueValue = CType(True, Object)
        '
        'columnOrdersDetailsOrderPickup
        '
        Me.columnOrdersDetailsOrderPickup.HeaderText = ""
        Me.columnOrdersDetailsOrderPickup.MappingName = "OrderPickup"
        Me.columnOrdersDetailsOrderPickup.ReadOnly = True
        Me.columnOrdersDetailsOrderPickup.Width = 0
        Me.columnOrdersDetailsOrderPickup.FalseValue = CType(False, Object)
        Me.columnOrdersDetailsOrderPickup.TrueValue = CType(True, Object)
        '
        'columnOrdersDetailsOrderCheckoutDate
        '
        Me.columnOrdersDetailsOrderCheckoutDate.HeaderText = ""
        Me.columnOrdersDetailsOrderCheckoutDate.MappingName = "OrderCheckoutDate"
        Me.columnOrdersDetailsOrderCheckoutDate.ReadOnly = True
        Me.columnOrdersDetailsOrderCheckoutDate.Width = 0
        '
        'columnOrdersDetailsOrderInactive
        '
        Me.columnOrdersDetailsOrderInactive.HeaderText = ""
        Me.columnOrdersDetailsOrderInactive.MappingName = "OrderInactive"
        Me.columnOrdersDetailsOrderInactive.ReadOnly = True
        Me.columnOrdersDetailsOrderInactive.Width = 0
        Me.columnOrdersDetailsOrderInactive.FalseValue = CType(False, Object)
        Me.columnOrdersDetailsOrderInactive.TrueValue = CType(True, Object)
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
        Me.columnOrdersDetailsProductDescription.HeaderText = "Description"
        Me.columnOrdersDetailsProductDescription.MappingName = "ProductDescription"
        Me.columnOrdersDetailsProductDescription.ReadOnly = True
        Me.columnOrdersDetailsProductDescription.Width = 100
        Me.columnOrdersDetailsProductDescription.Format = " "
        Me.columnOrdersDetailsProductDescription.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductType
        '
        Me.columnOrdersDetailsProductType.HeaderText = ""
        Me.columnOrdersDetailsProductType.MappingName = "ProductType"
        Me.columnOrdersDetailsProductType.ReadOnly = True
        Me.columnOrdersDetailsProductType.Width = 0
        Me.columnOrdersDetailsProductType.Format = " "
        Me.columnOrdersDetailsProductType.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductPackaging
        '
        Me.columnOrdersDetailsProductPackaging.HeaderText = ""
        Me.columnOrdersDetailsProductPackaging.MappingName = "ProductPackaging"
        Me.columnOrdersDetailsProductPackaging.ReadOnly = True
        Me.columnOrdersDetailsProductPackaging.Width = 0
        Me.columnOrdersDetailsProductPackaging.Format = " "
        Me.columnOrdersDetailsProductPackaging.FormatInfo = Nothing
        '
        'columnOrdersDetailsOrderItemType
        '
        Me.columnOrdersDetailsOrderItemType.HeaderText = ""
        Me.columnOrdersDetailsOrderItemType.MappingName = "OrderItemType"
        Me.columnOrdersDetailsOrderItemType.ReadOnly = True
        Me.columnOrdersDetailsOrderItemType.Width = 0
        Me.columnOrdersDetailsOrderItemType.Format = " "
        Me.columnOrdersDetailsOrderItemType.FormatInfo = Nothing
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
        Me.columnOrdersDetailsItemQuantity.HeaderText = "Quantity"
        Me.columnOrdersDetailsItemQuantity.MappingName = "ItemQuantity"
        Me.columnOrdersDetailsItemQuantity.ReadOnly = True
        Me.columnOrdersDetailsItemQuantity.Width = 80
        Me.columnOrdersDetailsItemQuantity.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemQuantity.Format = "0.00"
        '
        'columnOrdersDetailsItemTotalPrice
        '
        Me.columnOrdersDetailsItemTotalPrice.HeaderText = "Total Price"
        Me.columnOrdersDetailsItemTotalPrice.MappingName = "ItemTotalPrice"
        Me.columnOrdersDetailsItemTotalPrice.ReadOnly = True
        Me.columnOrdersDetailsItemTotalPrice.Width = 100
        Me.columnOrdersDetailsItemTotalPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemTotalPrice.Format = "C"
        '
        'columnOrdersDetailsOrderItemWeight
        '
        Me.columnOrdersDetailsOrderItemWeight.HeaderText = ""
        Me.columnOrdersDetailsOrderItemWeight.MappingName = "OrderItemWeight"
        Me.columnOrdersDetailsOrderItemWeight.ReadOnly = True
        Me.columnOrdersDetailsOrderItemWeight.Width = 0
        Me.columnOrdersDetailsOrderItemWeight.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsOrderItemWeight.Format = "F2"
        '
        'styleOrdersDetails
        '
        Me.styleOrdersDetails.DataGrid = Me.OrderListRptViewDataGrid1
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
        Me.styleOrdersDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersDetailsOrderID, Me.columnOrdersDetailsEmployeeID, Me.columnOrdersDetailsCompanyID, Me.columnOrdersDetailsCompanyName, Me.columnOrdersDetailsOrderNo, Me.columnOrdersDetailsOrderedDate, Me.columnOrdersDetailsOrderInstructions, Me.columnOrdersDetailsOrderNote, Me.columnOrdersDetailsOrderHalfPackaged, Me.columnOrdersDetailsOrderPackaged, Me.columnOrdersDetailsOrderPickup, Me.columnOrdersDetailsOrderCheckoutDate, Me.columnOrdersDetailsOrderInactive, Me.columnOrdersDetailsProductID, Me.columnOrdersDetailsProductPLUCode, Me.columnOrdersDetailsProductDescription, Me.columnOrdersDetailsProductType, Me.columnOrdersDetailsProductPackaging, Me.columnOrdersDetailsOrderItemType, Me.columnOrdersDetailsItemUnitPrice, Me.columnOrdersDetailsItemQuantity, Me.columnOrdersDetailsItemTotalPrice, Me.columnOrdersDetailsOrderItemWeight})
        '
        'OrderListRptViewDataGrid1
        '
        Me.OrderListRptViewDataGrid1.Visible = True
        Me.OrderListRptViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.OrderListRptViewDataGrid1.Name = "OrderListRptViewDataGrid1"
        Me.OrderListRptViewDataGrid1.Tag = "OrdersDetails"
        Me.OrderListRptViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.OrderListRptViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.OrderListRptViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OrderListRptViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.OrderListRptViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OrderListRptViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.OrderListRptViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderListRptViewDataGrid1.CreateTableStyles = False
        Me.OrderListRptViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OrderListRptViewDataGrid1.FillAtStartup = False
        Me.OrderListRptViewDataGrid1.FlatMode = True
        Me.OrderListRptViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.OrderListRptViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderListRptViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.OrderListRptViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.OrderListRptViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OrderListRptViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderListRptViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.OrderListRptViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.OrderListRptViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderListRptViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.OrderListRptViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderListRptViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrdersDetails})
        '
        'dgOrderListRptViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.OrderListRptViewDataGrid1})
        Me.Name = "dgOrderListRptViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgOrderListRptViewUserDataGrid_Load
        DirectCast(Me.OrderListRptViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private OrderListRptViewDataGrid1 As OrderListRptViewDataGrid
    Private styleOrdersDetails As System.Windows.Forms.DataGridTableStyle
    Private columnOrdersDetailsOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsEmployeeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderedDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnOrdersDetailsOrderInstructions As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderNote As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderHalfPackaged As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersDetailsOrderPackaged As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersDetailsOrderPickup As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersDetailsOrderCheckoutDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnOrdersDetailsOrderInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersDetailsProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductPackaging As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderItemType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsItemUnitPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsItemQuantity As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsItemTotalPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderItemWeight As System.Windows.Forms.DataGridTextBoxColumn

End Class
