Partial Public Class ProductCompanyTypeViewUserDataGrid
	Inherits System.Windows.Forms.UserControl

	Private components As System.ComponentModel.IContainer = Nothing

	Private ProductCompanyTypeViewDataGrid1 As ProductCompanyTypeViewDataGrid
	Private styleProduct As System.Windows.Forms.DataGridTableStyle
	Private columnProductProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductProductEANBarcode As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductProductDescription As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductCyhperType As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductCompanyTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductProductType As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductProductPackaging As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductProductPrice As System.Windows.Forms.DataGridTextBoxColumn
	Private columnProductProductWeightBased As System.Windows.Forms.DataGridBoolColumn
	Private columnProductProductInactive As System.Windows.Forms.DataGridBoolColumn

	'Releases all resources used.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Designer support
	Private Sub InitializeComponent()
		Me.ProductCompanyTypeViewDataGrid1 = New SelveDor.Components.ProductCompanyTypeViewDataGrid
		CType(Me.ProductCompanyTypeViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.styleProduct = New System.Windows.Forms.DataGridTableStyle
		Me.columnProductProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductCyhperType = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductCompanyTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductProductType = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductProductPackaging = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductProductPrice = New System.Windows.Forms.DataGridTextBoxColumn
		Me.columnProductProductWeightBased = New System.Windows.Forms.DataGridBoolColumn
		Me.columnProductProductInactive = New System.Windows.Forms.DataGridBoolColumn
		Me.SuspendLayout()
		'
		'columnProductProductPLUCode
		'
		Me.columnProductProductPLUCode.HeaderText = "Product PLU Code"
		Me.columnProductProductPLUCode.MappingName = "ProductPLUCode"
		Me.columnProductProductPLUCode.ReadOnly = True
		Me.columnProductProductPLUCode.Width = 128
		Me.columnProductProductPLUCode.Format = " "
		Me.columnProductProductPLUCode.FormatInfo = Nothing
		'
		'columnProductProductEANBarcode
		'
		Me.columnProductProductEANBarcode.HeaderText = "Product EAN Barcode"
		Me.columnProductProductEANBarcode.MappingName = "ProductEANBarcode"
		Me.columnProductProductEANBarcode.ReadOnly = True
		Me.columnProductProductEANBarcode.Width = 152
		Me.columnProductProductEANBarcode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		'
		'columnProductProductDescription
		'
		Me.columnProductProductDescription.HeaderText = "Product Description"
		Me.columnProductProductDescription.MappingName = "ProductDescription"
		Me.columnProductProductDescription.ReadOnly = True
		Me.columnProductProductDescription.Width = 600
		Me.columnProductProductDescription.Format = " "
		Me.columnProductProductDescription.FormatInfo = Nothing
		'
		'columnProductCyhperType
		'
		Me.columnProductCyhperType.HeaderText = "Cyhper Type"
		Me.columnProductCyhperType.MappingName = "CyhperType"
		Me.columnProductCyhperType.ReadOnly = True
		Me.columnProductCyhperType.Width = 160
		Me.columnProductCyhperType.Format = " "
		Me.columnProductCyhperType.FormatInfo = Nothing
		'
		'columnProductCompanyTypeDesc
		'
		Me.columnProductCompanyTypeDesc.HeaderText = "Company Type"
		Me.columnProductCompanyTypeDesc.MappingName = "CompanyTypeDesc"
		Me.columnProductCompanyTypeDesc.ReadOnly = True
		Me.columnProductCompanyTypeDesc.Width = 400
		Me.columnProductCompanyTypeDesc.Format = " "
		Me.columnProductCompanyTypeDesc.FormatInfo = Nothing
		'
		'columnProductProductType
		'
		Me.columnProductProductType.HeaderText = "Product Type"
		Me.columnProductProductType.MappingName = "ProductType"
		Me.columnProductProductType.ReadOnly = True
		Me.columnProductProductType.Width = 400
		Me.columnProductProductType.Format = " "
		Me.columnProductProductType.FormatInfo = Nothing
		'
		'columnProductProductPackaging
		'
		Me.columnProductProductPackaging.HeaderText = "Product Packaging"
		Me.columnProductProductPackaging.MappingName = "ProductPackaging"
		Me.columnProductProductPackaging.ReadOnly = True
		Me.columnProductProductPackaging.Width = 400
		Me.columnProductProductPackaging.Format = " "
		Me.columnProductProductPackaging.FormatInfo = Nothing
		'
		'columnProductProductPrice
		'
		Me.columnProductProductPrice.HeaderText = "Product Price"
		Me.columnProductProductPrice.MappingName = "ProductPrice"
		Me.columnProductProductPrice.ReadOnly = True
		Me.columnProductProductPrice.Width = 104
		Me.columnProductProductPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.columnProductProductPrice.Format = "F2"
		'
		'columnProductProductWeightBased
		'
		Me.columnProductProductWeightBased.HeaderText = "Product Weight Based"
		Me.columnProductProductWeightBased.MappingName = "ProductWeightBased"
		Me.columnProductProductWeightBased.ReadOnly = True
		Me.columnProductProductWeightBased.Width = 160
		Me.columnProductProductWeightBased.FalseValue = CType(False, Object)
		Me.columnProductProductWeightBased.TrueValue = CType(True, Object)
		'
		'columnProductProductInactive
		'
		Me.columnProductProductInactive.HeaderText = "Product Inactive"
		Me.columnProductProductInactive.MappingName = "ProductInactive"
		Me.columnProductProductInactive.ReadOnly = True
		Me.columnProductProductInactive.Width = 128
		Me.columnProductProductInactive.FalseValue = CType(False, Object)
		Me.columnProductProductInactive.TrueValue = CType(True, Object)
		'
		'styleProduct
		'
		Me.styleProduct.DataGrid = Me.ProductCompanyTypeViewDataGrid1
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
		Me.styleProduct.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductProductPLUCode, Me.columnProductProductEANBarcode, Me.columnProductProductDescription, Me.columnProductCyhperType, Me.columnProductCompanyTypeDesc, Me.columnProductProductType, Me.columnProductProductPackaging, Me.columnProductProductPrice, Me.columnProductProductWeightBased, Me.columnProductProductInactive})
		'
		'ProductCompanyTypeViewDataGrid1
		'
		Me.ProductCompanyTypeViewDataGrid1.Visible = True
		Me.ProductCompanyTypeViewDataGrid1.Location = New System.Drawing.Point(0, 0)
		Me.ProductCompanyTypeViewDataGrid1.Name = "ProductCompanyTypeViewDataGrid1"
		Me.ProductCompanyTypeViewDataGrid1.Tag = "Product"
		Me.ProductCompanyTypeViewDataGrid1.Size = New System.Drawing.Size(512, 324)
		Me.ProductCompanyTypeViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
		Me.ProductCompanyTypeViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ProductCompanyTypeViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
		Me.ProductCompanyTypeViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.ProductCompanyTypeViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
		Me.ProductCompanyTypeViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
		Me.ProductCompanyTypeViewDataGrid1.CreateTableStyles = False
		Me.ProductCompanyTypeViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ProductCompanyTypeViewDataGrid1.FillAtStartup = False
		Me.ProductCompanyTypeViewDataGrid1.FlatMode = True
		Me.ProductCompanyTypeViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.ProductCompanyTypeViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
		Me.ProductCompanyTypeViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
		Me.ProductCompanyTypeViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
		Me.ProductCompanyTypeViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
		Me.ProductCompanyTypeViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
		Me.ProductCompanyTypeViewDataGrid1.LinkColor = System.Drawing.Color.Teal
		Me.ProductCompanyTypeViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
		Me.ProductCompanyTypeViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
		Me.ProductCompanyTypeViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
		Me.ProductCompanyTypeViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
		Me.ProductCompanyTypeViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProduct})
		'
		'ProductCompanyTypeViewUserDataGrid
		'
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ProductCompanyTypeViewDataGrid1})
		Me.Name = "ProductCompanyTypeViewUserDataGrid"
		Me.Size = New System.Drawing.Size(512, 324)
		AddHandler Me.Load, AddressOf Me.ProductCompanyTypeViewUserDataGrid_Load
		CType(Me.ProductCompanyTypeViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
