Partial Class ProductUserDataGrid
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
    Private ProductDataGrid1 As ProductDataGrid


#Region "Component Designer generated code"
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor. 
    Private styleProduct As System.Windows.Forms.DataGridTableStyle
    Private columnProductProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPLUCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductEANBarcode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductAccountingCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductCustomerCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductCyhperType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductCompanyTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductCompanyTypeDesc As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductTypeID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductTypeOrder As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductType As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPackagingID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductPackaging As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductLocationID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductLocationDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductAreaID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductAreaDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductGroupID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductGroupDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductSpecieCode As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductSpecieDescription As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductInactive As System.Windows.Forms.DataGridBoolColumn
    Private columnProductProductTax As System.Windows.Forms.DataGridBoolColumn
    Private columnProductProductCost As System.Windows.Forms.DataGridTextBoxColumn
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
    Private columnProductProductWeight As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductOrderWarn As System.Windows.Forms.DataGridBoolColumn
    Private columnProductProductCustomText1 As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductProductCustomText2 As System.Windows.Forms.DataGridTextBoxColumn
    Private styleProductException As System.Windows.Forms.DataGridTableStyle
    Private columnProductExceptionProductID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionCompanyID As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionCompanyName As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionExceptionPrice As System.Windows.Forms.DataGridTextBoxColumn
    Private columnProductExceptionExceptionStartDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnProductExceptionExceptionEndDate As Deklarit.WinHelper.DataGridDateTimePickerColumn
    Private columnProductExceptionExceptionDateRequired As System.Windows.Forms.DataGridBoolColumn
    Private columnProductExceptionExceptionActive As System.Windows.Forms.DataGridBoolColumn
    Private Sub InitializeComponent()
        Me.ProductDataGrid1 = New ProductDataGrid()
        CType(Me.ProductDataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.styleProduct = New System.Windows.Forms.DataGridTableStyle()
        Me.columnProductProductID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPLUCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductEANBarcode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductAccountingCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductCustomerCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductCyhperType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductCompanyTypeID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductCompanyTypeDesc = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductTypeID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductTypeOrder = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductType = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPackagingID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPackaging = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductLocationID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductLocationDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductAreaID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductAreaDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductGroupID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductGroupDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductSpecieCode = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductSpecieDescription = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductInactive = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnProductProductTax = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnProductProductCost = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl3 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl4 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl5 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl6 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl7 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl8 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl9 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl10 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl11 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl12 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl13 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl14 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl15 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl16 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl17 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl18 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl19 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductPriceLvl20 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductWeightBased = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnProductProductWeight = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductOrderWarn = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnProductProductCustomText1 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductProductCustomText2 = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.styleProductException = New System.Windows.Forms.DataGridTableStyle()
        Me.columnProductExceptionProductID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductExceptionCompanyID = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductExceptionCompanyName = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductExceptionExceptionPrice = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.columnProductExceptionExceptionStartDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnProductExceptionExceptionEndDate = New Deklarit.WinHelper.DataGridDateTimePickerColumn()
        Me.columnProductExceptionExceptionDateRequired = New System.Windows.Forms.DataGridBoolColumn()
        Me.columnProductExceptionExceptionActive = New System.Windows.Forms.DataGridBoolColumn()
        Me.SuspendLayout()
        '
        'columnProductProductID
        '
        Me.columnProductProductID.HeaderText = "Product ID"
        Me.columnProductProductID.MappingName = "ProductID"
        Me.columnProductProductID.ReadOnly = False
        Me.columnProductProductID.Width = 80
        Me.columnProductProductID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductProductPLUCode
        '
        Me.columnProductProductPLUCode.HeaderText = "Product PLU Code"
        Me.columnProductProductPLUCode.MappingName = "ProductPLUCode"
        Me.columnProductProductPLUCode.ReadOnly = False
        Me.columnProductProductPLUCode.Width = 128
        Me.columnProductProductPLUCode.Format = " "
        Me.columnProductProductPLUCode.FormatInfo = Nothing
        '
        'columnProductProductEANBarcode
        '
        Me.columnProductProductEANBarcode.HeaderText = "Product EAN Barcode"
        Me.columnProductProductEANBarcode.MappingName = "ProductEANBarcode"
        Me.columnProductProductEANBarcode.ReadOnly = False
        Me.columnProductProductEANBarcode.Width = 152
        Me.columnProductProductEANBarcode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductProductAccountingCode
        '
        Me.columnProductProductAccountingCode.HeaderText = "Product Accounting Code"
        Me.columnProductProductAccountingCode.MappingName = "ProductAccountingCode"
        Me.columnProductProductAccountingCode.ReadOnly = False
        Me.columnProductProductAccountingCode.Width = 184
        Me.columnProductProductAccountingCode.Format = " "
        Me.columnProductProductAccountingCode.FormatInfo = Nothing
        '
        'columnProductProductCustomerCode
        '
        Me.columnProductProductCustomerCode.HeaderText = "Product Customer Code"
        Me.columnProductProductCustomerCode.MappingName = "ProductCustomerCode"
        Me.columnProductProductCustomerCode.ReadOnly = False
        Me.columnProductProductCustomerCode.Width = 168
        Me.columnProductProductCustomerCode.Format = " "
        Me.columnProductProductCustomerCode.FormatInfo = Nothing
        '
        'columnProductProductDescription
        '
        Me.columnProductProductDescription.HeaderText = "Product Description"
        Me.columnProductProductDescription.MappingName = "ProductDescription"
        Me.columnProductProductDescription.ReadOnly = False
        Me.columnProductProductDescription.Width = 600
        Me.columnProductProductDescription.Format = " "
        Me.columnProductProductDescription.FormatInfo = Nothing
        '
        'columnProductCyhperType
        '
        Me.columnProductCyhperType.HeaderText = "Cyhper Type"
        Me.columnProductCyhperType.MappingName = "CyhperType"
        Me.columnProductCyhperType.ReadOnly = False
        Me.columnProductCyhperType.Width = 160
        Me.columnProductCyhperType.Format = " "
        Me.columnProductCyhperType.FormatInfo = Nothing
        '
        'columnProductCompanyTypeID
        '
        Me.columnProductCompanyTypeID.HeaderText = "Company Type ID"
        Me.columnProductCompanyTypeID.MappingName = "CompanyTypeID"
        Me.columnProductCompanyTypeID.ReadOnly = False
        Me.columnProductCompanyTypeID.Width = 120
        Me.columnProductCompanyTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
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
        'columnProductProductTypeID
        '
        Me.columnProductProductTypeID.HeaderText = "Product Type ID"
        Me.columnProductProductTypeID.MappingName = "ProductTypeID"
        Me.columnProductProductTypeID.ReadOnly = False
        Me.columnProductProductTypeID.Width = 120
        Me.columnProductProductTypeID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductProductTypeOrder
        '
        Me.columnProductProductTypeOrder.HeaderText = "Product Type Order"
        Me.columnProductProductTypeOrder.MappingName = "ProductTypeOrder"
        Me.columnProductProductTypeOrder.ReadOnly = False
        Me.columnProductProductTypeOrder.Width = 400
        Me.columnProductProductTypeOrder.Format = " "
        Me.columnProductProductTypeOrder.FormatInfo = Nothing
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
        'columnProductProductPackagingID
        '
        Me.columnProductProductPackagingID.HeaderText = "Product Packaging ID"
        Me.columnProductProductPackagingID.MappingName = "ProductPackagingID"
        Me.columnProductProductPackagingID.ReadOnly = False
        Me.columnProductProductPackagingID.Width = 160
        Me.columnProductProductPackagingID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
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
        'columnProductProductLocationID
        '
        Me.columnProductProductLocationID.HeaderText = "Location ID"
        Me.columnProductProductLocationID.MappingName = "ProductLocationID"
        Me.columnProductProductLocationID.ReadOnly = False
        Me.columnProductProductLocationID.Width = 88
        Me.columnProductProductLocationID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductProductLocationDescription
        '
        Me.columnProductProductLocationDescription.HeaderText = "Location"
        Me.columnProductProductLocationDescription.MappingName = "ProductLocationDescription"
        Me.columnProductProductLocationDescription.ReadOnly = True
        Me.columnProductProductLocationDescription.Width = 600
        Me.columnProductProductLocationDescription.Format = " "
        Me.columnProductProductLocationDescription.FormatInfo = Nothing
        '
        'columnProductProductAreaID
        '
        Me.columnProductProductAreaID.HeaderText = "Product Area ID"
        Me.columnProductProductAreaID.MappingName = "ProductAreaID"
        Me.columnProductProductAreaID.ReadOnly = False
        Me.columnProductProductAreaID.Width = 120
        Me.columnProductProductAreaID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductProductAreaDescription
        '
        Me.columnProductProductAreaDescription.HeaderText = "Product Area Description"
        Me.columnProductProductAreaDescription.MappingName = "ProductAreaDescription"
        Me.columnProductProductAreaDescription.ReadOnly = True
        Me.columnProductProductAreaDescription.Width = 400
        Me.columnProductProductAreaDescription.Format = " "
        Me.columnProductProductAreaDescription.FormatInfo = Nothing
        '
        'columnProductProductGroupID
        '
        Me.columnProductProductGroupID.HeaderText = "Product Group ID"
        Me.columnProductProductGroupID.MappingName = "ProductGroupID"
        Me.columnProductProductGroupID.ReadOnly = False
        Me.columnProductProductGroupID.Width = 128
        Me.columnProductProductGroupID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductProductGroupDescription
        '
        Me.columnProductProductGroupDescription.HeaderText = "Product Group Description"
        Me.columnProductProductGroupDescription.MappingName = "ProductGroupDescription"
        Me.columnProductProductGroupDescription.ReadOnly = True
        Me.columnProductProductGroupDescription.Width = 600
        Me.columnProductProductGroupDescription.Format = " "
        Me.columnProductProductGroupDescription.FormatInfo = Nothing
        '
        'columnProductSpecieCode
        '
        Me.columnProductSpecieCode.HeaderText = "Specie Code"
        Me.columnProductSpecieCode.MappingName = "SpecieCode"
        Me.columnProductSpecieCode.ReadOnly = False
        Me.columnProductSpecieCode.Width = 88
        Me.columnProductSpecieCode.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductSpecieDescription
        '
        Me.columnProductSpecieDescription.HeaderText = "Specie Description"
        Me.columnProductSpecieDescription.MappingName = "SpecieDescription"
        Me.columnProductSpecieDescription.ReadOnly = True
        Me.columnProductSpecieDescription.Width = 400
        Me.columnProductSpecieDescription.Format = " "
        Me.columnProductSpecieDescription.FormatInfo = Nothing
        '
        'columnProductProductInactive
        '
        Me.columnProductProductInactive.HeaderText = "Product Inactive"
        Me.columnProductProductInactive.MappingName = "ProductInactive"
        Me.columnProductProductInactive.ReadOnly = False
        Me.columnProductProductInactive.Width = 128
        Me.columnProductProductInactive.FalseValue = False
        Me.columnProductProductInactive.TrueValue = True
        '
        'columnProductProductTax
        '
        Me.columnProductProductTax.HeaderText = "Product Tax"
        Me.columnProductProductTax.MappingName = "ProductTax"
        Me.columnProductProductTax.ReadOnly = False
        Me.columnProductProductTax.Width = 88
        Me.columnProductProductTax.FalseValue = False
        Me.columnProductProductTax.TrueValue = True
        '
        'columnProductProductCost
        '
        Me.columnProductProductCost.HeaderText = "Product Cost"
        Me.columnProductProductCost.MappingName = "ProductCost"
        Me.columnProductProductCost.ReadOnly = False
        Me.columnProductProductCost.Width = 96
        Me.columnProductProductCost.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductProductCost.Format = "F2"
        '
        'columnProductProductPrice
        '
        Me.columnProductProductPrice.HeaderText = "Product Price"
        Me.columnProductProductPrice.MappingName = "ProductPrice"
        Me.columnProductProductPrice.ReadOnly = False
        Me.columnProductProductPrice.Width = 104
        Me.columnProductProductPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductProductPrice.Format = "F2"
        '
        'columnProductPriceLvl1
        '
        Me.columnProductPriceLvl1.HeaderText = "Price Lvl1"
        Me.columnProductPriceLvl1.MappingName = "PriceLvl1"
        Me.columnProductPriceLvl1.ReadOnly = False
        Me.columnProductPriceLvl1.Width = 80
        Me.columnProductPriceLvl1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl1.Format = "F2"
        '
        'columnProductPriceLvl2
        '
        Me.columnProductPriceLvl2.HeaderText = "Price Lvl2"
        Me.columnProductPriceLvl2.MappingName = "PriceLvl2"
        Me.columnProductPriceLvl2.ReadOnly = False
        Me.columnProductPriceLvl2.Width = 80
        Me.columnProductPriceLvl2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl2.Format = "F2"
        '
        'columnProductPriceLvl3
        '
        Me.columnProductPriceLvl3.HeaderText = "Price Lvl3"
        Me.columnProductPriceLvl3.MappingName = "PriceLvl3"
        Me.columnProductPriceLvl3.ReadOnly = False
        Me.columnProductPriceLvl3.Width = 80
        Me.columnProductPriceLvl3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl3.Format = "F2"
        '
        'columnProductPriceLvl4
        '
        Me.columnProductPriceLvl4.HeaderText = "Price Lvl4"
        Me.columnProductPriceLvl4.MappingName = "PriceLvl4"
        Me.columnProductPriceLvl4.ReadOnly = False
        Me.columnProductPriceLvl4.Width = 80
        Me.columnProductPriceLvl4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl4.Format = "F2"
        '
        'columnProductPriceLvl5
        '
        Me.columnProductPriceLvl5.HeaderText = "Price Lvl5"
        Me.columnProductPriceLvl5.MappingName = "PriceLvl5"
        Me.columnProductPriceLvl5.ReadOnly = False
        Me.columnProductPriceLvl5.Width = 80
        Me.columnProductPriceLvl5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl5.Format = "F2"
        '
        'columnProductPriceLvl6
        '
        Me.columnProductPriceLvl6.HeaderText = "Price Lvl6"
        Me.columnProductPriceLvl6.MappingName = "PriceLvl6"
        Me.columnProductPriceLvl6.ReadOnly = False
        Me.columnProductPriceLvl6.Width = 80
        Me.columnProductPriceLvl6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl6.Format = "F2"
        '
        'columnProductPriceLvl7
        '
        Me.columnProductPriceLvl7.HeaderText = "Price Lvl7"
        Me.columnProductPriceLvl7.MappingName = "PriceLvl7"
        Me.columnProductPriceLvl7.ReadOnly = False
        Me.columnProductPriceLvl7.Width = 80
        Me.columnProductPriceLvl7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl7.Format = "F2"
        '
        'columnProductPriceLvl8
        '
        Me.columnProductPriceLvl8.HeaderText = "Price Lvl8"
        Me.columnProductPriceLvl8.MappingName = "PriceLvl8"
        Me.columnProductPriceLvl8.ReadOnly = False
        Me.columnProductPriceLvl8.Width = 80
        Me.columnProductPriceLvl8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl8.Format = "F2"
        '
        'columnProductPriceLvl9
        '
        Me.columnProductPriceLvl9.HeaderText = "Price Lvl9"
        Me.columnProductPriceLvl9.MappingName = "PriceLvl9"
        Me.columnProductPriceLvl9.ReadOnly = False
        Me.columnProductPriceLvl9.Width = 80
        Me.columnProductPriceLvl9.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl9.Format = "F2"
        '
        'columnProductPriceLvl10
        '
        Me.columnProductPriceLvl10.HeaderText = "Price Lvl10"
        Me.columnProductPriceLvl10.MappingName = "PriceLvl10"
        Me.columnProductPriceLvl10.ReadOnly = False
        Me.columnProductPriceLvl10.Width = 88
        Me.columnProductPriceLvl10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl10.Format = "F2"
        '
        'columnProductPriceLvl11
        '
        Me.columnProductPriceLvl11.HeaderText = "Price Lvl11"
        Me.columnProductPriceLvl11.MappingName = "PriceLvl11"
        Me.columnProductPriceLvl11.ReadOnly = False
        Me.columnProductPriceLvl11.Width = 88
        Me.columnProductPriceLvl11.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl11.Format = "F2"
        '
        'columnProductPriceLvl12
        '
        Me.columnProductPriceLvl12.HeaderText = "Price Lvl12"
        Me.columnProductPriceLvl12.MappingName = "PriceLvl12"
        Me.columnProductPriceLvl12.ReadOnly = False
        Me.columnProductPriceLvl12.Width = 88
        Me.columnProductPriceLvl12.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl12.Format = "F2"
        '
        'columnProductPriceLvl13
        '
        Me.columnProductPriceLvl13.HeaderText = "Price Lvl13"
        Me.columnProductPriceLvl13.MappingName = "PriceLvl13"
        Me.columnProductPriceLvl13.ReadOnly = False
        Me.columnProductPriceLvl13.Width = 88
        Me.columnProductPriceLvl13.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl13.Format = "F2"
        '
        'columnProductPriceLvl14
        '
        Me.columnProductPriceLvl14.HeaderText = "Price Lvl14"
        Me.columnProductPriceLvl14.MappingName = "PriceLvl14"
        Me.columnProductPriceLvl14.ReadOnly = False
        Me.columnProductPriceLvl14.Width = 88
        Me.columnProductPriceLvl14.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl14.Format = "F2"
        '
        'columnProductPriceLvl15
        '
        Me.columnProductPriceLvl15.HeaderText = "Price Lvl15"
        Me.columnProductPriceLvl15.MappingName = "PriceLvl15"
        Me.columnProductPriceLvl15.ReadOnly = False
        Me.columnProductPriceLvl15.Width = 88
        Me.columnProductPriceLvl15.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl15.Format = "F2"
        '
        'columnProductPriceLvl16
        '
        Me.columnProductPriceLvl16.HeaderText = "Price Lvl16"
        Me.columnProductPriceLvl16.MappingName = "PriceLvl16"
        Me.columnProductPriceLvl16.ReadOnly = False
        Me.columnProductPriceLvl16.Width = 88
        Me.columnProductPriceLvl16.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl16.Format = "F2"
        '
        'columnProductPriceLvl17
        '
        Me.columnProductPriceLvl17.HeaderText = "Price Lvl17"
        Me.columnProductPriceLvl17.MappingName = "PriceLvl17"
        Me.columnProductPriceLvl17.ReadOnly = False
        Me.columnProductPriceLvl17.Width = 88
        Me.columnProductPriceLvl17.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl17.Format = "F2"
        '
        'columnProductPriceLvl18
        '
        Me.columnProductPriceLvl18.HeaderText = "Price Lvl18"
        Me.columnProductPriceLvl18.MappingName = "PriceLvl18"
        Me.columnProductPriceLvl18.ReadOnly = False
        Me.columnProductPriceLvl18.Width = 88
        Me.columnProductPriceLvl18.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl18.Format = "F2"
        '
        'columnProductPriceLvl19
        '
        Me.columnProductPriceLvl19.HeaderText = "Price Lvl19"
        Me.columnProductPriceLvl19.MappingName = "PriceLvl19"
        Me.columnProductPriceLvl19.ReadOnly = False
        Me.columnProductPriceLvl19.Width = 88
        Me.columnProductPriceLvl19.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl19.Format = "F2"
        '
        'columnProductPriceLvl20
        '
        Me.columnProductPriceLvl20.HeaderText = "Price Lvl20"
        Me.columnProductPriceLvl20.MappingName = "PriceLvl20"
        Me.columnProductPriceLvl20.ReadOnly = False
        Me.columnProductPriceLvl20.Width = 88
        Me.columnProductPriceLvl20.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductPriceLvl20.Format = "F2"
        '
        'columnProductProductWeightBased
        '
        Me.columnProductProductWeightBased.HeaderText = "Product Weight Based"
        Me.columnProductProductWeightBased.MappingName = "ProductWeightBased"
        Me.columnProductProductWeightBased.ReadOnly = False
        Me.columnProductProductWeightBased.Width = 160
        Me.columnProductProductWeightBased.FalseValue = False
        Me.columnProductProductWeightBased.TrueValue = True
        '
        'columnProductProductWeight
        '
        Me.columnProductProductWeight.HeaderText = "Product Weight"
        Me.columnProductProductWeight.MappingName = "ProductWeight"
        Me.columnProductProductWeight.ReadOnly = False
        Me.columnProductProductWeight.Width = 112
        Me.columnProductProductWeight.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductProductWeight.Format = "F2"
        '
        'columnProductProductOrderWarn
        '
        Me.columnProductProductOrderWarn.HeaderText = "Product Order Warn"
        Me.columnProductProductOrderWarn.MappingName = "ProductOrderWarn"
        Me.columnProductProductOrderWarn.ReadOnly = False
        Me.columnProductProductOrderWarn.Width = 144
        Me.columnProductProductOrderWarn.FalseValue = False
        Me.columnProductProductOrderWarn.TrueValue = True
        '
        'columnProductProductCustomText1
        '
        Me.columnProductProductCustomText1.HeaderText = "Product Custom Text1"
        Me.columnProductProductCustomText1.MappingName = "ProductCustomText1"
        Me.columnProductProductCustomText1.ReadOnly = False
        Me.columnProductProductCustomText1.Width = 160
        Me.columnProductProductCustomText1.Format = " "
        Me.columnProductProductCustomText1.FormatInfo = Nothing
        '
        'columnProductProductCustomText2
        '
        Me.columnProductProductCustomText2.HeaderText = "Product Custom Text2"
        Me.columnProductProductCustomText2.MappingName = "ProductCustomText2"
        Me.columnProductProductCustomText2.ReadOnly = False
        Me.columnProductProductCustomText2.Width = 160
        Me.columnProductProductCustomText2.Format = " "
        Me.columnProductProductCustomText2.FormatInfo = Nothing
        '
        'columnProductExceptionCompanyID
        '
        Me.columnProductExceptionCompanyID.HeaderText = "Company ID"
        Me.columnProductExceptionCompanyID.MappingName = "CompanyID"
        Me.columnProductExceptionCompanyID.ReadOnly = False
        Me.columnProductExceptionCompanyID.Width = 80
        Me.columnProductExceptionCompanyID.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        '
        'columnProductExceptionCompanyName
        '
        Me.columnProductExceptionCompanyName.HeaderText = "Company Name"
        Me.columnProductExceptionCompanyName.MappingName = "CompanyName"
        Me.columnProductExceptionCompanyName.ReadOnly = True
        Me.columnProductExceptionCompanyName.Width = 400
        Me.columnProductExceptionCompanyName.Format = " "
        Me.columnProductExceptionCompanyName.FormatInfo = Nothing
        '
        'columnProductExceptionExceptionPrice
        '
        Me.columnProductExceptionExceptionPrice.HeaderText = "Exception Price"
        Me.columnProductExceptionExceptionPrice.MappingName = "ExceptionPrice"
        Me.columnProductExceptionExceptionPrice.ReadOnly = False
        Me.columnProductExceptionExceptionPrice.Width = 120
        Me.columnProductExceptionExceptionPrice.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.columnProductExceptionExceptionPrice.Format = "F2"
        '
        'columnProductExceptionExceptionStartDate
        '
        Me.columnProductExceptionExceptionStartDate.HeaderText = "Start Date"
        Me.columnProductExceptionExceptionStartDate.MappingName = "ExceptionStartDate"
        Me.columnProductExceptionExceptionStartDate.ReadOnly = False
        Me.columnProductExceptionExceptionStartDate.Width = 136
        '
        'columnProductExceptionExceptionEndDate
        '
        Me.columnProductExceptionExceptionEndDate.HeaderText = "End Date"
        Me.columnProductExceptionExceptionEndDate.MappingName = "ExceptionEndDate"
        Me.columnProductExceptionExceptionEndDate.ReadOnly = False
        Me.columnProductExceptionExceptionEndDate.Width = 136
        '
        'columnProductExceptionExceptionDateRequired
        '
        Me.columnProductExceptionExceptionDateRequired.HeaderText = "Exception Date Required"
        Me.columnProductExceptionExceptionDateRequired.MappingName = "ExceptionDateRequired"
        Me.columnProductExceptionExceptionDateRequired.ReadOnly = False
        Me.columnProductExceptionExceptionDateRequired.Width = 184
        Me.columnProductExceptionExceptionDateRequired.FalseValue = False
        Me.columnProductExceptionExceptionDateRequired.TrueValue = True
        '
        'columnProductExceptionExceptionActive
        '
        Me.columnProductExceptionExceptionActive.HeaderText = "Active"
        Me.columnProductExceptionExceptionActive.MappingName = "ExceptionActive"
        Me.columnProductExceptionExceptionActive.ReadOnly = False
        Me.columnProductExceptionExceptionActive.Width = 48
        Me.columnProductExceptionExceptionActive.FalseValue = False
        Me.columnProductExceptionExceptionActive.TrueValue = True
        '
        'styleProductException
        '
        Me.styleProductException.DataGrid = Me.ProductDataGrid1
        Me.styleProductException.MappingName = "ProductException"
        Me.styleProductException.AlternatingBackColor = System.Drawing.Color.Lavender
        Me.styleProductException.BackColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductException.ForeColor = System.Drawing.Color.MidnightBlue
        Me.styleProductException.GridLineColor = System.Drawing.Color.DarkGray
        Me.styleProductException.HeaderBackColor = System.Drawing.Color.MidnightBlue
        Me.styleProductException.HeaderFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.styleProductException.HeaderForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductException.LinkColor = System.Drawing.Color.Teal
        Me.styleProductException.SelectionBackColor = System.Drawing.Color.CadetBlue
        Me.styleProductException.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.styleProductException.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductExceptionCompanyID, Me.columnProductExceptionCompanyName, Me.columnProductExceptionExceptionPrice, Me.columnProductExceptionExceptionStartDate, Me.columnProductExceptionExceptionEndDate, Me.columnProductExceptionExceptionDateRequired, Me.columnProductExceptionExceptionActive})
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
        Me.styleProduct.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.columnProductProductID, Me.columnProductProductPLUCode, Me.columnProductProductEANBarcode, Me.columnProductProductAccountingCode, Me.columnProductProductCustomerCode, Me.columnProductProductDescription, Me.columnProductCyhperType, Me.columnProductCompanyTypeID, Me.columnProductCompanyTypeDesc, Me.columnProductProductTypeID, Me.columnProductProductTypeOrder, Me.columnProductProductType, Me.columnProductProductPackagingID, Me.columnProductProductPackaging, Me.columnProductProductLocationID, Me.columnProductProductLocationDescription, Me.columnProductProductAreaID, Me.columnProductProductAreaDescription, Me.columnProductProductGroupID, Me.columnProductProductGroupDescription, Me.columnProductSpecieCode, Me.columnProductSpecieDescription, Me.columnProductProductInactive, Me.columnProductProductTax, Me.columnProductProductCost, Me.columnProductProductPrice, Me.columnProductPriceLvl1, Me.columnProductPriceLvl2, Me.columnProductPriceLvl3, Me.columnProductPriceLvl4, Me.columnProductPriceLvl5, Me.columnProductPriceLvl6, Me.columnProductPriceLvl7, Me.columnProductPriceLvl8, Me.columnProductPriceLvl9, Me.columnProductPriceLvl10, Me.columnProductPriceLvl11, Me.columnProductPriceLvl12, Me.columnProductPriceLvl13, Me.columnProductPriceLvl14, Me.columnProductPriceLvl15, Me.columnProductPriceLvl16, Me.columnProductPriceLvl17, Me.columnProductPriceLvl18, Me.columnProductPriceLvl19, Me.columnProductPriceLvl20, Me.columnProductProductWeightBased, Me.columnProductProductWeight, Me.columnProductProductOrderWarn, Me.columnProductProductCustomText1, Me.columnProductProductCustomText2})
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
        Me.ProductDataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.styleProductException, Me.styleProduct})
        '
        'ProductUserDataGrid
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ProductDataGrid1})
        Me.Name = "ProductUserDataGrid"
        Me.Size = New System.Drawing.Size(512, 324)
        AddHandler Me.Load, New System.EventHandler(AddressOf Me.ProductUserDataGrid_Load)
        CType(Me.ProductDataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
