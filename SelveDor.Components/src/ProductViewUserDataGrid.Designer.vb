<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductViewUserDataGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductViewUserDataGrid))
        Me.ProductViewDataGrid1 = New SelveDor.Components.ProductViewDataGrid()
        Me.styleProduct = New System.Windows.Forms.DataGridTableStyle()
        Me.columnProductProductID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductAccountingCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductAreaDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductGroupDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductCyhperType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductWeightBased = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnProductProductInactive = New System.Windows.Forms.DataGridBoolColumn()
        CType(Me.ProductViewDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProductViewDataGrid1
        '
        Me.ProductViewDataGrid1.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.ProductViewDataGrid1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ProductViewDataGrid1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ProductViewDataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ProductViewDataGrid1.CaptionBackColor = System.Drawing.Color.LightSteelBlue
        Me.ProductViewDataGrid1.CaptionForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductViewDataGrid1.CreateTableStyles = False
        Me.ProductViewDataGrid1.DataMember = ""
        Me.ProductViewDataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductViewDataGrid1.FillAtStartup = False
        Me.ProductViewDataGrid1.FlatMode = True
        Me.ProductViewDataGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ProductViewDataGrid1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductViewDataGrid1.GridLineColor = System.Drawing.Color.DarkGray
        Me.ProductViewDataGrid1.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.ProductViewDataGrid1.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProductViewDataGrid1.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductViewDataGrid1.LinkColor = System.Drawing.Color.Teal
        Me.ProductViewDataGrid1.Location = New System.Drawing.Point(0, 0)
        Me.ProductViewDataGrid1.Name = "ProductViewDataGrid1"
        Me.ProductViewDataGrid1.ParameterblnInactive = False
        Me.ProductViewDataGrid1.ParameterintProductType = 0
        Me.ProductViewDataGrid1.ParameterlngProductEANBarcode = 0
        Me.ProductViewDataGrid1.ParameterstrProductAccountingCode = ""
        Me.ProductViewDataGrid1.ParameterstrProductDescription = ""
        Me.ProductViewDataGrid1.ParameterstrProductPLUCode = ""
        Me.ProductViewDataGrid1.ParentRowsBackColor = System.Drawing.Color.Gainsboro
        Me.ProductViewDataGrid1.ParentRowsForeColor = System.Drawing.Color.MidnightBlue
        Me.ProductViewDataGrid1.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.ProductViewDataGrid1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.ProductViewDataGrid1.Size = New System.Drawing.Size(512, 324)
        Me.ProductViewDataGrid1.TabIndex = 0
        Me.ProductViewDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProduct})
        Me.ProductViewDataGrid1.Tag = "Product"
        '
        'styleProduct
        '
        Me.styleProduct.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProduct.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProduct.DataGrid = Me.ProductViewDataGrid1
        Me.styleProduct.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProduct.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductProductID, Me.columnProductProductPLUCode, Me.columnProductProductEANBarcode, Me.columnProductProductAccountingCode, Me.columnProductProductDescription, Me.columnProductProductType, Me.columnProductProductAreaDescription, Me.columnProductProductGroupDescription, Me.columnProductCyhperType, Me.columnProductProductPrice, Me.columnProductProductWeightBased, Me.columnProductProductInactive})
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
        Me.columnProductProductPLUCode.Width = 128
        '
        'columnProductProductEANBarcode
        '
        Me.columnProductProductEANBarcode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductProductEANBarcode.Format = ""
        Me.columnProductProductEANBarcode.FormatInfo = Nothing
        Me.columnProductProductEANBarcode.HeaderText = "Barcode"
        Me.columnProductProductEANBarcode.MappingName = "ProductEANBarcode"
        Me.columnProductProductEANBarcode.ReadOnly = True
        Me.columnProductProductEANBarcode.Width = 120
        '
        'columnProductProductAccountingCode
        '
        Me.columnProductProductAccountingCode.Format = ""
        Me.columnProductProductAccountingCode.FormatInfo = Nothing
        Me.columnProductProductAccountingCode.HeaderText = "Accounting Code"
        Me.columnProductProductAccountingCode.MappingName = "ProductAccountingCode"
        Me.columnProductProductAccountingCode.ReadOnly = True
        Me.columnProductProductAccountingCode.Width = 120
        '
        'columnProductProductDescription
        '
        Me.columnProductProductDescription.Format = ""
        Me.columnProductProductDescription.FormatInfo = Nothing
        Me.columnProductProductDescription.HeaderText = "Description"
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
        '
        'columnProductProductAreaDescription
        '
        Me.columnProductProductAreaDescription.Format = ""
        Me.columnProductProductAreaDescription.FormatInfo = Nothing
        Me.columnProductProductAreaDescription.HeaderText = "Area"
        Me.columnProductProductAreaDescription.MappingName = "ProductAreaDescription"
        Me.columnProductProductAreaDescription.ReadOnly = True
        '
        'columnProductProductGroupDescription
        '
        Me.columnProductProductGroupDescription.Format = ""
        Me.columnProductProductGroupDescription.FormatInfo = Nothing
        Me.columnProductProductGroupDescription.HeaderText = "Group"
        Me.columnProductProductGroupDescription.MappingName = "ProductGroupDescription"
        Me.columnProductProductGroupDescription.ReadOnly = True
        '
        'columnProductCyhperType
        '
        Me.columnProductCyhperType.Format = ""
        Me.columnProductCyhperType.FormatInfo = Nothing
        Me.columnProductCyhperType.HeaderText = "Cyhper"
        Me.columnProductCyhperType.MappingName = "CyhperType"
        Me.columnProductCyhperType.ReadOnly = True
        Me.columnProductCyhperType.Width = 64
        '
        'columnProductProductPrice
        '
        Me.columnProductProductPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductProductPrice.Format = "F2"
        Me.columnProductProductPrice.FormatInfo = Nothing
        Me.columnProductProductPrice.HeaderText = "Price"
        Me.columnProductProductPrice.MappingName = "ProductPrice"
        Me.columnProductProductPrice.ReadOnly = True
        Me.columnProductProductPrice.Width = 64
        '
        'columnProductProductWeightBased
        '
        Me.columnProductProductWeightBased.FalseValue = False
        Me.columnProductProductWeightBased.HeaderText = "WB"
        Me.columnProductProductWeightBased.MappingName = "ProductWeightBased"
        Me.columnProductProductWeightBased.NullValue = resources.GetObject("columnProductProductWeightBased.NullValue")
        Me.columnProductProductWeightBased.ReadOnly = True
        Me.columnProductProductWeightBased.TrueValue = True
        Me.columnProductProductWeightBased.Width = 64
        '
        'columnProductProductInactive
        '
        Me.columnProductProductInactive.FalseValue = False
        Me.columnProductProductInactive.HeaderText = "Inactive"
        Me.columnProductProductInactive.MappingName = "ProductInactive"
        Me.columnProductProductInactive.NullValue = resources.GetObject("columnProductProductInactive.NullValue")
        Me.columnProductProductInactive.ReadOnly = True
        Me.columnProductProductInactive.TrueValue = True
        Me.columnProductProductInactive.Width = 72
        '
        'ProductViewUserDataGrid
        '
        Me.Controls.Add(Me.ProductViewDataGrid1)
        Me.Name = "ProductViewUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        CType(Me.ProductViewDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private ProductViewDataGrid1 As SelveDor.Components.ProductViewDataGrid
    Private styleProduct As System.Windows.Forms.DataGridTableStyle
    Private columnProductProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductEANBarcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductAccountingCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductAreaDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductGroupDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductCyhperType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductWeightBased As System.Windows.Forms.DataGridBoolColumn
    Private columnProductProductInactive As System.Windows.Forms.DataGridBoolColumn
End Class
