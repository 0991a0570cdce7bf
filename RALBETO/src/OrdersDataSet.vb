Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data

Partial Public Class OrdersDataSet
    Inherits DataSet
    
    Partial Public Class OrdersDetailsDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds the schema of the order-detail table in one pass. For each column it creates a
        ''' typed DataColumn, sets the rules ADO.NET itself enforces (AllowDBNull, MaxLength,
        ''' DefaultValue), attaches string metadata pairs in ExtendedProperties, keeps the column in
        ''' its columnX field and adds it to Columns. Once every column exists, it declares the
        ''' composite primary key and the table-level metadata. The columnX fields are assigned
        ''' here, so code that uses them depends on this method having run. It must run only once
        ''' per instance, because a second call would reuse column names and property keys, and both
        ''' Add calls throw on duplicates.
        ''' </summary>
        Public Sub InitClass()
            ' The empty expression string makes this a stored column, not a computed one.
            ' MappingType.Element writes it as a child element when the DataSet is serialized to
            ' XML. Every column in this method is built the same way, so no value in this table is
            ' derived by the table itself.
            Me.columnOrderID = New DataColumn("OrderID", GetType(System.Int32), "", MappingType.Element)
            ' OrderID must hold a value before a row is added. No DefaultValue is set, so a row
            ' from NewRow starts at DBNull here, and Rows.Add throws NoNullAllowedException until
            ' the caller assigns the order number.
            Me.columnOrderID.AllowDBNull = false
            ' Caption is display text only. Lookups through Columns or a row indexer use the
            ' ColumnName "OrderID", not "Order ID".
            Me.columnOrderID.Caption = "Order ID"
            ' Every ExtendedProperties entry is a string key with a string value, even flags such
            ' as "false" and numbers such as "5". ADO.NET does not act on them, so they only
            ' matter to code that reads these keys back. They travel with the table, and they are
            ' written out with the schema when it is saved as XML.
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            ' IsVisibleOnForm and IsVisibleOnWorkWith are "true" on every column in this method,
            ' and IsDescription is "false" on every one. No column is set apart from the others by
            ' these three flags.
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            ' IsKey "true" is descriptive only. The uniqueness rule the table actually enforces is
            ' the PrimaryKey set at the end of this method, which pairs this column with
            ' ProductID.
            Me.columnOrderID.ExtendedProperties.Add("IsKey", "true")
            ' This ReadOnly entry is metadata, not DataColumn.ReadOnly, which this method never
            ' sets. Code can still assign a new OrderID to an existing row. Only readers of this
            ' key treat the column as fixed.
            Me.columnOrderID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderID.ExtendedProperties.Add("Description", "Order ID")
            ' Length and Decimals are recorded as text for readers of the metadata. On the Int32
            ' and Decimal columns nothing in the table limits the number of digits, so a value
            ' such as 123456 is accepted even though Length says 5.
            Me.columnOrderID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderID.ExtendedProperties.Add("DomainType", "AutoIDType")
            ' AllowDBNulls repeats, as text, the AllowDBNull setting made on the column itself.
            ' Every column in this method keeps the two in step, so a change to one should be
            ' mirrored in the other to keep the metadata truthful.
            Me.columnOrderID.ExtendedProperties.Add("AllowDBNulls", "false")
            ' IsInReader is added only to OrderID in this method. A reader that checks for this
            ' key finds it on this column alone.
            Me.columnOrderID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.Casing", "default")
            ' IsPassword is "false" and Casing is "default" on every column here. No column value
            ' is marked for masking or case changes by this metadata.
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            ' InternalName repeats the ColumnName for every column, including the unusual
            ' spellings CyhperType and ItemtotalCost, so the two always agree in this method.
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.InternalName", "OrderID")
            ' Columns.Add fixes ordinals by the order of addition. OrderID is 0, ProductID is 1,
            ' ProductPLUCode is 2, and so on up to OrderItemReady at 25, for 26 columns in all.
            ' Inserting a column between existing ones shifts the ordinal of every later column
            ' for code that reads rows by index.
            Me.Columns.Add(Me.columnOrderID)
            Me.columnProductID = New DataColumn("ProductID", GetType(System.Int32), "", MappingType.Element)
            ' Like OrderID, ProductID is non-nullable but starts as DBNull: the explicit
            ' Convert.DBNull default has the same effect as leaving DefaultValue unset. The caller
            ' must set the product on each new row before adding it.
            Me.columnProductID.AllowDBNull = false
            Me.columnProductID.Caption = "Product ID"
            Me.columnProductID.DefaultValue = Convert.DBNull
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductID.ExtendedProperties.Add("IsKey", "true")
            ' Unlike OrderID, ProductID is flagged ReadOnly "false" in the metadata, so of the two
            ' key columns it is the one that readers of this flag treat as editable.
            Me.columnProductID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductID.ExtendedProperties.Add("Description", "Product ID")
            Me.columnProductID.ExtendedProperties.Add("Length", "5")
            Me.columnProductID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductID.ExtendedProperties.Add("IsDomainAttribute", "true")
            ' OrderID and ProductID record the same DomainType string, while the other columns
            ' that carry a DomainType use different ones.
            Me.columnProductID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.InternalName", "ProductID")
            Me.Columns.Add(Me.columnProductID)
            Me.columnProductPLUCode = New DataColumn("ProductPLUCode", GetType(System.String), "", MappingType.Element)
            ' This column and the other product-side columns up to ProductTax allow DBNull. A line
            ' can therefore be added with only its required values set, leaving the product codes,
            ' texts, cost and tax flag empty.
            Me.columnProductPLUCode.AllowDBNull = true
            Me.columnProductPLUCode.Caption = "Product PLU Code"
            ' MaxLength 16 is enforced by the table. Assigning a 17-character string to
            ' ProductPLUCode throws an ArgumentException, while the Length entry below only
            ' repeats the number as text.
            Me.columnProductPLUCode.MaxLength = 16
            Me.columnProductPLUCode.DefaultValue = Convert.DBNull
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("IsKey", "false")
            ' The product-side columns from here through ProductTax are all flagged ReadOnly
            ' "true" in the metadata, the same flag OrderID carries. DataColumn.ReadOnly is still
            ' not set for any of them.
            Me.columnProductPLUCode.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductPLUCode.ExtendedProperties.Add("Description", "Product PLU Code")
            Me.columnProductPLUCode.ExtendedProperties.Add("Length", "16")
            Me.columnProductPLUCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPLUCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductPLUCode")
            Me.Columns.Add(Me.columnProductPLUCode)
            Me.columnProductDescription = New DataColumn("ProductDescription", GetType(System.String), "", MappingType.Element)
            ' No MaxLength is set on ProductDescription, so the table accepts strings of any
            ' length even though its Length entry reads 500. A 500-character limit exists only for
            ' code that reads that entry.
            Me.columnProductDescription.AllowDBNull = true
            Me.columnProductDescription.Caption = "Product Description"
            Me.columnProductDescription.DefaultValue = Convert.DBNull
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductDescription.ExtendedProperties.Add("Description", "Product Description")
            Me.columnProductDescription.ExtendedProperties.Add("Length", "500")
            Me.columnProductDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductDescription.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductDescription.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnProductDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductDescription")
            Me.Columns.Add(Me.columnProductDescription)
            ' CyhperType keeps this exact spelling in its column name, caption and InternalName.
            ' Any lookup by name must use the same spelling, or Columns returns nothing for it.
            Me.columnCyhperType = New DataColumn("CyhperType", GetType(System.String), "", MappingType.Element)
            Me.columnCyhperType.AllowDBNull = true
            Me.columnCyhperType.Caption = "Cyhper Type"
            ' MaxLength 20 means a 21-character value is rejected with an ArgumentException when
            ' assigned, before the row ever reaches Rows.Add.
            Me.columnCyhperType.MaxLength = 20
            Me.columnCyhperType.DefaultValue = Convert.DBNull
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCyhperType.ExtendedProperties.Add("IsKey", "false")
            Me.columnCyhperType.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCyhperType.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCyhperType.ExtendedProperties.Add("Description", "Cyhper Type")
            Me.columnCyhperType.ExtendedProperties.Add("Length", "20")
            Me.columnCyhperType.ExtendedProperties.Add("Decimals", "0")
            Me.columnCyhperType.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.InternalName", "CyhperType")
            Me.Columns.Add(Me.columnCyhperType)
            Me.columnCompanyTypeDesc = New DataColumn("CompanyTypeDesc", GetType(System.String), "", MappingType.Element)
            Me.columnCompanyTypeDesc.AllowDBNull = true
            ' The caption "Company Type" differs from the column name CompanyTypeDesc. Name
            ' lookups must use CompanyTypeDesc, and the caption stays display text only.
            Me.columnCompanyTypeDesc.Caption = "Company Type"
            Me.columnCompanyTypeDesc.MaxLength = 50
            Me.columnCompanyTypeDesc.DefaultValue = Convert.DBNull
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Description", "Company Type")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeDesc")
            Me.Columns.Add(Me.columnCompanyTypeDesc)
            Me.columnProductType = New DataColumn("ProductType", GetType(System.String), "", MappingType.Element)
            Me.columnProductType.AllowDBNull = true
            Me.columnProductType.Caption = "Product Type"
            ' ProductType follows the same pattern as CompanyTypeDesc and ProductPackaging: it is
            ' nullable, capped at 50 characters by MaxLength, and flagged ReadOnly in the
            ' metadata.
            Me.columnProductType.MaxLength = 50
            Me.columnProductType.DefaultValue = Convert.DBNull
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductType.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductType.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductType.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductType.ExtendedProperties.Add("Description", "Product Type")
            Me.columnProductType.ExtendedProperties.Add("Length", "50")
            Me.columnProductType.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductType.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.InternalName", "ProductType")
            Me.Columns.Add(Me.columnProductType)
            Me.columnProductPackaging = New DataColumn("ProductPackaging", GetType(System.String), "", MappingType.Element)
            Me.columnProductPackaging.AllowDBNull = true
            Me.columnProductPackaging.Caption = "Product Packaging"
            Me.columnProductPackaging.MaxLength = 50
            Me.columnProductPackaging.DefaultValue = Convert.DBNull
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPackaging.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPackaging.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductPackaging.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductPackaging.ExtendedProperties.Add("Description", "Product Packaging")
            Me.columnProductPackaging.ExtendedProperties.Add("Length", "50")
            Me.columnProductPackaging.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPackaging.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.InternalName", "ProductPackaging")
            Me.Columns.Add(Me.columnProductPackaging)
            ' ProductCost is a Decimal column, and its Decimals entry of 2 is metadata only. The
            ' column keeps any Decimal it is given, so 12.345 stays 12.345 unless the code that
            ' fills it rounds first.
            Me.columnProductCost = New DataColumn("ProductCost", GetType(System.Decimal), "", MappingType.Element)
            Me.columnProductCost.AllowDBNull = true
            Me.columnProductCost.Caption = "Product Cost"
            Me.columnProductCost.DefaultValue = Convert.DBNull
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCost.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCost.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductCost.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductCost.ExtendedProperties.Add("Description", "Product Cost")
            Me.columnProductCost.ExtendedProperties.Add("Length", "5")
            Me.columnProductCost.ExtendedProperties.Add("Decimals", "2")
            Me.columnProductCost.ExtendedProperties.Add("IsDomainAttribute", "true")
            ' PriceType is shared by ProductCost, ItemUnitPrice, ItemTotalPrice and ItemtotalCost.
            ' These four money columns carry the same domain string in their metadata.
            Me.columnProductCost.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnProductCost.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.InternalName", "ProductCost")
            Me.Columns.Add(Me.columnProductCost)
            Me.columnProductTax = New DataColumn("ProductTax", GetType(System.Boolean), "", MappingType.Element)
            ' ProductTax is a nullable Boolean, so it has three states: True, False and DBNull.
            ' Code that reads the value through the row must test for DBNull first, because
            ' converting DBNull to Boolean throws an InvalidCastException.
            Me.columnProductTax.AllowDBNull = true
            Me.columnProductTax.Caption = "Product Tax"
            Me.columnProductTax.DefaultValue = Convert.DBNull
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductTax.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductTax.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductTax.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductTax.ExtendedProperties.Add("Description", "Product Tax")
            Me.columnProductTax.ExtendedProperties.Add("Length", "1")
            Me.columnProductTax.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductTax.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductTax.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnProductTax.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.InternalName", "ProductTax")
            Me.Columns.Add(Me.columnProductTax)
            Me.columnOrderItemWeightBased = New DataColumn("OrderItemWeightBased", GetType(System.Boolean), "", MappingType.Element)
            ' OrderItemWeightBased is non-nullable but defaults to DBNull, so unlike InPickingList
            ' it has no usable default. It must be set to True or False before the row is added.
            ' Its metadata also marks it editable, unlike the product columns above.
            Me.columnOrderItemWeightBased.AllowDBNull = false
            Me.columnOrderItemWeightBased.Caption = "Order Item Weight Based"
            Me.columnOrderItemWeightBased.DefaultValue = Convert.DBNull
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Description", "Order Item Weight Based")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Length", "1")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemWeightBased")
            Me.Columns.Add(Me.columnOrderItemWeightBased)
            Me.columnOrderItemType = New DataColumn("OrderItemType", GetType(System.String), "", MappingType.Element)
            ' OrderItemType is required as well. A DBNull left from the default makes Rows.Add
            ' fail, while an empty string passes because it is not DBNull. MaxLength caps it at 50
            ' characters.
            Me.columnOrderItemType.AllowDBNull = false
            Me.columnOrderItemType.Caption = "Order Item Type"
            Me.columnOrderItemType.MaxLength = 50
            Me.columnOrderItemType.DefaultValue = Convert.DBNull
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemType.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderItemType.ExtendedProperties.Add("Description", "Order Item Type")
            Me.columnOrderItemType.ExtendedProperties.Add("Length", "50")
            Me.columnOrderItemType.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemType.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemType")
            Me.Columns.Add(Me.columnOrderItemType)
            Me.columnItemUnitPrice = New DataColumn("ItemUnitPrice", GetType(System.Decimal), "", MappingType.Element)
            ' ItemUnitPrice and ItemQuantity are the two required Decimal values on each line.
            ' Both start as DBNull and must be assigned before the row is added, or Rows.Add
            ' throws NoNullAllowedException.
            Me.columnItemUnitPrice.AllowDBNull = false
            Me.columnItemUnitPrice.Caption = "Item Unit Price"
            Me.columnItemUnitPrice.DefaultValue = Convert.DBNull
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsKey", "false")
            ' The line values from here on (unit price, quantity, weight, pick flags, reason, note
            ' and status) are flagged ReadOnly "false", except the two totals, which carry "true"
            ' like the product columns.
            Me.columnItemUnitPrice.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Description", "Item Unit Price")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Length", "5")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnItemUnitPrice.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.InternalName", "ItemUnitPrice")
            Me.Columns.Add(Me.columnItemUnitPrice)
            Me.columnItemQuantity = New DataColumn("ItemQuantity", GetType(System.Decimal), "", MappingType.Element)
            ' ItemQuantity is Decimal rather than Int32, so a fractional amount such as 1.5 is
            ' stored as given.
            Me.columnItemQuantity.AllowDBNull = false
            Me.columnItemQuantity.Caption = "Item Quantity"
            Me.columnItemQuantity.DefaultValue = Convert.DBNull
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemQuantity.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemQuantity.ExtendedProperties.Add("Description", "Item Quantity")
            Me.columnItemQuantity.ExtendedProperties.Add("Length", "5")
            Me.columnItemQuantity.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemQuantity.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.InternalName", "ItemQuantity")
            Me.Columns.Add(Me.columnItemQuantity)
            ' ItemTotalPrice has an empty expression, so the table does not compute it; it is a
            ' plain nullable column. With a unit price of 2.50 and a quantity of 4, it holds 10.00
            ' only if the code that fills it writes that value. Otherwise it stays DBNull.
            Me.columnItemTotalPrice = New DataColumn("ItemTotalPrice", GetType(System.Decimal), "", MappingType.Element)
            Me.columnItemTotalPrice.AllowDBNull = true
            Me.columnItemTotalPrice.Caption = "Item Total Price"
            Me.columnItemTotalPrice.DefaultValue = Convert.DBNull
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemTotalPrice.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Description", "Item Total Price")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Length", "5")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemTotalPrice.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnItemTotalPrice.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.InternalName", "ItemTotalPrice")
            Me.Columns.Add(Me.columnItemTotalPrice)
            ' The column name and caption of ItemtotalCost keep the lowercase t, while its
            ' Description entry reads "Item Total Cost". Name lookups must use ItemtotalCost. Like
            ' ItemTotalPrice, it is nullable and not computed by this table.
            Me.columnItemtotalCost = New DataColumn("ItemtotalCost", GetType(System.Decimal), "", MappingType.Element)
            Me.columnItemtotalCost.AllowDBNull = true
            Me.columnItemtotalCost.Caption = "Itemtotal Cost"
            Me.columnItemtotalCost.DefaultValue = Convert.DBNull
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemtotalCost.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemtotalCost.ExtendedProperties.Add("Description", "Item Total Cost")
            Me.columnItemtotalCost.ExtendedProperties.Add("Length", "5")
            Me.columnItemtotalCost.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemtotalCost.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnItemtotalCost.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.InternalName", "ItemtotalCost")
            Me.Columns.Add(Me.columnItemtotalCost)
            Me.columnOrderItemWeight = New DataColumn("OrderItemWeight", GetType(System.Decimal), "", MappingType.Element)
            ' OrderItemWeight is the only Decimal column here whose default is not DBNull. It
            ' still accepts DBNull when assigned explicitly.
            Me.columnOrderItemWeight.AllowDBNull = true
            Me.columnOrderItemWeight.Caption = "Order Item Weight"
            ' The zero default means a new row starts with a weight of 0 instead of DBNull. Code
            ' that reads the weight right after NewRow therefore gets a number, and a line added
            ' without touching this column is stored with 0.
            Me.columnOrderItemWeight.DefaultValue = 0R
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Description", "Order Item Weight")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Length", "5")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsDomainAttribute", "true")
            ' WeightType appears only on this column, so OrderItemWeight is the one column whose
            ' metadata records that domain.
            Me.columnOrderItemWeight.ExtendedProperties.Add("DomainType", "WeightType")
            Me.columnOrderItemWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemWeight")
            Me.Columns.Add(Me.columnOrderItemWeight)
            Me.columnOrderItemQuantity = New DataColumn("OrderItemQuantity", GetType(System.Decimal), "", MappingType.Element)
            ' OrderItemQuantity is a second, nullable quantity column beside the required
            ' ItemQuantity. Nothing in this table links the two, so they can hold different
            ' values, or this one can stay DBNull.
            Me.columnOrderItemQuantity.AllowDBNull = true
            Me.columnOrderItemQuantity.Caption = "Order Item Quantity"
            Me.columnOrderItemQuantity.DefaultValue = Convert.DBNull
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Description", "Order Item Quantity")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Length", "5")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemQuantity")
            Me.Columns.Add(Me.columnOrderItemQuantity)
            Me.columnProductPick = New DataColumn("ProductPick", GetType(System.Boolean), "", MappingType.Element)
            ' ProductPick is a required Boolean with no usable default, the same rule as
            ' OrderItemWeightBased. A new row must get True or False before it is added.
            Me.columnProductPick.AllowDBNull = false
            Me.columnProductPick.Caption = "Product Pick"
            Me.columnProductPick.DefaultValue = Convert.DBNull
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPick.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPick.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductPick.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductPick.ExtendedProperties.Add("Description", "Product Pick")
            Me.columnProductPick.ExtendedProperties.Add("Length", "1")
            Me.columnProductPick.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPick.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductPick.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnProductPick.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.InternalName", "ProductPick")
            Me.Columns.Add(Me.columnProductPick)
            Me.columnPriceChangeReason = New DataColumn("PriceChangeReason", GetType(System.String), "", MappingType.Element)
            ' PriceChangeReason is required but has no MaxLength, so any non-null string is
            ' accepted, including an empty one. Every row must still get at least "" here, because
            ' the DBNull default makes Rows.Add fail.
            Me.columnPriceChangeReason.AllowDBNull = false
            Me.columnPriceChangeReason.Caption = "Price Change Reason"
            Me.columnPriceChangeReason.DefaultValue = Convert.DBNull
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Description", "Price Change Reason")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Length", "500")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Decimals", "0")
            Me.columnPriceChangeReason.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnPriceChangeReason.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.InternalName", "PriceChangeReason")
            Me.Columns.Add(Me.columnPriceChangeReason)
            Me.columnOrderItemNote = New DataColumn("OrderItemNote", GetType(System.String), "", MappingType.Element)
            ' OrderItemNote follows the same rule as PriceChangeReason: it is required, defaults
            ' to DBNull and has no MaxLength. Its Length entry of 2000 is the largest in the table
            ' but is not enforced by the column.
            Me.columnOrderItemNote.AllowDBNull = false
            Me.columnOrderItemNote.Caption = "Order Item Note"
            Me.columnOrderItemNote.DefaultValue = Convert.DBNull
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderItemNote.ExtendedProperties.Add("Description", "Order Item Note")
            Me.columnOrderItemNote.ExtendedProperties.Add("Length", "2000")
            Me.columnOrderItemNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemNote.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemNote")
            Me.Columns.Add(Me.columnOrderItemNote)
            Me.columnInPickingList = New DataColumn("InPickingList", GetType(System.Boolean), "", MappingType.Element)
            ' InPickingList is the only required column whose default already satisfies
            ' AllowDBNull.
            Me.columnInPickingList.AllowDBNull = false
            Me.columnInPickingList.Caption = "In Picking List"
            ' The False default means a new row passes this column's null check without any
            ' assignment. Every other required column starts as DBNull and must be set by the
            ' caller.
            Me.columnInPickingList.DefaultValue = false
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnInPickingList.ExtendedProperties.Add("IsKey", "false")
            Me.columnInPickingList.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnInPickingList.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnInPickingList.ExtendedProperties.Add("Description", "In Picking List")
            Me.columnInPickingList.ExtendedProperties.Add("Length", "1")
            Me.columnInPickingList.ExtendedProperties.Add("Decimals", "0")
            Me.columnInPickingList.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.InternalName", "InPickingList")
            Me.Columns.Add(Me.columnInPickingList)
            Me.columnOrderDetailsID = New DataColumn("OrderDetailsID", GetType(System.Int32), "", MappingType.Element)
            ' OrderDetailsID is nullable and not part of the key, and nothing in this method makes
            ' it unique. Several rows may share a value or leave it DBNull, and rows are told
            ' apart only by OrderID and ProductID.
            Me.columnOrderDetailsID.AllowDBNull = true
            ' The caption and the Description entry both read just "ID", while lookups by name
            ' must use OrderDetailsID.
            Me.columnOrderDetailsID.Caption = "ID"
            Me.columnOrderDetailsID.DefaultValue = Convert.DBNull
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderDetailsID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderDetailsID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Description", "ID")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderDetailsID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.InternalName", "OrderDetailsID")
            Me.Columns.Add(Me.columnOrderDetailsID)
            Me.columnOrderItemPickInfo = New DataColumn("OrderItemPickInfo", GetType(System.String), "", MappingType.Element)
            ' OrderItemPickInfo is an optional text of up to 50 characters, enforced by MaxLength.
            ' It is flagged editable in the metadata and starts as DBNull on a new row.
            Me.columnOrderItemPickInfo.AllowDBNull = true
            Me.columnOrderItemPickInfo.Caption = "Order Item Pick Info"
            Me.columnOrderItemPickInfo.MaxLength = 50
            Me.columnOrderItemPickInfo.DefaultValue = Convert.DBNull
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Description", "Order Item Pick Info")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Length", "50")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemPickInfo")
            Me.Columns.Add(Me.columnOrderItemPickInfo)
            Me.columnOrderItemStatusCode = New DataColumn("OrderItemStatusCode", GetType(System.String), "", MappingType.Element)
            Me.columnOrderItemStatusCode.AllowDBNull = true
            ' The caption "Order Details Item Code" differs from the column name. Name lookups
            ' must use OrderItemStatusCode.
            Me.columnOrderItemStatusCode.Caption = "Order Details Item Code"
            ' MaxLength 3 is the tightest string limit in the table. "AB" and "ABC" are accepted,
            ' while "ABCD" throws an ArgumentException on assignment.
            Me.columnOrderItemStatusCode.MaxLength = 3
            Me.columnOrderItemStatusCode.DefaultValue = Convert.DBNull
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Description", "Order Details Item Code")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Length", "3")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemStatusCode.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemStatusCode")
            Me.Columns.Add(Me.columnOrderItemStatusCode)
            Me.columnOrderItemReady = New DataColumn("OrderItemReady", GetType(System.Boolean), "", MappingType.Element)
            ' OrderItemReady is a nullable Boolean with a DBNull default, so a new line starts in
            ' a third, unset state rather than False. InPickingList, by contrast, starts False.
            Me.columnOrderItemReady.AllowDBNull = true
            Me.columnOrderItemReady.Caption = "Order Item Ready"
            Me.columnOrderItemReady.DefaultValue = Convert.DBNull
            Me.columnOrderItemReady.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemReady.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemReady.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemReady.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemReady.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnOrderItemReady.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderItemReady.ExtendedProperties.Add("Description", "Order Item Ready")
            Me.columnOrderItemReady.ExtendedProperties.Add("Length", "1")
            Me.columnOrderItemReady.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemReady.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemReady.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemReady.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemReady.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemReady")
            Me.Columns.Add(Me.columnOrderItemReady)
            ' The composite key makes the pair OrderID plus ProductID unique. With constraints
            ' enforced, rows (1001, 7) and (1001, 8) can coexist, but a second (1001, 7) throws a
            ' ConstraintException, so one order holds each product at most once. Rows.Find takes
            ' the values in this order, OrderID first. The key can only be set after both columns
            ' are in Columns, which is why this comes after all the Add calls.
            Me.PrimaryKey = New DataColumn() {Me.columnOrderID, Me.columnProductID}
            ' These keys go on the table itself rather than on a column. As with the column
            ' entries, ADO.NET ignores them, and a second call to this method would throw because
            ' the keys are already present.
            Me.ExtendedProperties.Add("ParentLvl", "Orders")
            ' The LevelName "OrderDetails" and the Description "OrdersDetails" are different
            ' strings. Code that matches the table by one of them must use that exact spelling.
            Me.ExtendedProperties.Add("LevelName", "OrderDetails")
            Me.ExtendedProperties.Add("Description", "OrdersDetails")
            ' EditInDataGrid holds "True" with a capital T, while the column entries use lowercase
            ' "true" and "false". A reader that compares these strings case-sensitively sees the
            ' difference.
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub

    End Class

End Class
