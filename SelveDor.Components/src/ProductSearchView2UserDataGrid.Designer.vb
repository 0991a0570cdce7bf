Partial Class ProductSearchView2UserDataGrid
	Inherits System.Windows.Forms.UserControl

	Private components As System.ComponentModel.IContainer = Nothing

	Private ProductSearchView2DataGrid1 As ProductSearchView2DataGrid
   Private styleProduct As System.Windows.Forms.DataGridTableStyle
   Private columnProductProductID As System.Windows.Forms.DataGridTextBoxColumn
   Private columnProductProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
   Private columnProductProductEANBarcode As System.Windows.Forms.DataGridTextBoxColumn
   Private columnProductProductAccountingCode As System.Windows.Forms.DataGridTextBoxColumn
   Private columnProductProductDescription As System.Windows.Forms.DataGridTextBoxColumn
   Private columnProductProductType As System.Windows.Forms.DataGridTextBoxColumn
   Private columnProductProductWeightBased As System.Windows.Forms.DataGridBoolColumn
   Private columnProductProductPrice As System.Windows.Forms.DataGridTextBoxColumn

Protected Overrides Sub Dispose(ByVal disposing As Boolean)
	If disposing Then
		If Not (components Is Nothing) Then
			components.Dispose()
		End If
	End If
	MyBase.Dispose(disposing)
End Sub

