Partial Class OrderViewUserDataGrid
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

    Private OrderViewDataGrid1 As OrderViewDataGrid
    Private styleOrders As System.Windows.Forms.DataGridTableStyle
    Private columnOrdersOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersCompanyTel As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderedDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnOrdersOrderAccountID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderPackaged As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersOrderHalfPackaged As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersOrderCheckoutDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnOrdersCompanyTruckRunNo As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersOrderInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersOrderReady As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersOrderExported As System.Windows.Forms.DataGridBoolColumn
    Private columnOrdersOrderPrinted As System.Windows.Forms.DataGridBoolColumn
    Friend WithEvents columnOrderTotalItemOrdered As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents columnOrderTotalItemPicked As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents columnOrdersOrdersLocationDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private WithEvents columnFreightCompanyDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private WithEvents columnOrderTotalCostWithDiscount As System.Windows.Forms.DataGridTextBoxColumn
    Private WithEvents columnOrderDiscount As System.Windows.Forms.DataGridTextBoxColumn

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(OrderViewUserDataGrid))
        Me.OrderViewDataGrid1 = New OrderViewDataGrid
        Me.styleOrders = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrdersOrderID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderAccountID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersCompanyName = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersCompanyTel = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersCompanyTruckRunNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnFreightCompanyDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrdersLocationDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderNo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderedDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnOrdersOrderCheckoutDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn
        Me.columnOrderTotalCostWithDiscount = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTotalItemOrdered = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrderTotalItemPicked = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersOrderPackaged = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersOrderHalfPackaged = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersOrderReady = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersOrderInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersOrderExported = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrdersOrderPrinted = New System.Windows.Forms.DataGridBoolColumn
        Me.columnOrderDiscount = New System.Windows.Forms.DataGridTextBoxColumn
        CType(Me.OrderViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OrderViewDataGrid1
        '
        Me.OrderViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.OrderViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OrderViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.OrderViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OrderViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.OrderViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderViewDataGrid1.CreateTableStyles = False
        Me.OrderViewDataGrid1.DataMember = ""
        Me.OrderViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OrderViewDataGrid1.FillAtStartup = False
        Me.OrderViewDataGrid1.FlatMode = True
        Me.OrderViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.OrderViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.OrderViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.OrderViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OrderViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.OrderViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.OrderViewDataGrid1.Name = "OrderViewDataGrid1"
        Me.OrderViewDataGrid1.ParameterblnExported = False
        Me.OrderViewDataGrid1.ParameterblnHalfPackaged = False
        Me.OrderViewDataGrid1.ParameterblnOrderInactive = False
        Me.OrderViewDataGrid1.ParameterblnPackaged = False
        Me.OrderViewDataGrid1.ParameterblnReady = False
        Me.OrderViewDataGrid1.ParameterblnUnpackaged = False
        Me.OrderViewDataGrid1.ParameterdteEndCheckoutDate = New Date(2009, 11, 15, 23, 42, 20, 672)
        Me.OrderViewDataGrid1.ParameterdteStartCheckoutDate = New Date(2009, 11, 15, 23, 42, 20, 672)
        Me.OrderViewDataGrid1.ParameterintOrdersLocationID = CType(0, Short)
        Me.OrderViewDataGrid1.ParameterintTruckRun = CType(0, Short)
        Me.OrderViewDataGrid1.ParameterlngOrderID = 0
        Me.OrderViewDataGrid1.ParameterstrCompanyName = ""
        Me.OrderViewDataGrid1.ParameterstrInvoiceNo = ""
        Me.OrderViewDataGrid1.ParameterstrOrderNo = ""
        Me.OrderViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.OrderViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.OrderViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.OrderViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.OrderViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.OrderViewDataGrid1.TabIndex = 0
        Me.OrderViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrders})
        Me.OrderViewDataGrid1.Tag = "Orders"
        '
        'styleOrders
        '
        Me.styleOrders.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleOrders.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrders.DataGrid = Me.OrderViewDataGrid1
        Me.styleOrders.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleOrders.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersOrderID, Me.columnOrdersOrderAccountID, Me.columnOrdersCompanyName, Me.columnOrdersCompanyTel, Me.columnOrdersCompanyTruckRunNo, Me.columnFreightCompanyDescription, Me.columnOrdersOrdersLocationDescription, Me.columnOrdersOrderNo, Me.columnOrdersOrderedDate, Me.columnOrdersOrderCheckoutDate, Me.columnOrderDiscount, Me.columnOrderTotalCostWithDiscount, Me.columnOrderTotalItemOrdered, Me.columnOrderTotalItemPicked, Me.columnOrdersOrderPackaged, Me.columnOrdersOrderHalfPackaged, Me.columnOrdersOrderReady, Me.columnOrdersOrderInactive, Me.columnOrdersOrderExported, Me.columnOrdersOrderPrinted})
        Me.styleOrders.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleOrders.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleOrders.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleOrders.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleOrders.LinkColor = System.Drawing.Color.Teal
        Me.styleOrders.MappingName = "Orders"
        Me.styleOrders.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleOrders.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        '
        'columnOrdersOrderID
        '
        Me.columnOrdersOrderID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersOrderID.Format = ""
        Me.columnOrdersOrderID.FormatInfo = Nothing
        Me.columnOrdersOrderID.HeaderText = "Order ID"
        Me.columnOrdersOrderID.MappingName = "OrderID"
        Me.columnOrdersOrderID.ReadOnly = True
        Me.columnOrdersOrderID.Width = 60
        '
        'columnOrdersOrderAccountID
        '
        Me.columnOrdersOrderAccountID.Format = ""
        Me.columnOrdersOrderAccountID.FormatInfo = Nothing
        Me.columnOrdersOrderAccountID.HeaderText = "Invoice No"
        Me.columnOrdersOrderAccountID.MappingName = "OrderAccountID"
        Me.columnOrdersOrderAccountID.ReadOnly = True
        Me.columnOrdersOrderAccountID.Width = 60
        '
        'columnOrdersCompanyName
        '
        Me.columnOrdersCompanyName.Format = ""
        Me.columnOrdersCompanyName.FormatInfo = Nothing
        Me.columnOrdersCompanyName.HeaderText = "Company Name"
        Me.columnOrdersCompanyName.MappingName = "CompanyName"
        Me.columnOrdersCompanyName.ReadOnly = True
        Me.columnOrdersCompanyName.Width = 260
        '
        'columnOrdersCompanyTel
        '
        Me.columnOrdersCompanyTel.Format = ""
        Me.columnOrdersCompanyTel.FormatInfo = Nothing
        Me.columnOrdersCompanyTel.HeaderText = "Tel"
        Me.columnOrdersCompanyTel.MappingName = "CompanyTel"
        Me.columnOrdersCompanyTel.ReadOnly = True
        Me.columnOrdersCompanyTel.Width = 75
        '
        'columnOrdersCompanyTruckRunNo
        '
        Me.columnOrdersCompanyTruckRunNo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersCompanyTruckRunNo.Format = ""
        Me.columnOrdersCompanyTruckRunNo.FormatInfo = Nothing
        Me.columnOrdersCompanyTruckRunNo.HeaderText = "Run"
        Me.columnOrdersCompanyTruckRunNo.MappingName = "CompanyTruckRunNo"
        Me.columnOrdersCompanyTruckRunNo.ReadOnly = True
        Me.columnOrdersCompanyTruckRunNo.Width = 40
        '
        'columnFreightCompanyDescription
        '
        Me.columnFreightCompanyDescription.Format = ""
        Me.columnFreightCompanyDescription.FormatInfo = Nothing
        Me.columnFreightCompanyDescription.HeaderText = "Ship Via"
        Me.columnFreightCompanyDescription.MappingName = "FreightCompanyDescription"
        Me.columnFreightCompanyDescription.ReadOnly = True
        Me.columnFreightCompanyDescription.Width = 110
        '
        'columnOrdersOrdersLocationDescription
        '
        Me.columnOrdersOrdersLocationDescription.Format = ""
        Me.columnOrdersOrdersLocationDescription.FormatInfo = Nothing
        Me.columnOrdersOrdersLocationDescription.HeaderText = "Location"
        Me.columnOrdersOrdersLocationDescription.MappingName = "OrdersLocationDescription"
        Me.columnOrdersOrdersLocationDescription.ReadOnly = True
        Me.columnOrdersOrdersLocationDescription.Width = 80
        '
        'columnOrdersOrderNo
        '
        Me.columnOrdersOrderNo.Format = ""
        Me.columnOrdersOrderNo.FormatInfo = Nothing
        Me.columnOrdersOrderNo.HeaderText = "Order No"
        Me.columnOrdersOrderNo.MappingName = "OrderNo"
        Me.columnOrdersOrderNo.ReadOnly = True
        Me.columnOrdersOrderNo.Width = 64
        '
        'columnOrdersOrderedDate
        '
        Me.columnOrdersOrderedDate.HeaderText = "Ordered Date"
        Me.columnOrdersOrderedDate.MappingName = "OrderedDate"
        Me.columnOrdersOrderedDate.ReadOnly = True
        Me.columnOrdersOrderedDate.RedIfInPast = False
        Me.columnOrdersOrderedDate.ShowCheckBox = False
        Me.columnOrdersOrderedDate.Width = 136
        '
        'columnOrdersOrderCheckoutDate
        '
        Me.columnOrdersOrderCheckoutDate.HeaderText = "Checkout Date"
        Me.columnOrdersOrderCheckoutDate.MappingName = "OrderCheckoutDate"
        Me.columnOrdersOrderCheckoutDate.ReadOnly = True
        Me.columnOrdersOrderCheckoutDate.RedIfInPast = False
        Me.columnOrdersOrderCheckoutDate.ShowCheckBox = False
        Me.columnOrdersOrderCheckoutDate.Width = 70
        '
        'columnOrderTotalCostWithDiscount
        '
        Me.columnOrderTotalCostWithDiscount.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrderTotalCostWithDiscount.Format = "F2"
        Me.columnOrderTotalCostWithDiscount.FormatInfo = Nothing
        Me.columnOrderTotalCostWithDiscount.HeaderText = "Total"
        Me.columnOrderTotalCostWithDiscount.MappingName = "OrderTotalCostWithDiscount"
        Me.columnOrderTotalCostWithDiscount.ReadOnly = True
        Me.columnOrderTotalCostWithDiscount.Width = 64
        '
        'columnOrderTotalItemOrdered
        '
        Me.columnOrderTotalItemOrdered.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrderTotalItemOrdered.Format = "F0"
        Me.columnOrderTotalItemOrdered.FormatInfo = Nothing
        Me.columnOrderTotalItemOrdered.HeaderText = "Item Ord"
        Me.columnOrderTotalItemOrdered.MappingName = "OrderTotalItemOrdered"
        Me.columnOrderTotalItemOrdered.ReadOnly = True
        Me.columnOrderTotalItemOrdered.Width = 64
        '
        'columnOrderTotalItemPicked
        '
        Me.columnOrderTotalItemPicked.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrderTotalItemPicked.Format = "F0"
        Me.columnOrderTotalItemPicked.FormatInfo = Nothing
        Me.columnOrderTotalItemPicked.HeaderText = "Item Pick"
        Me.columnOrderTotalItemPicked.MappingName = "OrderTotalItemPicked"
        Me.columnOrderTotalItemPicked.ReadOnly = True
        Me.columnOrderTotalItemPicked.Width = 64
        '
        'columnOrdersOrderPackaged
        '
        Me.columnOrdersOrderPackaged.FalseValue = False
        Me.columnOrdersOrderPackaged.HeaderText = "Pack"
        Me.columnOrdersOrderPackaged.MappingName = "OrderPackaged"
        Me.columnOrdersOrderPackaged.NullValue = resources.GetObject("columnOrdersOrderPackaged.NullValue")
        Me.columnOrdersOrderPackaged.ReadOnly = True
        Me.columnOrdersOrderPackaged.TrueValue = True
        Me.columnOrdersOrderPackaged.Width = 48
        '
        'columnOrdersOrderHalfPackaged
        '
        Me.columnOrdersOrderHalfPackaged.FalseValue = False
        Me.columnOrdersOrderHalfPackaged.HeaderText = "H.Pack"
        Me.columnOrdersOrderHalfPackaged.MappingName = "OrderHalfPackaged"
        Me.columnOrdersOrderHalfPackaged.NullValue = resources.GetObject("columnOrdersOrderHalfPackaged.NullValue")
        Me.columnOrdersOrderHalfPackaged.ReadOnly = True
        Me.columnOrdersOrderHalfPackaged.TrueValue = True
        Me.columnOrdersOrderHalfPackaged.Width = 48
        '
        'columnOrdersOrderReady
        '
        Me.columnOrdersOrderReady.FalseValue = False
        Me.columnOrdersOrderReady.HeaderText = "Ready"
        Me.columnOrdersOrderReady.MappingName = "OrderReady"
        Me.columnOrdersOrderReady.NullValue = resources.GetObject("columnOrdersOrderReady.NullValue")
        Me.columnOrdersOrderReady.ReadOnly = True
        Me.columnOrdersOrderReady.TrueValue = True
        Me.columnOrdersOrderReady.Width = 48
        '
        'columnOrdersOrderInactive
        '
        Me.columnOrdersOrderInactive.FalseValue = False
        Me.columnOrdersOrderInactive.HeaderText = "Inactive"
        Me.columnOrdersOrderInactive.MappingName = "OrderInactive"
        Me.columnOrdersOrderInactive.NullValue = resources.GetObject("columnOrdersOrderInactive.NullValue")
        Me.columnOrdersOrderInactive.ReadOnly = True
        Me.columnOrdersOrderInactive.TrueValue = True
        Me.columnOrdersOrderInactive.Width = 48
        '
        'columnOrdersOrderExported
        '
        Me.columnOrdersOrderExported.FalseValue = False
        Me.columnOrdersOrderExported.HeaderText = "Exported"
        Me.columnOrdersOrderExported.MappingName = "OrderExported"
        Me.columnOrdersOrderExported.NullValue = resources.GetObject("columnOrdersOrderExported.NullValue")
        Me.columnOrdersOrderExported.ReadOnly = True
        Me.columnOrdersOrderExported.TrueValue = True
        Me.columnOrdersOrderExported.Width = 48
        '
        'columnOrdersOrderPrinted
        '
        Me.columnOrdersOrderPrinted.FalseValue = False
        Me.columnOrdersOrderPrinted.HeaderText = "Printed"
        Me.columnOrdersOrderPrinted.MappingName = "OrderPrinted"
        Me.columnOrdersOrderPrinted.NullValue = Nothing
        Me.columnOrdersOrderPrinted.ReadOnly = True
        Me.columnOrdersOrderPrinted.TrueValue = True
        Me.columnOrdersOrderPrinted.Width = 52
        '
        'columnOrderDiscount
        '
        Me.columnOrderDiscount.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrderDiscount.Format = "F2"
        Me.columnOrderDiscount.FormatInfo = Nothing
        Me.columnOrderDiscount.HeaderText = "Discount"
        Me.columnOrderDiscount.MappingName = "OrderDiscount"
        Me.columnOrderDiscount.ReadOnly = True
        Me.columnOrderDiscount.Width = 60
        '
        'OrderViewUserDataGrid
        '
        Me.Controls.Add(Me.OrderViewDataGrid1)
        Me.Name = "OrderViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.OrderViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
