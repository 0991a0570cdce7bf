Partial Public Class ProductDataSet
    Inherits DataSet
    
    Partial Public Class ProductDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds the whole column schema of the product table in one pass. Each column is created
        ''' as a typed DataColumn and given its null rule, caption, length limit and default. It is
        ''' then tagged with a set of string metadata in ExtendedProperties and appended to Columns,
        ''' and the order of those appends fixes its ordinal. Once all 71 columns exist, ProductID
        ''' becomes the primary key and table-level metadata is attached. The method must run once
        ''' per table instance, before any row is added, because a second run would try to add
        ''' column names and metadata keys that already exist.
        ''' </summary>
        Public Overloads Sub InitClass()
            ' ProductID is the Integer identity of each product row and the only column that later
            ' forms the primary key, so its settings here must stay non-null and unique to match
            ' that key. Like every column in this method it uses MappingType.Element. That makes
            ' WriteXml emit its value as a child element of each row element rather than as an
            ' attribute.
            Me.columnProductID = New Global.System.Data.DataColumn("ProductID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            ' AllowDBNull false holds even though AutoIncrement supplies values. A row built by
            ' NewRow already holds -1 or lower here, so the rule only matters when code explicitly
            ' assigns DBNull to ProductID, which the table then rejects.
            Me.columnProductID.AllowDBNull = false
            ' Caption is a display label kept apart from ColumnName, and rows are read and written
            ' through ColumnName. A caption can therefore be reworded freely, whereas changing the
            ' name passed to the constructor breaks every lookup such as row("ProductID").
            Me.columnProductID.Caption = "Product ID"
            Me.columnProductID.Unique = true
            ' AutoIncrement fills ProductID as soon as NewRow builds a row, so code creating
            ' products never has to invent a key. The seed and step that follow fix the sequence
            ' of generated values.
            Me.columnProductID.AutoIncrement = true
            ' Seed -1 combined with step -1 makes the table count downwards: the first new row
            ' gets -1, the second -2 and the third -3. Rows created locally therefore carry
            ' negative keys, which cannot coincide with any zero or positive ProductID already
            ' held in the table.
            Me.columnProductID.AutoIncrementSeed = -1
            Me.columnProductID.AutoIncrementStep = -1
            ' From here each column gets a run of ExtendedProperties entries. They form a
            ' string-keyed collection that ADO.NET keeps with the column but never acts on. Every
            ' value is text, so "false" here is a String, not a Boolean, and it gains meaning only
            ' in code that reads it back by key. Adding the same key twice to one column throws
            ' ArgumentException, which is another reason this method can run only once per table.
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            ' The "Deklarit.IsVisibleOnForm" and "Deklarit.IsVisibleOnWorkWith" entries are read
            ' by nothing in this method. Whatever effect they have depends entirely on other code
            ' that looks them up by these exact keys.
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            ' "AutoNumber" and "IsKey" restate as text what AutoIncrement and the later PrimaryKey
            ' assignment actually enforce. Only the DataColumn properties constrain rows, so
            ' editing these strings alone changes nothing in how the table behaves.
            Me.columnProductID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnProductID.ExtendedProperties.Add("IsKey", "true")
            Me.columnProductID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductID.ExtendedProperties.Add("Description", "Product ID")
            ' "Length" 5 and "Decimals" 0 are descriptive only. The Integer column accepts any
            ' Integer, so a six-digit ProductID such as 123456 is stored without error even though
            ' the metadata speaks of five digits.
            Me.columnProductID.ExtendedProperties.Add("Length", "5")
            Me.columnProductID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductID.ExtendedProperties.Add("DomainType", "AutoIDType")
            ' "AllowDBNulls" repeats the AllowDBNull rule above as text. Nothing ties this entry
            ' to the property, and only the property is checked when rows are added, so keeping
            ' the two in agreement is manual work.
            Me.columnProductID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            ' "Deklarit.InternalName" repeats the ColumnName given to the constructor, but the two
            ' are separate strings. Renaming the column means changing both, or they will
            ' disagree.
            Me.columnProductID.ExtendedProperties.Add("Deklarit.InternalName", "ProductID")
            ' Columns.Add attaches the column to this table and assigns ordinals in call order,
            ' with ProductID taking 0. Every later column's ordinal is its place in this sequence:
            ' PriceLvl1 ends up at 29 and ProductCurrentWeight at 70. Inserting a column anywhere
            ' above shifts every ordinal after it, which breaks any code that reads rows by index.
            Me.Columns.Add(Me.columnProductID)
            ' ProductPLUCode, ordinal 1, is a required string. Its length limit and DBNull default
            ' together mean a new row starts with no code here. The row must receive a code of at
            ' most 16 characters before it can join the table.
            Me.columnProductPLUCode = New Global.System.Data.DataColumn("ProductPLUCode", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductPLUCode.AllowDBNull = false
            Me.columnProductPLUCode.Caption = "Product PLU Code"
            ' MaxLength is checked on assignment: a 16-character code is stored, while a
            ' 17-character one makes the row setter throw ArgumentException. The replacement code
            ' columns near the end share this 16-character limit, so by length a PLU code fits in
            ' either of them.
            Me.columnProductPLUCode.MaxLength = 16
            ' A DBNull default on a column with AllowDBNull false is the pattern used for every
            ' required column that has no natural default. The row is created without a value, and
            ' Rows.Add throws NoNullAllowedException if the caller has not assigned one first.
            Me.columnProductPLUCode.DefaultValue = System.Convert.DBNull
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            ' "IsKey" is "false" and no Unique flag is set, so the column is required and
            ' length-limited but not unique. Two products may share a PLU code as far as this
            ' table is concerned.
            Me.columnProductPLUCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductPLUCode.ExtendedProperties.Add("Description", "Product PLU Code")
            Me.columnProductPLUCode.ExtendedProperties.Add("Length", "16")
            Me.columnProductPLUCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPLUCode.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductPLUCode")
            Me.Columns.Add(Me.columnProductPLUCode)
            ' ProductEANBarcode, ordinal 2, is stored as Long rather than Integer or String.
            ' Integer stops at 2,147,483,647, which is ten digits, while a thirteen-digit number
            ' such as 4006381333931 needs the 64-bit range. Because the value is numeric it also
            ' drops leading zeros: 0012345678905 is held as 12345678905.
            Me.columnProductEANBarcode = New Global.System.Data.DataColumn("ProductEANBarcode", GetType(Long), "", Global.System.Data.MappingType.Element)
            ' The column is required with a DBNull default, so a barcode number must be assigned
            ' before the row is added. Text that cannot be converted to Long, such as "12AB",
            ' makes the row setter throw instead of storing anything.
            Me.columnProductEANBarcode.AllowDBNull = false
            Me.columnProductEANBarcode.Caption = "Product EAN Barcode"
            Me.columnProductEANBarcode.DefaultValue = System.Convert.DBNull
            Me.columnProductEANBarcode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            ' As with the PLU code, nothing marks this column unique, so the table accepts
            ' duplicate barcode numbers across products.
            Me.columnProductEANBarcode.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductEANBarcode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductEANBarcode.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Description", "Product EAN Barcode")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Length", "12")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductEANBarcode.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductEANBarcode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductEANBarcode.ExtendedProperties.Add("Deklarit.InternalName", "ProductEANBarcode")
            Me.Columns.Add(Me.columnProductEANBarcode)
            ' ProductAccountingCode, ordinal 3, is the third required text code and is limited to
            ' 20 characters. A 21-character value is rejected on assignment, and leaving it unset
            ' blocks Rows.Add, exactly as for ProductPLUCode.
            Me.columnProductAccountingCode = New Global.System.Data.DataColumn("ProductAccountingCode", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductAccountingCode.AllowDBNull = false
            Me.columnProductAccountingCode.Caption = "Product Accounting Code"
            Me.columnProductAccountingCode.MaxLength = 20
            Me.columnProductAccountingCode.DefaultValue = System.Convert.DBNull
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Description", "Product Accounting Code")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Length", "20")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductAccountingCode.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductAccountingCode")
            Me.Columns.Add(Me.columnProductAccountingCode)
            ' ProductCustomerCode, ordinal 4, differs from the codes before it by allowing DBNull,
            ' so a row can be added without it. When a value is given, the 20-character MaxLength
            ' still applies; being optional does not relax the length rule.
            Me.columnProductCustomerCode = New Global.System.Data.DataColumn("ProductCustomerCode", GetType(String), "", Global.System.Data.MappingType.Element)
            ' AllowDBNull true is the only thing separating this column from the accounting code.
            ' Setting it to false would make Rows.Add fail for every new row that leaves the
            ' customer code unset.
            Me.columnProductCustomerCode.AllowDBNull = true
            Me.columnProductCustomerCode.Caption = "Product Customer Code"
            Me.columnProductCustomerCode.MaxLength = 20
            Me.columnProductCustomerCode.DefaultValue = System.Convert.DBNull
            Me.columnProductCustomerCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCustomerCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCustomerCode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCustomerCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Description", "Product Customer Code")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Length", "20")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductCustomerCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCustomerCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCustomerCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductCustomerCode")
            Me.Columns.Add(Me.columnProductCustomerCode)
            ' ProductDescription, ordinal 5, is required but sets no MaxLength, so it keeps the
            ' DataColumn default of -1, which means no limit. A 600-character description is
            ' accepted even though its "Length" metadata says 500; the table itself only enforces
            ' that some value is present.
            Me.columnProductDescription = New Global.System.Data.DataColumn("ProductDescription", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductDescription.AllowDBNull = false
            Me.columnProductDescription.Caption = "Product Description"
            Me.columnProductDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductDescription.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductDescription.ExtendedProperties.Add("Description", "Product Description")
            Me.columnProductDescription.ExtendedProperties.Add("Length", "500")
            Me.columnProductDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductDescription.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductDescription.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnProductDescription.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductDescription")
            Me.Columns.Add(Me.columnProductDescription)
            ' ProductBrandName, ordinal 6, is optional text of up to 50 characters. New rows leave
            ' it DBNull, so readers must test for DBNull before treating the value as a String.
            Me.columnProductBrandName = New Global.System.Data.DataColumn("ProductBrandName", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductBrandName.AllowDBNull = true
            Me.columnProductBrandName.Caption = "Product Brand Name"
            Me.columnProductBrandName.MaxLength = 50
            Me.columnProductBrandName.DefaultValue = System.Convert.DBNull
            Me.columnProductBrandName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductBrandName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductBrandName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductBrandName.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductBrandName.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductBrandName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductBrandName.ExtendedProperties.Add("Description", "Product Brand Name")
            Me.columnProductBrandName.ExtendedProperties.Add("Length", "50")
            Me.columnProductBrandName.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductBrandName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductBrandName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductBrandName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductBrandName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductBrandName.ExtendedProperties.Add("Deklarit.InternalName", "ProductBrandName")
            Me.Columns.Add(Me.columnProductBrandName)
            ' CyhperType, ordinal 7, is a required string of at most 20 characters with no
            ' default, so it joins the codes and the description that must be filled before
            ' Rows.Add succeeds. Its content is not constrained further: any string within the
            ' limit is accepted.
            Me.columnCyhperType = New Global.System.Data.DataColumn("CyhperType", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnCyhperType.AllowDBNull = false
            Me.columnCyhperType.Caption = "Cyhper Type"
            Me.columnCyhperType.MaxLength = 20
            Me.columnCyhperType.DefaultValue = System.Convert.DBNull
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCyhperType.ExtendedProperties.Add("IsKey", "false")
            Me.columnCyhperType.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCyhperType.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCyhperType.ExtendedProperties.Add("Description", "Cyhper Type")
            Me.columnCyhperType.ExtendedProperties.Add("Length", "20")
            Me.columnCyhperType.ExtendedProperties.Add("Decimals", "0")
            Me.columnCyhperType.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCyhperType.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.InternalName", "CyhperType")
            Me.Columns.Add(Me.columnCyhperType)
            ' CompanyTypeID, ordinal 8, is a nullable Short. The Short range ends at 32767, so
            ' assigning 40000 fails conversion and the setter throws, while 300 is stored
            ' normally. It sits beside CompanyTypeDesc, but the table defines no relation or
            ' expression between the two.
            Me.columnCompanyTypeID = New Global.System.Data.DataColumn("CompanyTypeID", GetType(Short), "", Global.System.Data.MappingType.Element)
            Me.columnCompanyTypeID.AllowDBNull = true
            Me.columnCompanyTypeID.Caption = "Company Type ID"
            ' A DBNull default with AllowDBNull true means a new row has no company type until one
            ' is assigned, and that state is valid: the row can be added as it is.
            Me.columnCompanyTypeID.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Description", "Company Type ID")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Length", "2")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTypeID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeID")
            Me.Columns.Add(Me.columnCompanyTypeID)
            ' CompanyTypeDesc, ordinal 9, is nullable text of up to 50 characters next to
            ' CompanyTypeID. No expression derives it from the ID, so the two values agree only if
            ' the code filling the row sets both.
            Me.columnCompanyTypeDesc = New Global.System.Data.DataColumn("CompanyTypeDesc", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnCompanyTypeDesc.AllowDBNull = true
            Me.columnCompanyTypeDesc.Caption = "Company Type"
            Me.columnCompanyTypeDesc.MaxLength = 50
            Me.columnCompanyTypeDesc.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("IsKey", "false")
            ' The "ReadOnly" entry is "true" only as metadata; the DataColumn's own ReadOnly
            ' property keeps its default of false. The table therefore lets code write this column
            ' like any other, and the same holds for every description column paired with an ID in
            ' this method.
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Description", "Company Type")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeDesc")
            Me.Columns.Add(Me.columnCompanyTypeDesc)
            ' ProductTypeID, ordinal 10, is a required Integer with no default. Unlike ProductID
            ' it is neither auto-incremented nor unique, so many products can share one type ID,
            ' and a value must be supplied before Rows.Add.
            Me.columnProductTypeID = New Global.System.Data.DataColumn("ProductTypeID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            ' Because AllowDBNull is false, product creation cannot skip choosing a type: a row
            ' without one fails Rows.Add with NoNullAllowedException.
            Me.columnProductTypeID.AllowDBNull = false
            Me.columnProductTypeID.Caption = "Product Type ID"
            Me.columnProductTypeID.DefaultValue = System.Convert.DBNull
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductTypeID.ExtendedProperties.Add("Description", "Product Type ID")
            Me.columnProductTypeID.ExtendedProperties.Add("Length", "5")
            Me.columnProductTypeID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductTypeID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductTypeID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.InternalName", "ProductTypeID")
            Me.Columns.Add(Me.columnProductTypeID)
            ' ProductTypeOrder, ordinal 11, is typed as String, not a number. Sorting a DataView
            ' on it compares text, so "10" sorts before "9" because the character "1" precedes
            ' "9". The column is optional and capped at 50 characters.
            Me.columnProductTypeOrder = New Global.System.Data.DataColumn("ProductTypeOrder", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductTypeOrder.AllowDBNull = true
            Me.columnProductTypeOrder.Caption = "Product Type Order"
            Me.columnProductTypeOrder.MaxLength = 50
            Me.columnProductTypeOrder.DefaultValue = System.Convert.DBNull
            Me.columnProductTypeOrder.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductTypeOrder.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductTypeOrder.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductTypeOrder.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Description", "Product Type Order")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Length", "50")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductTypeOrder.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductTypeOrder.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductTypeOrder.ExtendedProperties.Add("Deklarit.InternalName", "ProductTypeOrder")
            Me.Columns.Add(Me.columnProductTypeOrder)
            ' ProductType, ordinal 12, holds nullable text beside ProductTypeID. Like the other
            ' description columns it is "ReadOnly" only in metadata and is not computed from the
            ' ID, so code must set it alongside the ID.
            Me.columnProductType = New Global.System.Data.DataColumn("ProductType", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductType.AllowDBNull = true
            Me.columnProductType.Caption = "Product Type"
            Me.columnProductType.MaxLength = 50
            Me.columnProductType.DefaultValue = System.Convert.DBNull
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
            Me.columnProductType.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.InternalName", "ProductType")
            Me.Columns.Add(Me.columnProductType)
            ' ProductPackagingID, ordinal 13, is required in the same way as ProductTypeID: an
            ' Integer with no default that must be set before the row is added. It carries the
            ' same "AutoIDType" domain entry as ProductID, but that entry turns on no
            ' auto-increment; the column takes whatever value the caller assigns.
            Me.columnProductPackagingID = New Global.System.Data.DataColumn("ProductPackagingID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            Me.columnProductPackagingID.AllowDBNull = false
            Me.columnProductPackagingID.Caption = "Product Packaging ID"
            Me.columnProductPackagingID.DefaultValue = System.Convert.DBNull
            Me.columnProductPackagingID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPackagingID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPackagingID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPackagingID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPackagingID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductPackagingID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductPackagingID.ExtendedProperties.Add("Description", "Product Packaging ID")
            Me.columnProductPackagingID.ExtendedProperties.Add("Length", "5")
            Me.columnProductPackagingID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPackagingID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductPackagingID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductPackagingID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductPackagingID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductPackagingID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPackagingID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPackagingID.ExtendedProperties.Add("Deklarit.InternalName", "ProductPackagingID")
            Me.Columns.Add(Me.columnProductPackagingID)
            ' ProductPackaging, ordinal 14, is optional 50-character text beside
            ' ProductPackagingID. Since the ID is required and this text is not, a row with a
            ' packaging ID and no packaging description is valid.
            Me.columnProductPackaging = New Global.System.Data.DataColumn("ProductPackaging", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductPackaging.AllowDBNull = true
            Me.columnProductPackaging.Caption = "Product Packaging"
            Me.columnProductPackaging.MaxLength = 50
            Me.columnProductPackaging.DefaultValue = System.Convert.DBNull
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
            Me.columnProductPackaging.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.InternalName", "ProductPackaging")
            Me.Columns.Add(Me.columnProductPackaging)
            ' ProductLocationID, ordinal 15, is the first optional link column: an Integer that
            ' may stay DBNull. Its Caption reads "Product Location ID" while its "Description"
            ' entry reads "Location ID". The two labels are independent strings, and neither
            ' affects how values are stored.
            Me.columnProductLocationID = New Global.System.Data.DataColumn("ProductLocationID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            ' AllowDBNull true here, against false on ProductPackagingID, means a location is
            ' optional for a product while packaging is not.
            Me.columnProductLocationID.AllowDBNull = true
            Me.columnProductLocationID.Caption = "Product Location ID"
            Me.columnProductLocationID.DefaultValue = System.Convert.DBNull
            Me.columnProductLocationID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductLocationID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductLocationID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductLocationID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductLocationID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductLocationID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductLocationID.ExtendedProperties.Add("Description", "Location ID")
            Me.columnProductLocationID.ExtendedProperties.Add("Length", "5")
            Me.columnProductLocationID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductLocationID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductLocationID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductLocationID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductLocationID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductLocationID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductLocationID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductLocationID.ExtendedProperties.Add("Deklarit.InternalName", "ProductLocationID")
            Me.Columns.Add(Me.columnProductLocationID)
            ' ProductLocationDescription, ordinal 16, allows up to 100 characters, more than the
            ' 50 allowed for the type, packaging and area descriptions. A 101-character location
            ' text is rejected on assignment.
            Me.columnProductLocationDescription = New Global.System.Data.DataColumn("ProductLocationDescription", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductLocationDescription.AllowDBNull = true
            Me.columnProductLocationDescription.Caption = "Product Location Description"
            Me.columnProductLocationDescription.MaxLength = 100
            Me.columnProductLocationDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductLocationDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Description", "Location")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Length", "100")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductLocationDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductLocationDescription")
            Me.Columns.Add(Me.columnProductLocationDescription)
            ' ProductAreaID, ordinal 17, is an optional Integer. Unlike the neighbouring ID
            ' columns it carries no "IsDomainAttribute" or "DomainType" entries, so code that
            ' groups columns by domain metadata will not find it among them.
            Me.columnProductAreaID = New Global.System.Data.DataColumn("ProductAreaID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            Me.columnProductAreaID.AllowDBNull = true
            Me.columnProductAreaID.Caption = "Product Area ID"
            Me.columnProductAreaID.DefaultValue = System.Convert.DBNull
            Me.columnProductAreaID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductAreaID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductAreaID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductAreaID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductAreaID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductAreaID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductAreaID.ExtendedProperties.Add("Description", "Product Area ID")
            Me.columnProductAreaID.ExtendedProperties.Add("Length", "5")
            Me.columnProductAreaID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductAreaID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductAreaID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductAreaID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductAreaID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductAreaID.ExtendedProperties.Add("Deklarit.InternalName", "ProductAreaID")
            Me.Columns.Add(Me.columnProductAreaID)
            ' ProductAreaDescription, ordinal 18, is optional text capped at 50 characters. Like
            ' the other descriptions it is stored independently of its ID column, and no relation
            ' checks that it matches.
            Me.columnProductAreaDescription = New Global.System.Data.DataColumn("ProductAreaDescription", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductAreaDescription.AllowDBNull = true
            Me.columnProductAreaDescription.Caption = "Product Area Description"
            Me.columnProductAreaDescription.MaxLength = 50
            Me.columnProductAreaDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductAreaDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductAreaDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductAreaDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Description", "Product Area Description")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Length", "50")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductAreaDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductAreaDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductAreaDescription")
            Me.Columns.Add(Me.columnProductAreaDescription)
            ' ProductGroupID, ordinal 19, is an optional Integer link, so a product can exist
            ' without a group. No foreign-key constraint in this table checks that a given group
            ' ID exists anywhere.
            Me.columnProductGroupID = New Global.System.Data.DataColumn("ProductGroupID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            Me.columnProductGroupID.AllowDBNull = true
            Me.columnProductGroupID.Caption = "Product Group ID"
            Me.columnProductGroupID.DefaultValue = System.Convert.DBNull
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductGroupID.ExtendedProperties.Add("Description", "Product Group ID")
            Me.columnProductGroupID.ExtendedProperties.Add("Length", "5")
            Me.columnProductGroupID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductGroupID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductGroupID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.InternalName", "ProductGroupID")
            Me.Columns.Add(Me.columnProductGroupID)
            ' ProductGroupDescription, ordinal 20, allows 200 characters, four times the 50
            ' allowed for most descriptions here. A 200-character text is accepted, and a
            ' 201-character one throws ArgumentException on assignment.
            Me.columnProductGroupDescription = New Global.System.Data.DataColumn("ProductGroupDescription", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductGroupDescription.AllowDBNull = true
            Me.columnProductGroupDescription.Caption = "Product Group Description"
            Me.columnProductGroupDescription.MaxLength = 200
            Me.columnProductGroupDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Description", "Product Group Description")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Length", "200")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductGroupDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductGroupDescription")
            Me.Columns.Add(Me.columnProductGroupDescription)
            ' SpecieCode, ordinal 21, is a nullable Short like CompanyTypeID, so valid values lie
            ' between -32768 and 32767. Its "Length" entry of 4 does not narrow that range: a
            ' five-digit value such as 12345 is still stored.
            Me.columnSpecieCode = New Global.System.Data.DataColumn("SpecieCode", GetType(Short), "", Global.System.Data.MappingType.Element)
            Me.columnSpecieCode.AllowDBNull = true
            Me.columnSpecieCode.Caption = "Specie Code"
            Me.columnSpecieCode.DefaultValue = System.Convert.DBNull
            Me.columnSpecieCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSpecieCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSpecieCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSpecieCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnSpecieCode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnSpecieCode.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnSpecieCode.ExtendedProperties.Add("Description", "Specie Code")
            Me.columnSpecieCode.ExtendedProperties.Add("Length", "4")
            Me.columnSpecieCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnSpecieCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSpecieCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSpecieCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSpecieCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSpecieCode.ExtendedProperties.Add("Deklarit.InternalName", "SpecieCode")
            Me.Columns.Add(Me.columnSpecieCode)
            ' SpecieDescription, ordinal 22, is optional text of up to 50 characters paired with
            ' SpecieCode. No expression or relation in this table keeps the two in step.
            Me.columnSpecieDescription = New Global.System.Data.DataColumn("SpecieDescription", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnSpecieDescription.AllowDBNull = true
            Me.columnSpecieDescription.Caption = "Specie Description"
            Me.columnSpecieDescription.MaxLength = 50
            Me.columnSpecieDescription.DefaultValue = System.Convert.DBNull
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnSpecieDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnSpecieDescription.ExtendedProperties.Add("Description", "Specie Description")
            Me.columnSpecieDescription.ExtendedProperties.Add("Length", "50")
            Me.columnSpecieDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnSpecieDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.InternalName", "SpecieDescription")
            Me.Columns.Add(Me.columnSpecieDescription)
            ' UnitOfMeasureID, ordinal 23, is an optional Integer link that starts as DBNull in
            ' every new row. Readers must test IsNull before converting it to a number, or the
            ' conversion throws.
            Me.columnUnitOfMeasureID = New Global.System.Data.DataColumn("UnitOfMeasureID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            Me.columnUnitOfMeasureID.AllowDBNull = true
            Me.columnUnitOfMeasureID.Caption = "Unit Of Measure ID"
            Me.columnUnitOfMeasureID.DefaultValue = System.Convert.DBNull
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("IsKey", "false")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Description", "Unit Of Measure ID")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Length", "5")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Decimals", "0")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnUnitOfMeasureID.ExtendedProperties.Add("Deklarit.InternalName", "UnitOfMeasureID")
            Me.Columns.Add(Me.columnUnitOfMeasureID)
            ' UnitOfMeasureDescription, ordinal 24, closes the run of ID and description pairs. It
            ' is optional text capped at 50 characters and, like the others, "ReadOnly" only in
            ' metadata.
            Me.columnUnitOfMeasureDescription = New Global.System.Data.DataColumn("UnitOfMeasureDescription", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnUnitOfMeasureDescription.AllowDBNull = true
            Me.columnUnitOfMeasureDescription.Caption = "Unit Of Measure Description"
            Me.columnUnitOfMeasureDescription.MaxLength = 50
            Me.columnUnitOfMeasureDescription.DefaultValue = System.Convert.DBNull
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Description", "Unit Of Measure Description")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Length", "50")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnUnitOfMeasureDescription.ExtendedProperties.Add("Deklarit.InternalName", "UnitOfMeasureDescription")
            Me.Columns.Add(Me.columnUnitOfMeasureDescription)
            ' ProductInactive, ordinal 25, is a required Boolean whose default of False satisfies
            ' the null rule on its own. A new row is active and can be added without touching this
            ' column, and assigning DBNull to it later is rejected.
            Me.columnProductInactive = New Global.System.Data.DataColumn("ProductInactive", GetType(Boolean), "", Global.System.Data.MappingType.Element)
            Me.columnProductInactive.AllowDBNull = false
            Me.columnProductInactive.Caption = "Product Inactive"
            ' Because the default is the Boolean value False, CBool(row("ProductInactive")) on a
            ' fresh row returns False without needing a DBNull check.
            Me.columnProductInactive.DefaultValue = False
            Me.columnProductInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductInactive.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductInactive.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductInactive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductInactive.ExtendedProperties.Add("Description", "Product Inactive")
            Me.columnProductInactive.ExtendedProperties.Add("Length", "1")
            Me.columnProductInactive.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductInactive.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductInactive.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnProductInactive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductInactive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductInactive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductInactive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductInactive.ExtendedProperties.Add("Deklarit.InternalName", "ProductInactive")
            Me.Columns.Add(Me.columnProductInactive)
            ' ProductTax, ordinal 26, allows DBNull yet defaults to False. It becomes DBNull only
            ' when code assigns DBNull explicitly, so readers have three possible states to
            ' handle: True, False and DBNull.
            Me.columnProductTax = New Global.System.Data.DataColumn("ProductTax", GetType(Boolean), "", Global.System.Data.MappingType.Element)
            Me.columnProductTax.AllowDBNull = true
            Me.columnProductTax.Caption = "Product Tax"
            ' This default means a row built by NewRow reads False here, even though the column
            ' would accept DBNull.
            Me.columnProductTax.DefaultValue = False
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductTax.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductTax.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductTax.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductTax.ExtendedProperties.Add("Description", "Product Tax")
            Me.columnProductTax.ExtendedProperties.Add("Length", "1")
            Me.columnProductTax.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductTax.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductTax.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnProductTax.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductTax.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductTax.ExtendedProperties.Add("Deklarit.InternalName", "ProductTax")
            Me.Columns.Add(Me.columnProductTax)
            ' ProductCost, ordinal 27, is an optional Decimal that starts as DBNull. Decimal is an
            ' exact base-10 type, so a cost such as 0.10 is held exactly, without the binary
            ' rounding error a Double would introduce.
            Me.columnProductCost = New Global.System.Data.DataColumn("ProductCost", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnProductCost.AllowDBNull = true
            Me.columnProductCost.Caption = "Product Cost"
            Me.columnProductCost.DefaultValue = System.Convert.DBNull
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCost.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCost.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCost.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductCost.ExtendedProperties.Add("Description", "Product Cost")
            Me.columnProductCost.ExtendedProperties.Add("Length", "5")
            ' "Decimals" 2 is descriptive only, and the Decimal column does not round. A cost of
            ' 12.345 is stored as 12.345, so any rounding to two places happens outside the table.
            Me.columnProductCost.ExtendedProperties.Add("Decimals", "2")
            Me.columnProductCost.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductCost.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnProductCost.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCost.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCost.ExtendedProperties.Add("Deklarit.InternalName", "ProductCost")
            Me.Columns.Add(Me.columnProductCost)
            ' ProductPrice, ordinal 28, is required and, unlike the thirty price levels after it,
            ' has no zero default. It starts as DBNull, so Rows.Add throws NoNullAllowedException
            ' unless a price is assigned first.
            Me.columnProductPrice = New Global.System.Data.DataColumn("ProductPrice", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnProductPrice.AllowDBNull = false
            Me.columnProductPrice.Caption = "Product Price"
            Me.columnProductPrice.DefaultValue = System.Convert.DBNull
            Me.columnProductPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPrice.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPrice.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductPrice.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductPrice.ExtendedProperties.Add("Description", "Product Price")
            Me.columnProductPrice.ExtendedProperties.Add("Length", "5")
            Me.columnProductPrice.ExtendedProperties.Add("Decimals", "2")
            Me.columnProductPrice.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductPrice.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnProductPrice.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductPrice.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPrice.ExtendedProperties.Add("Deklarit.InternalName", "ProductPrice")
            Me.Columns.Add(Me.columnProductPrice)
            ' PriceLvl1 opens thirty Decimal price-level columns whose ordinals are 28 plus the
            ' level number: level 1 is at 29, level 15 at 43 and level 30 at 58. Levels 1 to 20
            ' are required, but each defaults to zero, so a new row passes the null check without
            ' any level being set.
            Me.columnPriceLvl1 = New Global.System.Data.DataColumn("PriceLvl1", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            ' AllowDBNull false combined with the zero default makes the column required in form,
            ' yet it never blocks Rows.Add, because every new row already holds 0.
            Me.columnPriceLvl1.AllowDBNull = false
            Me.columnPriceLvl1.Caption = "Price Lvl1"
            ' The Integer literal 0 is accepted as the default of this Decimal column, so a new
            ' row reads zero here. Zero therefore cannot be told apart from a level that was never
            ' filled in.
            Me.columnPriceLvl1.DefaultValue = 0
            Me.columnPriceLvl1.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl1.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl1.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl1.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl1.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl1.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl1.ExtendedProperties.Add("Description", "Price Lvl1")
            Me.columnPriceLvl1.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl1.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl1.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl1.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl1.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl1.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl1.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl1.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl1.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl1")
            Me.Columns.Add(Me.columnPriceLvl1)
            ' PriceLvl2, ordinal 30, is independent of PriceLvl1 because no constraint orders the
            ' levels. Level 2 may hold 5.00 while level 1 holds 7.50, and negative values such as
            ' -1.00 are accepted as well.
            Me.columnPriceLvl2 = New Global.System.Data.DataColumn("PriceLvl2", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl2.AllowDBNull = false
            Me.columnPriceLvl2.Caption = "Price Lvl2"
            Me.columnPriceLvl2.DefaultValue = 0
            Me.columnPriceLvl2.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl2.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl2.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl2.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl2.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl2.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl2.ExtendedProperties.Add("Description", "Price Lvl2")
            Me.columnPriceLvl2.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl2.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl2.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl2.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl2.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl2.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl2.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl2.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl2.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl2")
            Me.Columns.Add(Me.columnPriceLvl2)
            ' PriceLvl3, ordinal 31, like every level, has no Expression tying it to ProductPrice.
            ' Changing ProductPrice from 10.00 to 12.00 leaves every level at its previous value.
            Me.columnPriceLvl3 = New Global.System.Data.DataColumn("PriceLvl3", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl3.AllowDBNull = false
            Me.columnPriceLvl3.Caption = "Price Lvl3"
            Me.columnPriceLvl3.DefaultValue = 0
            Me.columnPriceLvl3.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl3.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl3.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl3.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl3.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl3.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl3.ExtendedProperties.Add("Description", "Price Lvl3")
            Me.columnPriceLvl3.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl3.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl3.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl3.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl3.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl3.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl3.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl3.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl3.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl3")
            Me.Columns.Add(Me.columnPriceLvl3)
            ' PriceLvl4, ordinal 32, is required with a zero default. Assigning DBNull to it on a
            ' row already in the table is rejected with NoNullAllowedException, so clearing a
            ' required level means writing 0 instead.
            Me.columnPriceLvl4 = New Global.System.Data.DataColumn("PriceLvl4", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl4.AllowDBNull = false
            Me.columnPriceLvl4.Caption = "Price Lvl4"
            Me.columnPriceLvl4.DefaultValue = 0
            Me.columnPriceLvl4.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl4.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl4.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl4.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl4.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl4.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl4.ExtendedProperties.Add("Description", "Price Lvl4")
            Me.columnPriceLvl4.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl4.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl4.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl4.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl4.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl4.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl4.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl4.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl4.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl4")
            Me.Columns.Add(Me.columnPriceLvl4)
            ' PriceLvl5, ordinal 33: the "Length" 5 and "Decimals" 2 entries on every level are
            ' metadata only. The Decimal column accepts 123456.789 without truncating or rounding
            ' it.
            Me.columnPriceLvl5 = New Global.System.Data.DataColumn("PriceLvl5", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl5.AllowDBNull = false
            Me.columnPriceLvl5.Caption = "Price Lvl5"
            Me.columnPriceLvl5.DefaultValue = 0
            Me.columnPriceLvl5.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl5.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl5.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl5.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl5.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl5.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl5.ExtendedProperties.Add("Description", "Price Lvl5")
            Me.columnPriceLvl5.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl5.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl5.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl5.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl5.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl5.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl5.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl5.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl5.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl5")
            Me.Columns.Add(Me.columnPriceLvl5)
            ' PriceLvl6, ordinal 34: reading by name, as in row("PriceLvl6"), keeps working if
            ' these adds are reordered. Reading by ordinal 34 does not, because positions follow
            ' only the order of the Columns.Add calls.
            Me.columnPriceLvl6 = New Global.System.Data.DataColumn("PriceLvl6", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl6.AllowDBNull = false
            Me.columnPriceLvl6.Caption = "Price Lvl6"
            Me.columnPriceLvl6.DefaultValue = 0
            Me.columnPriceLvl6.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl6.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl6.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl6.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl6.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl6.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl6.ExtendedProperties.Add("Description", "Price Lvl6")
            Me.columnPriceLvl6.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl6.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl6.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl6.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl6.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl6.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl6.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl6.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl6.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl6")
            Me.Columns.Add(Me.columnPriceLvl6)
            ' PriceLvl7, ordinal 35: values come back boxed as Decimal, so arithmetic across
            ' levels stays exact in base 10. For example, 19.99 minus 9.99 gives exactly 10.00.
            Me.columnPriceLvl7 = New Global.System.Data.DataColumn("PriceLvl7", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl7.AllowDBNull = false
            Me.columnPriceLvl7.Caption = "Price Lvl7"
            Me.columnPriceLvl7.DefaultValue = 0
            Me.columnPriceLvl7.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl7.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl7.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl7.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl7.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl7.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl7.ExtendedProperties.Add("Description", "Price Lvl7")
            Me.columnPriceLvl7.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl7.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl7.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl7.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl7.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl7.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl7.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl7.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl7.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl7")
            Me.Columns.Add(Me.columnPriceLvl7)
            ' PriceLvl8, ordinal 36: levels 1 to 20 reject DBNull, so code reading them from rows
            ' accepted into the table can convert with CDec without a null test. Levels 21 to 30
            ' still need that test.
            Me.columnPriceLvl8 = New Global.System.Data.DataColumn("PriceLvl8", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl8.AllowDBNull = false
            Me.columnPriceLvl8.Caption = "Price Lvl8"
            Me.columnPriceLvl8.DefaultValue = 0
            Me.columnPriceLvl8.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl8.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl8.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl8.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl8.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl8.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl8.ExtendedProperties.Add("Description", "Price Lvl8")
            Me.columnPriceLvl8.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl8.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl8.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl8.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl8.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl8.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl8.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl8.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl8.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl8")
            Me.Columns.Add(Me.columnPriceLvl8)
            ' PriceLvl9, ordinal 37: the Caption "Price Lvl9" and the "Description" entry hold the
            ' same text. Neither is used when a value is stored, so rewording either leaves the
            ' data untouched.
            Me.columnPriceLvl9 = New Global.System.Data.DataColumn("PriceLvl9", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl9.AllowDBNull = false
            Me.columnPriceLvl9.Caption = "Price Lvl9"
            Me.columnPriceLvl9.DefaultValue = 0
            Me.columnPriceLvl9.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl9.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl9.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl9.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl9.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl9.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl9.ExtendedProperties.Add("Description", "Price Lvl9")
            Me.columnPriceLvl9.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl9.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl9.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl9.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl9.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl9.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl9.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl9.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl9.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl9")
            Me.Columns.Add(Me.columnPriceLvl9)
            ' PriceLvl10, ordinal 38: with MappingType.Element, WriteXml writes this level as a
            ' PriceLvl10 child element of the row element. An unfilled level is written out as
            ' zero rather than omitted, because its value is 0 and not DBNull.
            Me.columnPriceLvl10 = New Global.System.Data.DataColumn("PriceLvl10", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl10.AllowDBNull = false
            Me.columnPriceLvl10.Caption = "Price Lvl10"
            Me.columnPriceLvl10.DefaultValue = 0
            Me.columnPriceLvl10.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl10.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl10.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl10.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl10.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl10.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl10.ExtendedProperties.Add("Description", "Price Lvl10")
            Me.columnPriceLvl10.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl10.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl10.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl10.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl10.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl10.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl10.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl10.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl10.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl10")
            Me.Columns.Add(Me.columnPriceLvl10)
            ' PriceLvl11, ordinal 39: no uniqueness applies to prices, so two products, or two
            ' levels of the same product, may carry the same value.
            Me.columnPriceLvl11 = New Global.System.Data.DataColumn("PriceLvl11", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl11.AllowDBNull = false
            Me.columnPriceLvl11.Caption = "Price Lvl11"
            Me.columnPriceLvl11.DefaultValue = 0
            Me.columnPriceLvl11.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl11.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl11.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl11.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl11.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl11.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl11.ExtendedProperties.Add("Description", "Price Lvl11")
            Me.columnPriceLvl11.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl11.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl11.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl11.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl11.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl11.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl11.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl11.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl11.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl11")
            Me.Columns.Add(Me.columnPriceLvl11)
            ' PriceLvl12, ordinal 40: after AcceptChanges the row keeps an original version of
            ' this value. A later change from 0 to 4.50 can be detected by comparing the Original
            ' and Current versions until changes are accepted again.
            Me.columnPriceLvl12 = New Global.System.Data.DataColumn("PriceLvl12", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl12.AllowDBNull = false
            Me.columnPriceLvl12.Caption = "Price Lvl12"
            Me.columnPriceLvl12.DefaultValue = 0
            Me.columnPriceLvl12.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl12.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl12.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl12.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl12.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl12.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl12.ExtendedProperties.Add("Description", "Price Lvl12")
            Me.columnPriceLvl12.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl12.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl12.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl12.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl12.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl12.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl12.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl12.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl12.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl12")
            Me.Columns.Add(Me.columnPriceLvl12)
            ' PriceLvl13, ordinal 41: a DataView filter such as "PriceLvl13 > 0" separates
            ' products with this level set from those left at the zero default. Because required
            ' levels are never DBNull, comparing with zero is the only way to spot unfilled ones.
            Me.columnPriceLvl13 = New Global.System.Data.DataColumn("PriceLvl13", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl13.AllowDBNull = false
            Me.columnPriceLvl13.Caption = "Price Lvl13"
            Me.columnPriceLvl13.DefaultValue = 0
            Me.columnPriceLvl13.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl13.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl13.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl13.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl13.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl13.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl13.ExtendedProperties.Add("Description", "Price Lvl13")
            Me.columnPriceLvl13.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl13.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl13.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl13.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl13.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl13.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl13.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl13.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl13.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl13")
            Me.Columns.Add(Me.columnPriceLvl13)
            ' PriceLvl14, ordinal 42: in a DataView filter or sort this column compares as a
            ' number, so 100.00 sorts after 20.00. The text-typed ProductTypeOrder does not behave
            ' this way.
            Me.columnPriceLvl14 = New Global.System.Data.DataColumn("PriceLvl14", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl14.AllowDBNull = false
            Me.columnPriceLvl14.Caption = "Price Lvl14"
            Me.columnPriceLvl14.DefaultValue = 0
            Me.columnPriceLvl14.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl14.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl14.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl14.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl14.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl14.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl14.ExtendedProperties.Add("Description", "Price Lvl14")
            Me.columnPriceLvl14.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl14.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl14.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl14.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl14.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl14.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl14.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl14.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl14.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl14")
            Me.Columns.Add(Me.columnPriceLvl14)
            ' PriceLvl15, ordinal 43, is the midpoint of the thirty levels. It carries the same
            ' "PriceType" domain entry as ProductCost and ProductPrice, so thirty-two price
            ' columns share that tag, while the weight and quantity Decimal columns carry no
            ' domain entry.
            Me.columnPriceLvl15 = New Global.System.Data.DataColumn("PriceLvl15", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl15.AllowDBNull = false
            Me.columnPriceLvl15.Caption = "Price Lvl15"
            Me.columnPriceLvl15.DefaultValue = 0
            Me.columnPriceLvl15.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl15.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl15.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl15.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl15.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl15.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl15.ExtendedProperties.Add("Description", "Price Lvl15")
            Me.columnPriceLvl15.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl15.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl15.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl15.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl15.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl15.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl15.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl15.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl15.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl15")
            Me.Columns.Add(Me.columnPriceLvl15)
            ' PriceLvl16, ordinal 44: the Decimal type keeps sums exact as well. Adding 0.10 ten
            ' times across rows gives exactly 1.00, with no binary drift.
            Me.columnPriceLvl16 = New Global.System.Data.DataColumn("PriceLvl16", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl16.AllowDBNull = false
            Me.columnPriceLvl16.Caption = "Price Lvl16"
            Me.columnPriceLvl16.DefaultValue = 0
            Me.columnPriceLvl16.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl16.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl16.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl16.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl16.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl16.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl16.ExtendedProperties.Add("Description", "Price Lvl16")
            Me.columnPriceLvl16.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl16.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl16.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl16.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl16.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl16.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl16.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl16.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl16.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl16")
            Me.Columns.Add(Me.columnPriceLvl16)
            ' PriceLvl17, ordinal 45: assigning a value that cannot become a Decimal, such as the
            ' text "abc", makes the row setter throw ArgumentException instead of storing it.
            Me.columnPriceLvl17 = New Global.System.Data.DataColumn("PriceLvl17", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl17.AllowDBNull = false
            Me.columnPriceLvl17.Caption = "Price Lvl17"
            Me.columnPriceLvl17.DefaultValue = 0
            Me.columnPriceLvl17.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl17.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl17.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl17.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl17.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl17.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl17.ExtendedProperties.Add("Description", "Price Lvl17")
            Me.columnPriceLvl17.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl17.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl17.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl17.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl17.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl17.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl17.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl17.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl17.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl17")
            Me.Columns.Add(Me.columnPriceLvl17)
            ' PriceLvl18, ordinal 46: aggregates count zero-default rows as real prices. With
            ' levels of 10.00, 20.00 and an unfilled 0, Compute("Avg(PriceLvl18)",
            ' "ProductInactive = false") returns 10.00, not 15.00.
            Me.columnPriceLvl18 = New Global.System.Data.DataColumn("PriceLvl18", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl18.AllowDBNull = false
            Me.columnPriceLvl18.Caption = "Price Lvl18"
            Me.columnPriceLvl18.DefaultValue = 0
            Me.columnPriceLvl18.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl18.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl18.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl18.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl18.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl18.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl18.ExtendedProperties.Add("Description", "Price Lvl18")
            Me.columnPriceLvl18.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl18.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl18.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl18.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl18.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl18.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl18.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl18.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl18.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl18")
            Me.Columns.Add(Me.columnPriceLvl18)
            ' PriceLvl19, ordinal 47: a change to any single level puts the whole DataRow into the
            ' Modified state. GetChanges then returns the full product row, not just this column.
            Me.columnPriceLvl19 = New Global.System.Data.DataColumn("PriceLvl19", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl19.AllowDBNull = false
            Me.columnPriceLvl19.Caption = "Price Lvl19"
            Me.columnPriceLvl19.DefaultValue = 0
            Me.columnPriceLvl19.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl19.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl19.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl19.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl19.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl19.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl19.ExtendedProperties.Add("Description", "Price Lvl19")
            Me.columnPriceLvl19.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl19.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl19.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl19.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl19.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl19.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl19.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl19.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl19.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl19")
            Me.Columns.Add(Me.columnPriceLvl19)
            ' PriceLvl20, ordinal 48, is the last level with AllowDBNull false. A minimal valid
            ' row must have ProductPLUCode, ProductEANBarcode, ProductAccountingCode,
            ' ProductDescription, CyhperType, ProductTypeID, ProductPackagingID and ProductPrice
            ' assigned. ProductID, ProductInactive, ProductWeightBased and levels 1 to 20 fill
            ' themselves from auto-increment or defaults.
            Me.columnPriceLvl20 = New Global.System.Data.DataColumn("PriceLvl20", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl20.AllowDBNull = false
            Me.columnPriceLvl20.Caption = "Price Lvl20"
            Me.columnPriceLvl20.DefaultValue = 0
            Me.columnPriceLvl20.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl20.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl20.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl20.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl20.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl20.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl20.ExtendedProperties.Add("Description", "Price Lvl20")
            Me.columnPriceLvl20.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl20.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl20.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl20.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl20.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceLvl20.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl20.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl20.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl20.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl20")
            Me.Columns.Add(Me.columnPriceLvl20)
            ' PriceLvl21, ordinal 49, starts the ten optional levels. New rows still get the zero
            ' default, but because AllowDBNull is true, code may also store DBNull here. Readers
            ' of levels 21 to 30 can therefore meet both 0 and DBNull.
            Me.columnPriceLvl21 = New Global.System.Data.DataColumn("PriceLvl21", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            ' The switch from false to true at this level is what divides the required levels 1 to
            ' 20 from the optional levels 21 to 30. The default stays 0 in both groups.
            Me.columnPriceLvl21.AllowDBNull = true
            Me.columnPriceLvl21.Caption = "Price Lvl21"
            Me.columnPriceLvl21.DefaultValue = 0
            Me.columnPriceLvl21.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl21.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl21.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl21.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl21.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl21.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl21.ExtendedProperties.Add("Description", "Price Lvl21")
            Me.columnPriceLvl21.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl21.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl21.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl21.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl21.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl21.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl21.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl21.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl21.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl21")
            Me.Columns.Add(Me.columnPriceLvl21)
            ' PriceLvl22, ordinal 50: CDec on a DBNull value throws InvalidCastException. A row
            ' whose level 22 was cleared to DBNull cannot be read with the unguarded code that
            ' works for levels 1 to 20.
            Me.columnPriceLvl22 = New Global.System.Data.DataColumn("PriceLvl22", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl22.AllowDBNull = true
            Me.columnPriceLvl22.Caption = "Price Lvl22"
            Me.columnPriceLvl22.DefaultValue = 0
            Me.columnPriceLvl22.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl22.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl22.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl22.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl22.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl22.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl22.ExtendedProperties.Add("Description", "Price Lvl22")
            Me.columnPriceLvl22.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl22.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl22.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl22.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl22.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl22.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl22.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl22.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl22.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl22")
            Me.Columns.Add(Me.columnPriceLvl22)
            ' PriceLvl23, ordinal 51: in a DataView filter a DBNull level satisfies neither
            ' "PriceLvl23 > 0" nor "PriceLvl23 = 0". The expression IsNull(PriceLvl23, 0) = 0
            ' matches both unset forms.
            Me.columnPriceLvl23 = New Global.System.Data.DataColumn("PriceLvl23", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl23.AllowDBNull = true
            Me.columnPriceLvl23.Caption = "Price Lvl23"
            Me.columnPriceLvl23.DefaultValue = 0
            Me.columnPriceLvl23.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl23.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl23.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl23.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl23.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl23.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl23.ExtendedProperties.Add("Description", "Price Lvl23")
            Me.columnPriceLvl23.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl23.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl23.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl23.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl23.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl23.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl23.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl23.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl23.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl23")
            Me.Columns.Add(Me.columnPriceLvl23)
            ' PriceLvl24, ordinal 52: WriteXml leaves a DBNull level out of the row's XML but
            ' writes a zero level as an element. The two states therefore look different in the
            ' written output.
            Me.columnPriceLvl24 = New Global.System.Data.DataColumn("PriceLvl24", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl24.AllowDBNull = true
            Me.columnPriceLvl24.Caption = "Price Lvl24"
            Me.columnPriceLvl24.DefaultValue = 0
            Me.columnPriceLvl24.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl24.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl24.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl24.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl24.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl24.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl24.ExtendedProperties.Add("Description", "Price Lvl24")
            Me.columnPriceLvl24.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl24.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl24.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl24.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl24.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl24.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl24.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl24.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl24.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl24")
            Me.Columns.Add(Me.columnPriceLvl24)
            ' PriceLvl25, ordinal 53: Compute aggregates skip DBNull values. Avg over 10.00, 20.00
            ' and DBNull gives 15.00, while a 0 in the same place gives 10.00.
            Me.columnPriceLvl25 = New Global.System.Data.DataColumn("PriceLvl25", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl25.AllowDBNull = true
            Me.columnPriceLvl25.Caption = "Price Lvl25"
            Me.columnPriceLvl25.DefaultValue = 0
            Me.columnPriceLvl25.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl25.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl25.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl25.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl25.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl25.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl25.ExtendedProperties.Add("Description", "Price Lvl25")
            Me.columnPriceLvl25.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl25.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl25.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl25.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl25.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl25.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl25.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl25.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl25.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl25")
            Me.Columns.Add(Me.columnPriceLvl25)
            ' PriceLvl26, ordinal 54: across all thirty levels the "AllowDBNulls" entry agrees
            ' with the DataColumn property, false for levels 1 to 20 and true for levels 21 to 30.
            Me.columnPriceLvl26 = New Global.System.Data.DataColumn("PriceLvl26", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl26.AllowDBNull = true
            Me.columnPriceLvl26.Caption = "Price Lvl26"
            Me.columnPriceLvl26.DefaultValue = 0
            Me.columnPriceLvl26.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl26.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl26.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl26.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl26.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl26.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl26.ExtendedProperties.Add("Description", "Price Lvl26")
            Me.columnPriceLvl26.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl26.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl26.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl26.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl26.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl26.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl26.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl26.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl26.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl26")
            Me.Columns.Add(Me.columnPriceLvl26)
            ' PriceLvl27, ordinal 55: a level left at its zero default and one set to DBNull both
            ' look unpriced to code that treats null as zero. A plain filter "PriceLvl27 = 0"
            ' finds only the first kind.
            Me.columnPriceLvl27 = New Global.System.Data.DataColumn("PriceLvl27", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl27.AllowDBNull = true
            Me.columnPriceLvl27.Caption = "Price Lvl27"
            Me.columnPriceLvl27.DefaultValue = 0
            Me.columnPriceLvl27.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl27.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl27.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl27.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl27.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl27.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl27.ExtendedProperties.Add("Description", "Price Lvl27")
            Me.columnPriceLvl27.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl27.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl27.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl27.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl27.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl27.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl27.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl27.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl27.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl27")
            Me.Columns.Add(Me.columnPriceLvl27)
            ' PriceLvl28, ordinal 56: row(56) and row("PriceLvl28") return the same boxed Decimal
            ' or DBNull. The name lookup searches Columns and the ordinal does not, but only the
            ' name survives a reordering of the adds above.
            Me.columnPriceLvl28 = New Global.System.Data.DataColumn("PriceLvl28", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl28.AllowDBNull = true
            Me.columnPriceLvl28.Caption = "Price Lvl28"
            Me.columnPriceLvl28.DefaultValue = 0
            Me.columnPriceLvl28.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl28.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl28.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl28.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl28.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl28.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl28.ExtendedProperties.Add("Description", "Price Lvl28")
            Me.columnPriceLvl28.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl28.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl28.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl28.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl28.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl28.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl28.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl28.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl28.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl28")
            Me.Columns.Add(Me.columnPriceLvl28)
            ' PriceLvl29, ordinal 57: RejectChanges restores this level to its last accepted
            ' value. For a freshly added row it removes the whole row rather than resetting the
            ' level to 0.
            Me.columnPriceLvl29 = New Global.System.Data.DataColumn("PriceLvl29", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl29.AllowDBNull = true
            Me.columnPriceLvl29.Caption = "Price Lvl29"
            Me.columnPriceLvl29.DefaultValue = 0
            Me.columnPriceLvl29.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl29.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl29.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl29.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl29.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl29.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl29.ExtendedProperties.Add("Description", "Price Lvl29")
            Me.columnPriceLvl29.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl29.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl29.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl29.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl29.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl29.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl29.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl29.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl29.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl29")
            Me.Columns.Add(Me.columnPriceLvl29)
            ' PriceLvl30, ordinal 58, ends the level block: 58 minus 29 plus 1 gives thirty
            ' levels. The next column, ProductWeightBased, takes ordinal 59.
            Me.columnPriceLvl30 = New Global.System.Data.DataColumn("PriceLvl30", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnPriceLvl30.AllowDBNull = true
            Me.columnPriceLvl30.Caption = "Price Lvl30"
            Me.columnPriceLvl30.DefaultValue = 0
            Me.columnPriceLvl30.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceLvl30.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceLvl30.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceLvl30.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceLvl30.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnPriceLvl30.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnPriceLvl30.ExtendedProperties.Add("Description", "Price Lvl30")
            Me.columnPriceLvl30.ExtendedProperties.Add("Length", "5")
            Me.columnPriceLvl30.ExtendedProperties.Add("Decimals", "2")
            Me.columnPriceLvl30.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceLvl30.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnPriceLvl30.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnPriceLvl30.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceLvl30.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceLvl30.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceLvl30.ExtendedProperties.Add("Deklarit.InternalName", "PriceLvl30")
            Me.Columns.Add(Me.columnPriceLvl30)
            ' ProductWeightBased, ordinal 59, is required and is the only Boolean here that
            ' defaults to True. Because AllowDBNull is false, rows in the table always hold a
            ' plain True or False for it.
            Me.columnProductWeightBased = New Global.System.Data.DataColumn("ProductWeightBased", GetType(Boolean), "", Global.System.Data.MappingType.Element)
            Me.columnProductWeightBased.AllowDBNull = false
            Me.columnProductWeightBased.Caption = "Product Weight Based"
            ' True as the default means creating code that never sets this flag produces a
            ' weight-based product.
            Me.columnProductWeightBased.DefaultValue = True
            Me.columnProductWeightBased.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductWeightBased.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductWeightBased.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductWeightBased.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductWeightBased.ExtendedProperties.Add("Description", "Product Weight Based")
            Me.columnProductWeightBased.ExtendedProperties.Add("Length", "1")
            Me.columnProductWeightBased.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductWeightBased.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductWeightBased.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnProductWeightBased.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductWeightBased.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductWeightBased.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductWeightBased.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductWeightBased.ExtendedProperties.Add("Deklarit.InternalName", "ProductWeightBased")
            Me.Columns.Add(Me.columnProductWeightBased)
            ' ProductWeight, ordinal 60, is an optional Decimal. Nothing in the table links it to
            ' ProductWeightBased: a weight-based row may carry a weight of 0, and a row that is
            ' not weight-based may still carry a weight.
            Me.columnProductWeight = New Global.System.Data.DataColumn("ProductWeight", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnProductWeight.AllowDBNull = true
            Me.columnProductWeight.Caption = "Product Weight"
            ' The zero default here, unlike the DBNull default of ProductCurrentWeight, means an
            ' unset product weight reads 0 while an unset current weight reads DBNull.
            Me.columnProductWeight.DefaultValue = 0
            Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductWeight.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductWeight.ExtendedProperties.Add("Description", "Product Weight")
            Me.columnProductWeight.ExtendedProperties.Add("Length", "5")
            ' "Decimals" 2 does not round the stored weight; 0.125 stays 0.125.
            Me.columnProductWeight.ExtendedProperties.Add("Decimals", "2")
            Me.columnProductWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductWeight.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductWeight.ExtendedProperties.Add("Deklarit.InternalName", "ProductWeight")
            Me.Columns.Add(Me.columnProductWeight)
            ' ProductOrderWarn, ordinal 61, is an optional Boolean, and unlike ProductTax it
            ' defaults to DBNull. A new row therefore holds DBNull here, and CBool on that value
            ' throws InvalidCastException, so readers need an IsNull check before using the flag.
            Me.columnProductOrderWarn = New Global.System.Data.DataColumn("ProductOrderWarn", GetType(Boolean), "", Global.System.Data.MappingType.Element)
            Me.columnProductOrderWarn.AllowDBNull = true
            Me.columnProductOrderWarn.Caption = "Product Order Warn"
            ' This DBNull default, combined with AllowDBNull true, makes this the only flag column
            ' that begins unset.
            Me.columnProductOrderWarn.DefaultValue = System.Convert.DBNull
            Me.columnProductOrderWarn.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductOrderWarn.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductOrderWarn.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductOrderWarn.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Description", "Product Order Warn")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Length", "1")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductOrderWarn.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductOrderWarn.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductOrderWarn.ExtendedProperties.Add("Deklarit.InternalName", "ProductOrderWarn")
            Me.Columns.Add(Me.columnProductOrderWarn)
            ' ProductCustomText1, ordinal 62, is the first of five optional free-text columns. Its
            ' limit is 20 characters, so the 21-character "ABCDEFGHIJKLMNOPQRSTU" is rejected on
            ' assignment.
            Me.columnProductCustomText1 = New Global.System.Data.DataColumn("ProductCustomText1", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductCustomText1.AllowDBNull = true
            Me.columnProductCustomText1.Caption = "Product Custom Text1"
            Me.columnProductCustomText1.MaxLength = 20
            Me.columnProductCustomText1.DefaultValue = System.Convert.DBNull
            Me.columnProductCustomText1.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCustomText1.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCustomText1.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCustomText1.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCustomText1.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCustomText1.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductCustomText1.ExtendedProperties.Add("Description", "Product Custom Text1")
            Me.columnProductCustomText1.ExtendedProperties.Add("Length", "20")
            Me.columnProductCustomText1.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductCustomText1.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCustomText1.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCustomText1.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCustomText1.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCustomText1.ExtendedProperties.Add("Deklarit.InternalName", "ProductCustomText1")
            Me.Columns.Add(Me.columnProductCustomText1)
            ' ProductCustomText2, ordinal 63, sets no MaxLength, so like ProductDescription it
            ' keeps the unlimited default of -1. It accepts text longer than the 500 named in its
            ' "Length" entry, whereas the other four custom texts are capped.
            Me.columnProductCustomText2 = New Global.System.Data.DataColumn("ProductCustomText2", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductCustomText2.AllowDBNull = true
            Me.columnProductCustomText2.Caption = "Product Custom Text2"
            Me.columnProductCustomText2.DefaultValue = System.Convert.DBNull
            Me.columnProductCustomText2.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCustomText2.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCustomText2.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCustomText2.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCustomText2.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCustomText2.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductCustomText2.ExtendedProperties.Add("Description", "Product Custom Text2")
            Me.columnProductCustomText2.ExtendedProperties.Add("Length", "500")
            Me.columnProductCustomText2.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductCustomText2.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCustomText2.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCustomText2.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCustomText2.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCustomText2.ExtendedProperties.Add("Deklarit.InternalName", "ProductCustomText2")
            Me.Columns.Add(Me.columnProductCustomText2)
            ' ProductCustomText3, ordinal 64, and the two columns after it share a 50-character
            ' limit, wider than the 20 allowed for ProductCustomText1. All of them start as DBNull
            ' and may stay that way.
            Me.columnProductCustomText3 = New Global.System.Data.DataColumn("ProductCustomText3", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductCustomText3.AllowDBNull = true
            Me.columnProductCustomText3.Caption = "Product Custom Text3"
            Me.columnProductCustomText3.MaxLength = 50
            Me.columnProductCustomText3.DefaultValue = System.Convert.DBNull
            Me.columnProductCustomText3.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCustomText3.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCustomText3.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCustomText3.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCustomText3.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCustomText3.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductCustomText3.ExtendedProperties.Add("Description", "Product Custom Text3")
            Me.columnProductCustomText3.ExtendedProperties.Add("Length", "50")
            Me.columnProductCustomText3.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductCustomText3.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCustomText3.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCustomText3.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCustomText3.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCustomText3.ExtendedProperties.Add("Deklarit.InternalName", "ProductCustomText3")
            Me.Columns.Add(Me.columnProductCustomText3)
            ' ProductCustomText4, ordinal 65: this schema gives the custom text slots no
            ' distinguishing rule beyond their names, ordinals and limits. What each slot holds is
            ' decided by the code that reads and writes it.
            Me.columnProductCustomText4 = New Global.System.Data.DataColumn("ProductCustomText4", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductCustomText4.AllowDBNull = true
            Me.columnProductCustomText4.Caption = "Product Custom Text4"
            Me.columnProductCustomText4.MaxLength = 50
            Me.columnProductCustomText4.DefaultValue = System.Convert.DBNull
            Me.columnProductCustomText4.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCustomText4.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCustomText4.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCustomText4.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCustomText4.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCustomText4.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductCustomText4.ExtendedProperties.Add("Description", "Product Custom Text4")
            Me.columnProductCustomText4.ExtendedProperties.Add("Length", "50")
            Me.columnProductCustomText4.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductCustomText4.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCustomText4.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCustomText4.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCustomText4.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCustomText4.ExtendedProperties.Add("Deklarit.InternalName", "ProductCustomText4")
            Me.Columns.Add(Me.columnProductCustomText4)
            ' ProductCustomText5, ordinal 66: a 50-character value is stored and a 51-character
            ' one is rejected. While the value is still DBNull, WriteXml leaves it out of the
            ' row's XML.
            Me.columnProductCustomText5 = New Global.System.Data.DataColumn("ProductCustomText5", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductCustomText5.AllowDBNull = true
            Me.columnProductCustomText5.Caption = "Product Custom Text5"
            Me.columnProductCustomText5.MaxLength = 50
            Me.columnProductCustomText5.DefaultValue = System.Convert.DBNull
            Me.columnProductCustomText5.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCustomText5.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCustomText5.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCustomText5.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCustomText5.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCustomText5.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductCustomText5.ExtendedProperties.Add("Description", "Product Custom Text5")
            Me.columnProductCustomText5.ExtendedProperties.Add("Length", "50")
            Me.columnProductCustomText5.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductCustomText5.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCustomText5.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCustomText5.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCustomText5.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCustomText5.ExtendedProperties.Add("Deklarit.InternalName", "ProductCustomText5")
            Me.Columns.Add(Me.columnProductCustomText5)
            ' ProductReplacementCode1, ordinal 67, has the same 16-character limit as
            ' ProductPLUCode, so any PLU code fits by length. Nothing in the table requires the
            ' value to match an existing product's ProductPLUCode or to differ from this row's own
            ' code.
            Me.columnProductReplacementCode1 = New Global.System.Data.DataColumn("ProductReplacementCode1", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductReplacementCode1.AllowDBNull = true
            Me.columnProductReplacementCode1.Caption = "Product Replacement Code1"
            Me.columnProductReplacementCode1.MaxLength = 16
            Me.columnProductReplacementCode1.DefaultValue = System.Convert.DBNull
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Description", "Product Replacement Code1")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Length", "16")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductReplacementCode1.ExtendedProperties.Add("Deklarit.InternalName", "ProductReplacementCode1")
            Me.Columns.Add(Me.columnProductReplacementCode1)
            ' ProductReplacementCode2, ordinal 68, follows the same rules. The two replacement
            ' codes are not unique, so they may even hold the same value on one row.
            Me.columnProductReplacementCode2 = New Global.System.Data.DataColumn("ProductReplacementCode2", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnProductReplacementCode2.AllowDBNull = true
            Me.columnProductReplacementCode2.Caption = "Product Replacement Code2"
            Me.columnProductReplacementCode2.MaxLength = 16
            Me.columnProductReplacementCode2.DefaultValue = System.Convert.DBNull
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Description", "Product Replacement Code2")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Length", "16")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductReplacementCode2.ExtendedProperties.Add("Deklarit.InternalName", "ProductReplacementCode2")
            Me.Columns.Add(Me.columnProductReplacementCode2)
            ' ProductCurrentQTY, ordinal 69, is an optional Decimal that starts as DBNull, so a
            ' new product reports no quantity rather than zero until code assigns one. The table
            ' accepts fractional and negative amounts alike, such as 2.5 or -3.
            Me.columnProductCurrentQTY = New Global.System.Data.DataColumn("ProductCurrentQTY", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            ' Because unset quantities stay DBNull, Compute("Sum(ProductCurrentQTY)",
            ' "ProductInactive = false") skips them: quantities of 4, 6 and one unset value sum to
            ' 10.
            Me.columnProductCurrentQTY.AllowDBNull = true
            Me.columnProductCurrentQTY.Caption = "Product Current QTY"
            Me.columnProductCurrentQTY.DefaultValue = System.Convert.DBNull
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Description", "Product Current QTY")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Length", "5")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Decimals", "2")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.InternalName", "ProductCurrentQTY")
            Me.Columns.Add(Me.columnProductCurrentQTY)
            ' ProductCurrentWeight, ordinal 70, is the last column and mirrors ProductCurrentQTY:
            ' optional and DBNull when a row is created. No expression ties it to ProductWeight or
            ' ProductWeightBased, so the table itself keeps no consistency between them.
            Me.columnProductCurrentWeight = New Global.System.Data.DataColumn("ProductCurrentWeight", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnProductCurrentWeight.AllowDBNull = true
            Me.columnProductCurrentWeight.Caption = "Product Current Weight"
            Me.columnProductCurrentWeight.DefaultValue = System.Convert.DBNull
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Description", "Product Current Weight")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Length", "5")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Decimals", "2")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.InternalName", "ProductCurrentWeight")
            Me.Columns.Add(Me.columnProductCurrentWeight)
            ' The primary key is set only after every column has been added, because PrimaryKey
            ' requires its columns to belong to this table already. With ProductID as the key,
            ' Rows.Find looks rows up by it: after three products are created locally,
            ' Rows.Find(-2) returns the second one, and an absent key returns Nothing.
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.columnProductID}
            Me.ExtendedProperties.Add("ParentLvl", "")
            ' Table-level ExtendedProperties work like the column-level ones: plain strings that
            ' ADO.NET keeps on the table but ignores, each key allowed only once. "LevelName" and
            ' "Description" both read "Product" and are separate entries.
            Me.ExtendedProperties.Add("LevelName", "Product")
            Me.ExtendedProperties.Add("Description", "Product")
            ' This flag is stored as "True" with a capital letter, whereas the column-level flags
            ' use lowercase "true". Code that compares these strings case-sensitively sees
            ' different text, so the exact spelling matters to any reader of them.
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub
        
    End Class
    
End Class
