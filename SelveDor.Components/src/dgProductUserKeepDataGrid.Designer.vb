Option Explicit On 
Option Strict On

Partial Class dgProductUserKeepDataGrid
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
    Private components As System.ComponentModel.IContainer

    Private ProductDataGrid1 As SelveDor.Components.ProductDataGrid
    Private styleProduct As System.Windows.Forms.DataGridTableStyle
    Private columnProductProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductEANBarcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPackagingID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnProductProductPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl1 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl2 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl3 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl4 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl5 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl6 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl7 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl8 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl9 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl10 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl11 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl12 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl13 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl14 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl15 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl16 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl17 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl18 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl19 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductPriceLvl20 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductWeightBased As System.Windows.Forms.DataGridBoolColumn

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.ProductDataGrid1 = New SelveDor.Components.ProductDataGrid
        CType(Me.ProductDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleProduct = New System.Windows.Forms.DataGridTableStyle
        Me.columnProductProductID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductProductTypeID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductProductPackagingID = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductProductInactive = New System.Windows.Forms.DataGridBoolColumn
        Me.columnProductProductPrice = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl9 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl10 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl11 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl12 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl13 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl14 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl15 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl16 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl17 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl18 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl19 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductPriceLvl20 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.columnProductProductWeightBased = New System.Windows.Forms.DataGridBoolColumn
        Me.SuspendLayout()
        '
        'columnProductProductID
        '
        Me.columnProductProductID.HeaderText = ""
        Me.columnProductProductID.MappingName = "ProductID"
        Me.columnProductProductID.ReadOnly = False
        Me.columnProductProductID.Width = 0
        Me.columnProductProductID.Alignment = HorizontalAlignment.Right
        '
        'columnProductProductPLUCode
        '
        Me.columnProductProductPLUCode.HeaderText = "PLU Code"
        Me.columnProductProductPLUCode.MappingName = "ProductPLUCode"
        Me.columnProductProductPLUCode.ReadOnly = False
        Me.columnProductProductPLUCode.Width = 65
        Me.columnProductProductPLUCode.Alignment = HorizontalAlignment.Right
        '
        'columnProductProductEANBarcode
        '
        Me.columnProductProductEANBarcode.HeaderText = "EAN Barcode"
        Me.columnProductProductEANBarcode.MappingName = "ProductEANBarcode"
        Me.columnProductProductEANBarcode.ReadOnly = False
        Me.columnProductProductEANBarcode.Width = 90
        Me.columnProductProductEANBarcode.Alignment = HorizontalAlignment.Right
        '
        'columnProductProductTypeID
        '
        Me.columnProductProductTypeID.HeaderText = ""
        Me.columnProductProductTypeID.MappingName = "ProductTypeID"
        Me.columnProductProductTypeID.ReadOnly = False
        Me.columnProductProductTypeID.Width = 0
        Me.columnProductProductTypeID.Alignment = HorizontalAlignment.Right
        '
        'columnProductProductDescription
        '
        Me.columnProductProductDescription.HeaderText = "Description"
        Me.columnProductProductDescription.MappingName = "ProductDescription"
        Me.columnProductProductDescription.ReadOnly = False
        Me.columnProductProductDescription.Width = 150
        Me.columnProductProductDescription.Format = " "
        Me.columnProductProductDescription.FormatInfo = Nothing
        '
        'columnProductProductPackagingID
        '
        Me.columnProductProductPackagingID.HeaderText = ""
        Me.columnProductProductPackagingID.MappingName = "ProductPackagingID"
        Me.columnProductProductPackagingID.ReadOnly = False
        Me.columnProductProductPackagingID.Width = 0
        Me.columnProductProductPackagingID.Alignment = HorizontalAlignment.Right
        '
        'columnProductProductInactive
        '
        Me.columnProductProductInactive.HeaderText = ""
        Me.columnProductProductInactive.MappingName = "ProductInactive"
        Me.columnProductProductInactive.ReadOnly = False
        Me.columnProductProductInactive.Width = 0
        Me.columnProductProductInactive.FalseValue = False
        Me.columnProductProductInactive.TrueValue = True
        '
        'columnProductProductPrice
        '
        Me.columnProductProductPrice.HeaderText = "Base Price"
        Me.columnProductProductPrice.MappingName = "ProductPrice"
        Me.columnProductProductPrice.ReadOnly = False
        Me.columnProductProductPrice.Width = 75
        Me.columnProductProductPrice.Alignment = HorizontalAlignment.Right
        Me.columnProductProductPrice.Format = "C"
        '
        'columnProductPriceLvl1
        '
        Me.columnProductPriceLvl1.HeaderText = "Price Lvl1"
        Me.columnProductPriceLvl1.MappingName = "PriceLvl1"
        Me.columnProductPriceLvl1.ReadOnly = False
        Me.columnProductPriceLvl1.Width = 75
        Me.columnProductPriceLvl1.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl1.Format = "C"
        '
        'columnProductPriceLvl2
        '
        Me.columnProductPriceLvl2.HeaderText = "Price Lvl2"
        Me.columnProductPriceLvl2.MappingName = "PriceLvl2"
        Me.columnProductPriceLvl2.ReadOnly = False
        Me.columnProductPriceLvl2.Width = 75
        Me.columnProductPriceLvl2.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl2.Format = "C"
        '
        'columnProductPriceLvl3
        '
        Me.columnProductPriceLvl3.HeaderText = "Price Lvl3"
        Me.columnProductPriceLvl3.MappingName = "PriceLvl3"
        Me.columnProductPriceLvl3.ReadOnly = False
        Me.columnProductPriceLvl3.Width = 75
        Me.columnProductPriceLvl3.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl3.Format = "C"
        '
        'columnProductPriceLvl4
        '
        Me.columnProductPriceLvl4.HeaderText = "Price Lvl4"
        Me.columnProductPriceLvl4.MappingName = "PriceLvl4"
        Me.columnProductPriceLvl4.ReadOnly = False
        Me.columnProductPriceLvl4.Width = 75
        Me.columnProductPriceLvl4.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl4.Format = "C"
        '
        'columnProductPriceLvl5
        '
        Me.columnProductPriceLvl5.HeaderText = "Price Lvl5"
        Me.columnProductPriceLvl5.MappingName = "PriceLvl5"
        Me.columnProductPriceLvl5.ReadOnly = False
        Me.columnProductPriceLvl5.Width = 75
        Me.columnProductPriceLvl5.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl5.Format = "C"
        '
        'columnProductPriceLvl6
        '
        Me.columnProductPriceLvl6.HeaderText = "Price Lvl6"
        Me.columnProductPriceLvl6.MappingName = "PriceLvl6"
        Me.columnProductPriceLvl6.ReadOnly = False
        Me.columnProductPriceLvl6.Width = 75
        Me.columnProductPriceLvl6.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl6.Format = "C"
        '
        'columnProductPriceLvl7
        '
        Me.columnProductPriceLvl7.HeaderText = "Price Lvl7"
        Me.columnProductPriceLvl7.MappingName = "PriceLvl7"
        Me.columnProductPriceLvl7.ReadOnly = False
        Me.columnProductPriceLvl7.Width = 75
        Me.columnProductPriceLvl7.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl7.Format = "C"
        '
        'columnProductPriceLvl8
        '
        Me.columnProductPriceLvl8.HeaderText = "Price Lvl8"
        Me.columnProductPriceLvl8.MappingName = "PriceLvl8"
        Me.columnProductPriceLvl8.ReadOnly = False
        Me.columnProductPriceLvl8.Width = 75
        Me.columnProductPriceLvl8.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl8.Format = "C"
        '
        'columnProductPriceLvl9
        '
        Me.columnProductPriceLvl9.HeaderText = "Price Lvl9"
        Me.columnProductPriceLvl9.MappingName = "PriceLvl9"
        Me.columnProductPriceLvl9.ReadOnly = False
        Me.columnProductPriceLvl9.Width = 75
        Me.columnProductPriceLvl9.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl9.Format = "C"
        '
        'columnProductPriceLvl10
        '
        Me.columnProductPriceLvl10.HeaderText = "Price Lvl10"
        Me.columnProductPriceLvl10.MappingName = "PriceLvl10"
        Me.columnProductPriceLvl10.ReadOnly = False
        Me.columnProductPriceLvl10.Width = 75
        Me.columnProductPriceLvl10.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl10.Format = "C"
        '
        'columnProductPriceLvl11
        '
        Me.columnProductPriceLvl11.HeaderText = "Price Lvl11"
        Me.columnProductPriceLvl11.MappingName = "PriceLvl11"
        Me.columnProductPriceLvl11.ReadOnly = False
        Me.columnProductPriceLvl11.Width = 75
        Me.columnProductPriceLvl11.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl11.Format = "C"
        '
        'columnProductPriceLvl12
        '
        Me.columnProductPriceLvl12.HeaderText = "Price Lvl12"
        Me.columnProductPriceLvl12.MappingName = "PriceLvl12"
        Me.columnProductPriceLvl12.ReadOnly = False
        Me.columnProductPriceLvl12.Width = 75
        Me.columnProductPriceLvl12.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl12.Format = "C"
        '
        'columnProductPriceLvl13
        '
        Me.columnProductPriceLvl13.HeaderText = "Price Lvl13"
        Me.columnProductPriceLvl13.MappingName = "PriceLvl13"
        Me.columnProductPriceLvl13.ReadOnly = False
        Me.columnProductPriceLvl13.Width = 75
        Me.columnProductPriceLvl13.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl13.Format = "C"
        '
        'columnProductPriceLvl14
        '
        Me.columnProductPriceLvl14.HeaderText = "Price Lvl14"
        Me.columnProductPriceLvl14.MappingName = "PriceLvl14"
        Me.columnProductPriceLvl14.ReadOnly = False
        Me.columnProductPriceLvl14.Width = 75
        Me.columnProductPriceLvl14.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl14.Format = "C"
        '
        'columnProductPriceLvl15
        '
        Me.columnProductPriceLvl15.HeaderText = "Price Lvl15"
        Me.columnProductPriceLvl15.MappingName = "PriceLvl15"
        Me.columnProductPriceLvl15.ReadOnly = False
        Me.columnProductPriceLvl15.Width = 75
        Me.columnProductPriceLvl15.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl15.Format = "C"
        '
        'columnProductPriceLvl16
        '
        Me.columnProductPriceLvl16.HeaderText = "Price Lvl16"
        Me.columnProductPriceLvl16.MappingName = "PriceLvl16"
        Me.columnProductPriceLvl16.ReadOnly = False
        Me.columnProductPriceLvl16.Width = 75
        Me.columnProductPriceLvl16.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl16.Format = "C"
        '
        'columnProductPriceLvl17
        '
        Me.columnProductPriceLvl17.HeaderText = "Price Lvl17"
        Me.columnProductPriceLvl17.MappingName = "PriceLvl17"
        Me.columnProductPriceLvl17.ReadOnly = False
        Me.columnProductPriceLvl17.Width = 75
        Me.columnProductPriceLvl17.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl17.Format = "C"
        '
        'columnProductPriceLvl18
        '
        Me.columnProductPriceLvl18.HeaderText = "Price Lvl18"
        Me.columnProductPriceLvl18.MappingName = "PriceLvl18"
        Me.columnProductPriceLvl18.ReadOnly = False
        Me.columnProductPriceLvl18.Width = 75
        Me.columnProductPriceLvl18.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl18.Format = "C"
        '
        'columnProductPriceLvl19
        '
        Me.columnProductPriceLvl19.HeaderText = "Price Lvl19"
        Me.columnProductPriceLvl19.MappingName = "PriceLvl19"
        Me.columnProductPriceLvl19.ReadOnly = False
        Me.columnProductPriceLvl19.Width = 75
        Me.columnProductPriceLvl19.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl19.Format = "C"
        '
        'columnProductPriceLvl20
        '
        Me.columnProductPriceLvl20.HeaderText = "Price Lvl20"
        Me.columnProductPriceLvl20.MappingName = "PriceLvl20"
        Me.columnProductPriceLvl20.ReadOnly = False
        Me.columnProductPriceLvl20.Width = 75
        Me.columnProductPriceLvl20.Alignment = HorizontalAlignment.Right
        Me.columnProductPriceLvl20.Format = "C"
        '
        'columnProductProductWeightBased
        '
        Me.columnProductProductWeightBased.HeaderText = "Wgt-Based"
        Me.columnProductProductWeightBased.MappingName = "ProductWeightBased"
        Me.columnProductProductWeightBased.ReadOnly = False
        Me.columnProductProductWeightBased.Width = 75
        Me.columnProductProductWeightBased.FalseValue = False
        Me.columnProductProductWeightBased.TrueValue = True
        '
        'styleProduct
        '
        Me.styleProduct.DataGrid = Me.ProductDataGrid1
        Me.styleProduct.MappingName = "Product"
        Me.styleProduct.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProduct.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProduct.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProduct.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleProduct.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleProduct.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleProduct.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProduct.LinkColor = System.Drawing.Color.Teal
        Me.styleProduct.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleProduct.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProduct.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductProductID, Me.columnProductProductPLUCode, Me.columnProductProductEANBarcode, Me.columnProductProductTypeID, Me.columnProductProductDescription, Me.columnProductProductPackagingID, Me.columnProductProductInactive, Me.columnProductProductPrice, Me.columnProductPriceLvl1, Me.columnProductPriceLvl2, Me.columnProductPriceLvl3, Me.columnProductPriceLvl4, Me.columnProductPriceLvl5, Me.columnProductPriceLvl6, Me.columnProductPriceLvl7, Me.columnProductPriceLvl8, Me.columnProductPriceLvl9, Me.columnProductPriceLvl10, Me.columnProductPriceLvl11, Me.columnProductPriceLvl12, Me.columnProductPriceLvl13, Me.columnProductPriceLvl14, Me.columnProductPriceLvl15, Me.columnProductPriceLvl16, Me.columnProductPriceLvl17, Me.columnProductPriceLvl18, Me.columnProductPriceLvl19, Me.columnProductPriceLvl20, Me.columnProductProductWeightBased})
        '
        'ProductDataGrid1
        '
        Me.ProductDataGrid1.Visible = True
        Me.ProductDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ProductDataGrid1.Name = "ProductDataGrid1"
        Me.ProductDataGrid1.Tag = "Product"
        Me.ProductDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.ProductDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.ProductDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProductDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ProductDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProductDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ProductDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductDataGrid1.CreateTableStyles = False
        Me.ProductDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductDataGrid1.FillAtStartup = False
        Me.ProductDataGrid1.FlatMode = True
        Me.ProductDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ProductDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.ProductDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.ProductDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProductDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.ProductDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.ProductDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.ProductDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProduct})
        '
        'dgProductUserKeepDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ProductDataGrid1})
        Me.Name = "dgProductUserKeepDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, AddressOf Me.dgProductUserKeepDataGrid_Load
        CType(Me.ProductDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
