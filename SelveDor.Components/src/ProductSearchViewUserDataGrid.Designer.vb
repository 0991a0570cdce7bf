Partial Class ProductSearchViewUserDataGrid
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

    Private ProductSearchViewDataGrid1 As SelveDor.Components.ProductSearchViewDataGrid
    Private styleProduct As System.Windows.Forms.DataGridTableStyle
    Private columnProductProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductEANBarcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductAccountingCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPackaging As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnProductProductPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductWeightBased As System.Windows.Forms.DataGridBoolColumn

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductSearchViewUserDataGrid))
        Me.ProductSearchViewDataGrid1 = New SelveDor.Components.ProductSearchViewDataGrid()
        Me.styleProduct = New System.Windows.Forms.DataGridTableStyle()
        Me.columnProductProductID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductAccountingCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPackaging = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductInactive = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnProductProductPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductWeightBased = New System.Windows.Forms.DataGridBoolColumn()
        CType(Me.ProductSearchViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProductSearchViewDataGrid1
        '
        Me.ProductSearchViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.ProductSearchViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProductSearchViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ProductSearchViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProductSearchViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ProductSearchViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductSearchViewDataGrid1.CreateTableStyles = False
        Me.ProductSearchViewDataGrid1.DataMember = ""
        Me.ProductSearchViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductSearchViewDataGrid1.FillAtStartup = False
        Me.ProductSearchViewDataGrid1.FlatMode = True
        Me.ProductSearchViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ProductSearchViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductSearchViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.ProductSearchViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.ProductSearchViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProductSearchViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductSearchViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.ProductSearchViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ProductSearchViewDataGrid1.Name = "ProductSearchViewDataGrid1"
        Me.ProductSearchViewDataGrid1.ParameterlngProductEANBarcode = CType(0, Long)
        Me.ProductSearchViewDataGrid1.ParameterstrProductAccountingCode = ""
        Me.ProductSearchViewDataGrid1.ParameterstrProductPLUCode = ""
        Me.ProductSearchViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.ProductSearchViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductSearchViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.ProductSearchViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductSearchViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.ProductSearchViewDataGrid1.TabIndex = 0
        Me.ProductSearchViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProduct})
        Me.ProductSearchViewDataGrid1.Tag = "Product"
        '
        'styleProduct
        '
        Me.styleProduct.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProduct.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProduct.DataGrid = Me.ProductSearchViewDataGrid1
        Me.styleProduct.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProduct.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductProductID, Me.columnProductProductPLUCode, Me.columnProductProductEANBarcode, Me.columnProductProductAccountingCode, Me.columnProductProductDescription, Me.columnProductProductType, Me.columnProductProductPackaging, Me.columnProductProductPrice, Me.columnProductProductWeightBased, Me.columnProductProductInactive})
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
        Me.columnProductProductID.Width = 64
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
        Me.columnProductProductAccountingCode.Width = 120
        '
        'columnProductProductType
        '
        Me.columnProductProductType.Format = ""
        Me.columnProductProductType.FormatInfo = Nothing
        Me.columnProductProductType.HeaderText = "Product Type"
        Me.columnProductProductType.MappingName = "ProductType"
        Me.columnProductProductType.ReadOnly = True
        Me.columnProductProductType.Width = 80
        '
        'columnProductProductDescription
        '
        Me.columnProductProductDescription.Format = ""
        Me.columnProductProductDescription.FormatInfo = Nothing
        Me.columnProductProductDescription.HeaderText = "Product Description"
        Me.columnProductProductDescription.MappingName = "ProductDescription"
        Me.columnProductProductDescription.ReadOnly = True
        Me.columnProductProductDescription.Width = 250
        '
        'columnProductProductPackaging
        '
        Me.columnProductProductPackaging.Format = ""
        Me.columnProductProductPackaging.FormatInfo = Nothing
        Me.columnProductProductPackaging.HeaderText = "Package"
        Me.columnProductProductPackaging.MappingName = "ProductPackaging"
        Me.columnProductProductPackaging.ReadOnly = True
        Me.columnProductProductPackaging.Width = 80
        '
        'columnProductProductInactive
        '
        Me.columnProductProductInactive.FalseValue = False
        Me.columnProductProductInactive.HeaderText = "Inactive"
        Me.columnProductProductInactive.MappingName = "ProductInactive"
        Me.columnProductProductInactive.NullValue = resources.GetObject("columnProductProductInactive.NullValue")
        Me.columnProductProductInactive.ReadOnly = True
        Me.columnProductProductInactive.TrueValue = True
        Me.columnProductProductInactive.Width = 64
        '
        'columnProductProductPrice
        '
        Me.columnProductProductPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductProductPrice.Format = "F2"
        Me.columnProductProductPrice.FormatInfo = Nothing
        Me.columnProductProductPrice.HeaderText = "Price"
        Me.columnProductProductPrice.MappingName = "ProductPrice"
        Me.columnProductProductPrice.ReadOnly = True
        Me.columnProductProductPrice.Width = 80
        '
        'columnProductProductWeightBased
        '
        Me.columnProductProductWeightBased.FalseValue = False
        Me.columnProductProductWeightBased.HeaderText = "WB"
        Me.columnProductProductWeightBased.MappingName = "ProductWeightBased"
        Me.columnProductProductWeightBased.NullValue = resources.GetObject("columnProductProductWeightBased.NullValue")
        Me.columnProductProductWeightBased.ReadOnly = True
        Me.columnProductProductWeightBased.TrueValue = True
        Me.columnProductProductWeightBased.Width = 48
        '
        'ProductSearchViewUserDataGrid
        '
        Me.Controls.Add(Me.ProductSearchViewDataGrid1)
        Me.Name = "ProductSearchViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.ProductSearchViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
