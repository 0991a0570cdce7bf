Partial Class DailyCallsOrderDetailsViewUserDataGrid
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
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private DailyCallsOrderDetailsViewDataGrid1 As DailyCallsOrderDetailsViewDataGrid
    Private styleOrdersDetails As System.Windows.Forms.DataGridTableStyle
    Private columnOrdersDetailsOrderID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductEANBarcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsCyhperType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsProductPackaging As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderItemType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsItemUnitPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsItemQuantity As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsItemTotalPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnOrdersDetailsOrderItemWeight As System.Windows.Forms.DataGridTextBoxColumn

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.DailyCallsOrderDetailsViewDataGrid1 = New SelveDor.Components.DailyCallsOrderDetailsViewDataGrid()
        CType(Me.DailyCallsOrderDetailsViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleOrdersDetails = New System.Windows.Forms.DataGridTableStyle()
        Me.columnOrdersDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsProductID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsProductDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsCyhperType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsProductType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsProductPackaging = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsOrderItemType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsItemUnitPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsItemQuantity = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsItemTotalPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnOrdersDetailsOrderItemWeight = New System.Windows.Forms.DataGridTextBoxColumn()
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
        'columnOrdersDetailsProductEANBarcode
        '
        Me.columnOrdersDetailsProductEANBarcode.HeaderText = "Product EAN Barcode"
        Me.columnOrdersDetailsProductEANBarcode.MappingName = "ProductEANBarcode"
        Me.columnOrdersDetailsProductEANBarcode.ReadOnly = True
        Me.columnOrdersDetailsProductEANBarcode.Width = 152
        Me.columnOrdersDetailsProductEANBarcode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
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
        'columnOrdersDetailsCyhperType
        '
        Me.columnOrdersDetailsCyhperType.HeaderText = "Cyhper Type"
        Me.columnOrdersDetailsCyhperType.MappingName = "CyhperType"
        Me.columnOrdersDetailsCyhperType.ReadOnly = True
        Me.columnOrdersDetailsCyhperType.Width = 160
        Me.columnOrdersDetailsCyhperType.Format = " "
        Me.columnOrdersDetailsCyhperType.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductType
        '
        Me.columnOrdersDetailsProductType.HeaderText = "Product Type"
        Me.columnOrdersDetailsProductType.MappingName = "ProductType"
        Me.columnOrdersDetailsProductType.ReadOnly = True
        Me.columnOrdersDetailsProductType.Width = 400
        Me.columnOrdersDetailsProductType.Format = " "
        Me.columnOrdersDetailsProductType.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductPackaging
        '
        Me.columnOrdersDetailsProductPackaging.HeaderText = "Product Packaging"
        Me.columnOrdersDetailsProductPackaging.MappingName = "ProductPackaging"
        Me.columnOrdersDetailsProductPackaging.ReadOnly = True
        Me.columnOrdersDetailsProductPackaging.Width = 400
        Me.columnOrdersDetailsProductPackaging.Format = " "
        Me.columnOrdersDetailsProductPackaging.FormatInfo = Nothing
        '
        'columnOrdersDetailsOrderItemType
        '
        Me.columnOrdersDetailsOrderItemType.HeaderText = "Order Item Type"
        Me.columnOrdersDetailsOrderItemType.MappingName = "OrderItemType"
        Me.columnOrdersDetailsOrderItemType.ReadOnly = True
        Me.columnOrdersDetailsOrderItemType.Width = 400
        Me.columnOrdersDetailsOrderItemType.Format = " "
        Me.columnOrdersDetailsOrderItemType.FormatInfo = Nothing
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
        'columnOrdersDetailsItemTotalPrice
        '
        Me.columnOrdersDetailsItemTotalPrice.HeaderText = "Item Total Price"
        Me.columnOrdersDetailsItemTotalPrice.MappingName = "ItemTotalPrice"
        Me.columnOrdersDetailsItemTotalPrice.ReadOnly = True
        Me.columnOrdersDetailsItemTotalPrice.Width = 128
        Me.columnOrdersDetailsItemTotalPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemTotalPrice.Format = "F2"
        '
        'columnOrdersDetailsOrderItemWeight
        '
        Me.columnOrdersDetailsOrderItemWeight.HeaderText = "Order Item Weight"
        Me.columnOrdersDetailsOrderItemWeight.MappingName = "OrderItemWeight"
        Me.columnOrdersDetailsOrderItemWeight.ReadOnly = True
        Me.columnOrdersDetailsOrderItemWeight.Width = 136
        Me.columnOrdersDetailsOrderItemWeight.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsOrderItemWeight.Format = "F2"
        '
        'styleOrdersDetails
        '
        Me.styleOrdersDetails.DataGrid = Me.DailyCallsOrderDetailsViewDataGrid1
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
        Me.styleOrdersDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersDetailsOrderID, Me.columnOrdersDetailsProductID, Me.columnOrdersDetailsProductPLUCode, Me.columnOrdersDetailsProductEANBarcode, Me.columnOrdersDetailsProductDescription, Me.columnOrdersDetailsCyhperType, Me.columnOrdersDetailsProductType, Me.columnOrdersDetailsProductPackaging, Me.columnOrdersDetailsOrderItemType, Me.columnOrdersDetailsItemUnitPrice, Me.columnOrdersDetailsItemQuantity, Me.columnOrdersDetailsItemTotalPrice, Me.columnOrdersDetailsOrderItemWeight})
        '
        'DailyCallsOrderDetailsViewDataGrid1
        '
        Me.DailyCallsOrderDetailsViewDataGrid1.Visible = True
        Me.DailyCallsOrderDetailsViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.DailyCallsOrderDetailsViewDataGrid1.Name = "DailyCallsOrderDetailsViewDataGrid1"
        Me.DailyCallsOrderDetailsViewDataGrid1.Tag = "OrdersDetails"
        Me.DailyCallsOrderDetailsViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.DailyCallsOrderDetailsViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.DailyCallsOrderDetailsViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallsOrderDetailsViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallsOrderDetailsViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DailyCallsOrderDetailsViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.DailyCallsOrderDetailsViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallsOrderDetailsViewDataGrid1.CreateTableStyles = False
        Me.DailyCallsOrderDetailsViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DailyCallsOrderDetailsViewDataGrid1.FillAtStartup = False
        Me.DailyCallsOrderDetailsViewDataGrid1.FlatMode = True
        Me.DailyCallsOrderDetailsViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DailyCallsOrderDetailsViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallsOrderDetailsViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.DailyCallsOrderDetailsViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallsOrderDetailsViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DailyCallsOrderDetailsViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallsOrderDetailsViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.DailyCallsOrderDetailsViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.DailyCallsOrderDetailsViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.DailyCallsOrderDetailsViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.DailyCallsOrderDetailsViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.DailyCallsOrderDetailsViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleOrdersDetails})
        '
        'DailyCallsOrderDetailsViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DailyCallsOrderDetailsViewDataGrid1})
        Me.Name = "DailyCallsOrderDetailsViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Load, AddressOf Me.DailyCallsOrderDetailsViewUserDataGrid_Load
        CType(Me.DailyCallsOrderDetailsViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