' NOTE: The following procedure is required by the Windows Form Designer
' It can be modified using the Windows Form Designer. 
' Do not modify it using the code editor.
Private Sub InitializeComponent()
	Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductSearchView2UserDataGrid))
   Me.ProductSearchView2DataGrid1 = New Components.ProductSearchView2DataGrid
   Me.styleProduct = New System.Windows.Forms.DataGridTableStyle
   Me.columnProductProductID = New System.Windows.Forms.DataGridTextBoxColumn
   Me.columnProductProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn
   Me.columnProductProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn
   Me.columnProductProductAccountingCode = New System.Windows.Forms.DataGridTextBoxColumn
   Me.columnProductProductDescription = New System.Windows.Forms.DataGridTextBoxColumn
   Me.columnProductProductType = New System.Windows.Forms.DataGridTextBoxColumn
   Me.columnProductProductWeightBased = New System.Windows.Forms.DataGridBoolColumn
   Me.columnProductProductPrice = New System.Windows.Forms.DataGridTextBoxColumn
   CType(Me.ProductSearchView2DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
   Me.SuspendLayout()
   '
   'ProductSearchView2DataGrid1
   '
   Me.ProductSearchView2DataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
   Me.ProductSearchView2DataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
   Me.ProductSearchView2DataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
   Me.ProductSearchView2DataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
   Me.ProductSearchView2DataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
   Me.ProductSearchView2DataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
   Me.ProductSearchView2DataGrid1.CreateTableStyles = False
   Me.ProductSearchView2DataGrid1.DataMember = ""
   Me.ProductSearchView2DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
   Me.ProductSearchView2DataGrid1.FillAtStartup = False
   Me.ProductSearchView2DataGrid1.FlatMode = True
   Me.ProductSearchView2DataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
   Me.ProductSearchView2DataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
   Me.ProductSearchView2DataGrid1.GridLineColor = System.Drawing.Color.DarkGray
   Me.ProductSearchView2DataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
   Me.ProductSearchView2DataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
   Me.ProductSearchView2DataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
   Me.ProductSearchView2DataGrid1.LinkColor = System.Drawing.Color.Teal
   Me.ProductSearchView2DataGrid1.Location = New System.Drawing.Point(0, 0)
   Me.ProductSearchView2DataGrid1.Name = "ProductSearchView2DataGrid1"
   Me.ProductSearchView2DataGrid1.ParameterblnInactive = False
   Me.ProductSearchView2DataGrid1.ParameterlngProductEANBarcode = CType(0, Long)
   Me.ProductSearchView2DataGrid1.ParameterstrProductAccountingCode = ""
   Me.ProductSearchView2DataGrid1.ParameterstrProductDescription = ""
   Me.ProductSearchView2DataGrid1.ParameterstrProductPLUCode = ""
   Me.ProductSearchView2DataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
   Me.ProductSearchView2DataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
   Me.ProductSearchView2DataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
   Me.ProductSearchView2DataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
   Me.ProductSearchView2DataGrid1.Size = New System.Drawing.Size(512, 324)
   Me.ProductSearchView2DataGrid1.TabIndex = 0
   Me.ProductSearchView2DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProduct})
   Me.ProductSearchView2DataGrid1.Tag = "Product"
   '
   'styleProduct
   '
   Me.styleProduct.AlternatingBackColor = System.Drawing.Color.Lavender
   Me.styleProduct.BackColor = System.Drawing.Color.WhiteSmoke
   Me.styleProduct.DataGrid = Me.ProductSearchView2DataGrid1
   Me.styleProduct.ForeColor = System.Drawing.Color.MidnightBlue
   Me.styleProduct.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductProductID, Me.columnProductProductPLUCode, Me.columnProductProductEANBarcode, Me.columnProductProductAccountingCode, Me.columnProductProductDescription, Me.columnProductProductType, Me.columnProductProductWeightBased, Me.columnProductProductPrice})
   Me.styleProduct.GridLineColor = System.Drawing.Color.DarkGray
   Me.styleProduct.HeaderBackColor = System.Drawing.Color.MidnightBlue
   Me.styleProduct.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
   Me.styleProduct.HeaderForeColor = System.Drawing.Color.WhiteSmoke
   Me.styleProduct.LinkColor = System.Drawing.Color.Teal
   Me.styleProduct.MappingName = "Product"
   Me.styleProduct.SelectionBackColor = System.Drawing.Color.CadetBlue
   Me.styleProduct.SelectionForeColor = System.Drawing.Color.WhiteSmoke
   '
   'columnProductProductID
   '
   Me.columnProductProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
   Me.columnProductProductID.Format = ""
   Me.columnProductProductID.FormatInfo = Nothing
   Me.columnProductProductID.HeaderText = "ID"
   Me.columnProductProductID.MappingName = "ProductID"
   Me.columnProductProductID.ReadOnly = True
   Me.columnProductProductID.Width = 48
   '
   'columnProductProductPLUCode
   '
   Me.columnProductProductPLUCode.Format = ""
   Me.columnProductProductPLUCode.FormatInfo = Nothing
   Me.columnProductProductPLUCode.HeaderText = "PLU Code"
   Me.columnProductProductPLUCode.MappingName = "ProductPLUCode"
   Me.columnProductProductPLUCode.ReadOnly = True
   Me.columnProductProductPLUCode.Width = 120
   '
   'columnProductProductEANBarcode
   '
   Me.columnProductProductEANBarcode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
   Me.columnProductProductEANBarcode.Format = ""
   Me.columnProductProductEANBarcode.FormatInfo = Nothing
   Me.columnProductProductEANBarcode.HeaderText = "EAN Code"
   Me.columnProductProductEANBarcode.MappingName = "ProductEANBarcode"
   Me.columnProductProductEANBarcode.ReadOnly = True
   Me.columnProductProductEANBarcode.Width = 120
   '
   'columnProductProductAccountingCode
   '
   Me.columnProductProductAccountingCode.Format = ""
   Me.columnProductProductAccountingCode.FormatInfo = Nothing
   Me.columnProductProductAccountingCode.HeaderText = "Acc. Code"
   Me.columnProductProductAccountingCode.MappingName = "ProductAccountingCode"
   Me.columnProductProductAccountingCode.ReadOnly = True
   '
   'columnProductProductDescription
   '
   Me.columnProductProductDescription.Format = ""
   Me.columnProductProductDescription.FormatInfo = Nothing
   Me.columnProductProductDescription.HeaderText = "Product Description"
   Me.columnProductProductDescription.MappingName = "ProductDescription"
   Me.columnProductProductDescription.ReadOnly = True
   Me.columnProductProductDescription.Width = 300
   '
   'columnProductProductType
   '
   Me.columnProductProductType.Format = ""
   Me.columnProductProductType.FormatInfo = Nothing
   Me.columnProductProductType.HeaderText = "Type"
   Me.columnProductProductType.MappingName = "ProductType"
   Me.columnProductProductType.ReadOnly = True
   Me.columnProductProductType.Width = 120
   '
   'columnProductProductWeightBased
   '
   Me.columnProductProductWeightBased.FalseValue = False
   Me.columnProductProductWeightBased.HeaderText = "WB"
   Me.columnProductProductWeightBased.MappingName = "ProductWeightBased"
   Me.columnProductProductWeightBased.NullValue = resources.GetObject("columnProductProductWeightBased.NullValue")
   Me.columnProductProductWeightBased.ReadOnly = True
   Me.columnProductProductWeightBased.TrueValue = True
   Me.columnProductProductWeightBased.Width = 52
   '
   'columnProductProductPrice
   '
   Me.columnProductProductPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
   Me.columnProductProductPrice.Format = "F2"
   Me.columnProductProductPrice.FormatInfo = Nothing
   Me.columnProductProductPrice.HeaderText = "Price"
   Me.columnProductProductPrice.MappingName = "ProductPrice"
   Me.columnProductProductPrice.ReadOnly = True
   Me.columnProductProductPrice.Width = 52
   '
   'ProductSearchView2UserDataGrid
   '
   Me.Controls.Add(Me.ProductSearchView2DataGrid1)
   Me.Name = "ProductSearchView2UserDataGrid"
   Me.Size = New System.Drawing.Size(512, 324)
   CType(Me.ProductSearchView2DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
   Me.ResumeLayout(False)

 End Sub

 End Class
