Partial Public Class dgDailyCallsOrderDetailsViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer = Nothing

    Private DailyCallsOrderDetailsViewDataGrid1 As SelveDor.Components.DailyCallsOrderDetailsViewDataGrid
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

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Private Sub InitializeComponent()
        Me.DailyCallsOrderDetailsViewDataGrid1 = New SelveDor.Components.DailyCallsOrderDetailsViewDataGrid

        CType(Me.DailyCallsOrderDetailsViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleOrdersDetails = New System.Windows.Forms.DataGridTableStyle
        Me.columnOrdersDetailsOrderID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnOrdersDetailsCyhperType = New System.Windows.Forms.DataGridTextBoxColumn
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
        'columnOrdersDetailsProductEANBarcode
        '
        Me.columnOrdersDetailsProductEANBarcode.HeaderText = ""
        Me.columnOrdersDetailsProductEANBarcode.MappingName = "ProductEANBarcode"
        Me.columnOrdersDetailsProductEANBarcode.ReadOnly = True
        Me.columnOrdersDetailsProductEANBarcode.Width = 0
        Me.columnOrdersDetailsProductEANBarcode.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        '
        'columnOrdersDetailsProductDescription
        '
        Me.columnOrdersDetailsProductDescription.HeaderText = "Description"
        Me.columnOrdersDetailsProductDescription.MappingName = "ProductDescription"
        Me.columnOrdersDetailsProductDescription.ReadOnly = True
        Me.columnOrdersDetailsProductDescription.Width = 200
        Me.columnOrdersDetailsProductDescription.Format = " "
        Me.columnOrdersDetailsProductDescription.FormatInfo = Nothing
        '
        'columnOrdersDetailsCyhperType
        '
        Me.columnOrdersDetailsCyhperType.HeaderText = "Cyhper"
        Me.columnOrdersDetailsCyhperType.MappingName = "CyhperType"
        Me.columnOrdersDetailsCyhperType.ReadOnly = True
        Me.columnOrdersDetailsCyhperType.Width = 80
        Me.columnOrdersDetailsCyhperType.Format = " "
        Me.columnOrdersDetailsCyhperType.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductType
        '
        Me.columnOrdersDetailsProductType.HeaderText = "Type"
        Me.columnOrdersDetailsProductType.MappingName = "ProductType"
        Me.columnOrdersDetailsProductType.ReadOnly = True
        Me.columnOrdersDetailsProductType.Width = 100
        Me.columnOrdersDetailsProductType.Format = " "
        Me.columnOrdersDetailsProductType.FormatInfo = Nothing
        '
        'columnOrdersDetailsProductPackaging
        '
        Me.columnOrdersDetailsProductPackaging.HeaderText = "Packaging"
        Me.columnOrdersDetailsProductPackaging.MappingName = "ProductPackaging"
        Me.columnOrdersDetailsProductPackaging.ReadOnly = True
        Me.columnOrdersDetailsProductPackaging.Width = 100
        Me.columnOrdersDetailsProductPackaging.Format = " "
        Me.columnOrdersDetailsProductPackaging.FormatInfo = Nothing
        '
        'columnOrdersDetailsOrderItemType
        '
        Me.columnOrdersDetailsOrderItemType.HeaderText = "Item Type"
        Me.columnOrdersDetailsOrderItemType.MappingName = "OrderItemType"
        Me.columnOrdersDetailsOrderItemType.ReadOnly = True
        Me.columnOrdersDetailsOrderItemType.Width = 85
        Me.columnOrdersDetailsOrderItemType.Format = " "
        Me.columnOrdersDetailsOrderItemType.FormatInfo = Nothing
        '
        'columnOrdersDetailsItemUnitPrice
        '
        Me.columnOrdersDetailsItemUnitPrice.HeaderText = "Unit Price"
        Me.columnOrdersDetailsItemUnitPrice.MappingName = "ItemUnitPrice"
        Me.columnOrdersDetailsItemUnitPrice.ReadOnly = True
        Me.columnOrdersDetailsItemUnitPrice.Width = 75
        Me.columnOrdersDetailsItemUnitPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemUnitPrice.Format = "C"
        '
        'columnOrdersDetailsItemQuantity
        '
        Me.columnOrdersDetailsItemQuantity.HeaderText = "Quantity"
        Me.columnOrdersDetailsItemQuantity.MappingName = "ItemQuantity"
        Me.columnOrdersDetailsItemQuantity.ReadOnly = True
        Me.columnOrdersDetailsItemQuantity.Width = 65
        Me.columnOrdersDetailsItemQuantity.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemQuantity.Format = "0.00"
        '
        'columnOrdersDetailsItemTotalPrice
        '
        Me.columnOrdersDetailsItemTotalPrice.HeaderText = "Total Price"
        Me.columnOrdersDetailsItemTotalPrice.MappingName = "ItemTotalPrice"
        Me.columnOrdersDetailsItemTotalPrice.ReadOnly = True
        Me.columnOrdersDetailsItemTotalPrice.Width = 80
        Me.columnOrdersDetailsItemTotalPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnOrdersDetailsItemTotalPrice.Format = "C"
        '
        'columnOrdersDetailsOrderItemWeight
        '
        Me.columnOrdersDetailsOrderItemWeight.HeaderText = "Item Weight"
        Me.columnOrdersDetailsOrderItemWeight.MappingName = "OrderItemWeight"
        Me.columnOrdersDetailsOrderItemWeight.ReadOnly = True
        Me.columnOrdersDetailsOrderItemWeight.Width = 80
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
        Me.styleOrdersDetails.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnOrdersDetailsOrderID, Me.columnOrdersDetailsProductID, Me.columnOrdersDetailsProductPLUCode, Me.columnOrdersDetailsProductEANBarcode, Me.columnOrdersDetailsProductDescription, Me.columnOrdersDetailsCyhperType, Me.columnOrdersDetailsProductType, Me.columnOrdersDetailsProductPackaging, Me.columnOrdersDetailsItemQuantity, Me.columnOrdersDetailsOrderItemType, Me.columnOrdersDetailsItemUnitPrice, Me.columnOrdersDetailsItemTotalPrice, Me.columnOrdersDetailsOrderItemWeight})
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
        'dgDailyCallsOrderDetailsViewUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.DailyCallsOrderDetailsViewDataGrid1})
        Me.Name = "dgDailyCallsOrderDetailsViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgDailyCallsOrderDetailsViewUserDataGrid_Load
        CType(Me.DailyCallsOrderDetailsViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
