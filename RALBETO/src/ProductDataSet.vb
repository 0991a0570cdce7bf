Imports System
Imports System.Data
Imports DeklaritLibrary


Partial Public Class ProductDataSet
    Inherits System.Data.DataSet

    Partial Public Class ProductDataTable
        Inherits System.Data.DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Typed ADO.NET table for product rows: each public column field caches a DataColumn
        ''' looked up by name in InitVars, the read-only column properties hand those fields out,
        ''' and the row methods add, index, find and enumerate rows through the base Rows
        ''' collection. InitVars must run on a table whose Columns collection already holds these
        ''' names, and Clone runs it again on the copy so the copy's fields refer to its own
        ''' columns. AddProductRow fills every editable column by column name and leaves ProductID
        ''' and the description columns to their column defaults. FindByProductID looks rows up
        ''' through the table's primary key, with ProductID as the only key value.
        ''' </summary>
        Public columnProductID As DataColumn

        ''' <summary>
        ''' AddProductRow takes the PLU code as a String, so it is written as text rather than as a
        ''' number.
        ''' </summary>
        Public columnProductPLUCode As DataColumn

        ''' <summary>
        ''' AddProductRow takes the barcode as a Long, so the value written is numeric: a barcode
        ''' written as 0012345678905 goes in as 12345678905, and leading zeros are not part of the
        ''' value.
        ''' </summary>
        Public columnProductEANBarcode As DataColumn

        Public columnProductAccountingCode As DataColumn

        Public columnProductCustomerCode As DataColumn

        Public columnProductDescription As DataColumn

        Public columnProductBrandName As DataColumn

        ''' <summary>
        ''' The column name is used exactly as spelled here and in the "CyhperType" string in
        ''' AddProductRow and InitVars. Renaming it means changing all three places, or the by-name
        ''' lookups stop matching.
        ''' </summary>
        Public columnCyhperType As DataColumn

        ''' <summary>
        ''' AddProductRow passes this as a Short, so only values from -32768 to 32767 can reach the
        ''' column through that method.
        ''' </summary>
        Public columnCompanyTypeID As DataColumn

        ''' <summary>
        ''' AddProductRow never writes this column, nor ProductType, ProductPackaging,
        ''' ProductLocationDescription, ProductAreaDescription, ProductGroupDescription,
        ''' SpecieDescription or UnitOfMeasureDescription. A row added that way holds each column's
        ''' default, which is DBNull unless a DefaultValue is set.
        ''' </summary>
        Public columnCompanyTypeDesc As DataColumn

        Public columnProductTypeID As DataColumn

        ''' <summary>
        ''' This arrives as a String in AddProductRow, unlike ProductTypeID, which arrives as an
        ''' Integer.
        ''' </summary>
        Public columnProductTypeOrder As DataColumn

        Public columnProductType As DataColumn

        Public columnProductPackagingID As DataColumn

        Public columnProductPackaging As DataColumn

        Public columnProductLocationID As DataColumn

        Public columnProductLocationDescription As DataColumn

        Public columnProductAreaID As DataColumn

        Public columnProductAreaDescription As DataColumn

        Public columnProductGroupID As DataColumn

        Public columnProductGroupDescription As DataColumn

        ''' <summary>
        ''' Like CompanyTypeID, SpecieCode is passed as a Short, while the other ID columns are
        ''' passed as Integer.
        ''' </summary>
        Public columnSpecieCode As DataColumn

        Public columnSpecieDescription As DataColumn

        Public columnUnitOfMeasureID As DataColumn

        Public columnUnitOfMeasureDescription As DataColumn

        Public columnProductInactive As DataColumn

        ''' <summary>
        ''' AddProductRow takes ProductTax as a Boolean, so it holds a yes/no flag rather than a
        ''' rate or an amount.
        ''' </summary>
        Public columnProductTax As DataColumn

        Public columnProductCost As DataColumn

        Public columnProductPrice As DataColumn

        ''' <summary>
        ''' PriceLvl1 to PriceLvl30 are thirty separate Decimal columns, each with its own field.
        ''' Adding a level means adding a field, an InitVars line, an AddProductRow parameter and
        ''' its assignment.
        ''' </summary>
        Public columnPriceLvl1 As DataColumn

        Public columnPriceLvl2 As DataColumn

        Public columnPriceLvl3 As DataColumn

        Public columnPriceLvl4 As DataColumn

        Public columnPriceLvl5 As DataColumn

        Public columnPriceLvl6 As DataColumn

        Public columnPriceLvl7 As DataColumn

        Public columnPriceLvl8 As DataColumn

        Public columnPriceLvl9 As DataColumn

        Public columnPriceLvl10 As DataColumn

        Public columnPriceLvl11 As DataColumn

        Public columnPriceLvl12 As DataColumn

        Public columnPriceLvl13 As DataColumn

        Public columnPriceLvl14 As DataColumn

        Public columnPriceLvl15 As DataColumn

        Public columnPriceLvl16 As DataColumn

        Public columnPriceLvl17 As DataColumn

        Public columnPriceLvl18 As DataColumn

        Public columnPriceLvl19 As DataColumn

        Public columnPriceLvl20 As DataColumn

        Public columnPriceLvl21 As DataColumn

        Public columnPriceLvl22 As DataColumn

        Public columnPriceLvl23 As DataColumn

        Public columnPriceLvl24 As DataColumn

        Public columnPriceLvl25 As DataColumn

        Public columnPriceLvl26 As DataColumn

        Public columnPriceLvl27 As DataColumn

        Public columnPriceLvl28 As DataColumn

        Public columnPriceLvl29 As DataColumn

        Public columnPriceLvl30 As DataColumn

        ''' <summary>
        ''' ProductWeightBased (Boolean) and ProductWeight (Decimal) are written independently by
        ''' AddProductRow, and nothing here checks that one agrees with the other.
        ''' </summary>
        Public columnProductWeightBased As DataColumn

        Public columnProductWeight As DataColumn

        Public columnProductOrderWarn As DataColumn

        ''' <summary>
        ''' All five custom text columns are filled from String arguments. Passing Nothing stores
        ''' DBNull only if the column allows nulls.
        ''' </summary>
        Public columnProductCustomText1 As DataColumn

        Public columnProductCustomText2 As DataColumn

        Public columnProductCustomText3 As DataColumn

        Public columnProductCustomText4 As DataColumn

        Public columnProductCustomText5 As DataColumn

        ''' <summary>
        ''' Replacement codes are plain strings. The shown methods never compare them with
        ''' ProductPLUCode or with other rows.
        ''' </summary>
        Public columnProductReplacementCode1 As DataColumn

        Public columnProductReplacementCode2 As DataColumn

        ''' <summary>
        ''' The shown methods write ProductCurrentQTY and ProductCurrentWeight only when a row is
        ''' added through AddProductRow.
        ''' </summary>
        Public columnProductCurrentQTY As DataColumn

        Public columnProductCurrentWeight As DataColumn
        

        ''' <summary>
        ''' All four events use ProductRowChangeEventHandler. They sit alongside the base DataTable
        ''' RowChanged, RowChanging, RowDeleted and RowDeleting events rather than replacing them.
        ''' </summary>
        Public Event ProductRowChanged As ProductRowChangeEventHandler

        Public Event ProductRowChanging As ProductRowChangeEventHandler

        Public Event ProductRowDeleted As ProductRowChangeEventHandler

        Public Event ProductRowDeleting As ProductRowChangeEventHandler

        ''' <summary>
        ''' Returns the field set by InitVars, which is Nothing before InitVars runs or if the table
        ''' has no column of that name. The same holds for every column property below.
        ''' </summary>
        Public ReadOnly Property PriceLvl28Column() As DataColumn
            Get
                Return Me.columnPriceLvl28
            End Get
        End Property

        Public ReadOnly Property PriceLvl29Column() As DataColumn
            Get
                Return Me.columnPriceLvl29
            End Get
        End Property

        Public ReadOnly Property PriceLvl30Column() As DataColumn
            Get
                Return Me.columnPriceLvl30
            End Get
        End Property

        ''' <summary>
        ''' Gives callers the DataColumn object itself, so they can read its DataType or use it with
        ''' row indexers without repeating the column name string.
        ''' </summary>
        Public ReadOnly Property ProductWeightBasedColumn() As DataColumn
            Get
                Return Me.columnProductWeightBased
            End Get
        End Property

        Public ReadOnly Property ProductWeightColumn() As DataColumn
            Get
                Return Me.columnProductWeight
            End Get
        End Property

        Public ReadOnly Property ProductOrderWarnColumn() As DataColumn
            Get
                Return Me.columnProductOrderWarn
            End Get
        End Property

        Public ReadOnly Property ProductCustomText1Column() As DataColumn
            Get
                Return Me.columnProductCustomText1
            End Get
        End Property

        Public ReadOnly Property ProductCustomText2Column() As DataColumn
            Get
                Return Me.columnProductCustomText2
            End Get
        End Property

        Public ReadOnly Property ProductCustomText3Column() As DataColumn
            Get
                Return Me.columnProductCustomText3
            End Get
        End Property

        Public ReadOnly Property ProductCustomText4Column() As DataColumn
            Get
                Return Me.columnProductCustomText4
            End Get
        End Property

        Public ReadOnly Property ProductCustomText5Column() As DataColumn
            Get
                Return Me.columnProductCustomText5
            End Get
        End Property

        Public ReadOnly Property ProductReplacementCode1Column() As DataColumn
            Get
                Return Me.columnProductReplacementCode1
            End Get
        End Property

        Public ReadOnly Property ProductReplacementCode2Column() As DataColumn
            Get
                Return Me.columnProductReplacementCode2
            End Get
        End Property

        Public ReadOnly Property ProductCurrentQTYColumn() As DataColumn
            Get
                Return Me.columnProductCurrentQTY
            End Get
        End Property

        Public ReadOnly Property ProductCurrentWeightColumn() As DataColumn
            Get
                Return Me.columnProductCurrentWeight
            End Get
        End Property

        ''' <summary>
        ''' Zero-based: with three rows, indexes 0 to 2 are valid, and 3 makes Rows(index) throw
        ''' IndexOutOfRangeException. A row that is not a ProductRow makes the CType throw
        ''' InvalidCastException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As ProductRow
            Get
                Return CType(Me.Rows(index), ProductRow)
            End Get
        End Property

        ''' <summary>
        ''' Adds an existing row, such as one from NewRow that the caller has already filled.
        ''' Rows.Add throws if the row belongs to another table or is already in this one.
        ''' </summary>
        Public Overloads Sub AddProductRow(ByVal row As ProductRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Arguments map one-to-one, in declaration order, onto the columns written below.
        ''' ProductID is not a parameter, so its value comes from the column itself, for example an
        ''' auto-increment seed.
        ''' </summary>
        Public Overloads Function AddProductRow(ByVal productPLUCode As String, ByVal productEANBarcode As Long, ByVal productAccountingCode As String, ByVal productCustomerCode As String, ByVal productDescription As String, ByVal productBrandName As String, ByVal cyhperType As String, ByVal companyTypeID As Short, ByVal productTypeID As Integer, ByVal productTypeOrder As String, ByVal productPackagingID As Integer, ByVal productLocationID As Integer, ByVal productAreaID As Integer, ByVal productGroupID As Integer, ByVal specieCode As Short, ByVal unitOfMeasureID As Integer, ByVal productInactive As Boolean, ByVal productTax As Boolean, ByVal productCost As Decimal, ByVal productPrice As Decimal, ByVal priceLvl1 As Decimal, ByVal priceLvl2 As Decimal, ByVal priceLvl3 As Decimal, ByVal priceLvl4 As Decimal, ByVal priceLvl5 As Decimal, ByVal priceLvl6 As Decimal, ByVal priceLvl7 As Decimal, ByVal priceLvl8 As Decimal, ByVal priceLvl9 As Decimal, ByVal priceLvl10 As Decimal, ByVal priceLvl11 As Decimal, ByVal priceLvl12 As Decimal, ByVal priceLvl13 As Decimal, ByVal priceLvl14 As Decimal, ByVal priceLvl15 As Decimal, ByVal priceLvl16 As Decimal, ByVal priceLvl17 As Decimal, ByVal priceLvl18 As Decimal, ByVal priceLvl19 As Decimal, ByVal priceLvl20 As Decimal, ByVal priceLvl21 As Decimal, ByVal priceLvl22 As Decimal, ByVal priceLvl23 As Decimal, ByVal priceLvl24 As Decimal, ByVal priceLvl25 As Decimal, ByVal priceLvl26 As Decimal, ByVal priceLvl27 As Decimal, ByVal priceLvl28 As Decimal, ByVal priceLvl29 As Decimal, ByVal priceLvl30 As Decimal, ByVal productWeightBased As Boolean, ByVal productWeight As Decimal, ByVal productOrderWarn As Boolean, ByVal productCustomText1 As String, ByVal productCustomText2 As String, ByVal productCustomText3 As String, ByVal productCustomText4 As String, ByVal productCustomText5 As String, ByVal productReplacementCode1 As String, ByVal productReplacementCode2 As String, ByVal productCurrentQTY As Decimal, ByVal productCurrentWeight As Decimal) As ProductRow
            ' NewRow makes a detached row with column defaults already applied. The cast throws
            ' InvalidCastException if the table's row type is not ProductRow.
            Dim rowProductRow As ProductRow = CType(Me.NewRow, ProductRow)
            ' Each column is set by name. A name missing from Columns throws ArgumentException at
            ' that line and leaves the row detached, so nothing is added.
            rowProductRow.Item("ProductPLUCode") = productPLUCode
            rowProductRow.Item("ProductEANBarcode") = productEANBarcode
            rowProductRow.Item("ProductAccountingCode") = productAccountingCode
            rowProductRow.Item("ProductCustomerCode") = productCustomerCode
            rowProductRow.Item("ProductDescription") = productDescription
            rowProductRow.Item("ProductBrandName") = productBrandName
            ' This is the same spelling used by the field and by InitVars. A mismatch here would
            ' throw on every call.
            rowProductRow.Item("CyhperType") = cyhperType
            rowProductRow.Item("CompanyTypeID") = companyTypeID
            rowProductRow.Item("ProductTypeID") = productTypeID
            rowProductRow.Item("ProductTypeOrder") = productTypeOrder
            rowProductRow.Item("ProductPackagingID") = productPackagingID
            rowProductRow.Item("ProductLocationID") = productLocationID
            rowProductRow.Item("ProductAreaID") = productAreaID
            rowProductRow.Item("ProductGroupID") = productGroupID
            rowProductRow.Item("SpecieCode") = specieCode
            rowProductRow.Item("UnitOfMeasureID") = unitOfMeasureID
            rowProductRow.Item("ProductInactive") = productInactive
            rowProductRow.Item("ProductTax") = productTax
            rowProductRow.Item("ProductCost") = productCost
            rowProductRow.Item("ProductPrice") = productPrice
            ' The thirty price levels are copied straight across. No relation to ProductCost,
            ' ProductPrice or each other is checked.
            rowProductRow.Item("PriceLvl1") = priceLvl1
            rowProductRow.Item("PriceLvl2") = priceLvl2
            rowProductRow.Item("PriceLvl3") = priceLvl3
            rowProductRow.Item("PriceLvl4") = priceLvl4
            rowProductRow.Item("PriceLvl5") = priceLvl5
            rowProductRow.Item("PriceLvl6") = priceLvl6
            rowProductRow.Item("PriceLvl7") = priceLvl7
            rowProductRow.Item("PriceLvl8") = priceLvl8
            rowProductRow.Item("PriceLvl9") = priceLvl9
            rowProductRow.Item("PriceLvl10") = priceLvl10
            rowProductRow.Item("PriceLvl11") = priceLvl11
            rowProductRow.Item("PriceLvl12") = priceLvl12
            rowProductRow.Item("PriceLvl13") = priceLvl13
            rowProductRow.Item("PriceLvl14") = priceLvl14
            rowProductRow.Item("PriceLvl15") = priceLvl15
            rowProductRow.Item("PriceLvl16") = priceLvl16
            rowProductRow.Item("PriceLvl17") = priceLvl17
            rowProductRow.Item("PriceLvl18") = priceLvl18
            rowProductRow.Item("PriceLvl19") = priceLvl19
            rowProductRow.Item("PriceLvl20") = priceLvl20
            rowProductRow.Item("PriceLvl21") = priceLvl21
            rowProductRow.Item("PriceLvl22") = priceLvl22
            rowProductRow.Item("PriceLvl23") = priceLvl23
            rowProductRow.Item("PriceLvl24") = priceLvl24
            rowProductRow.Item("PriceLvl25") = priceLvl25
            rowProductRow.Item("PriceLvl26") = priceLvl26
            rowProductRow.Item("PriceLvl27") = priceLvl27
            rowProductRow.Item("PriceLvl28") = priceLvl28
            rowProductRow.Item("PriceLvl29") = priceLvl29
            rowProductRow.Item("PriceLvl30") = priceLvl30
            rowProductRow.Item("ProductWeightBased") = productWeightBased
            rowProductRow.Item("ProductWeight") = productWeight
            rowProductRow.Item("ProductOrderWarn") = productOrderWarn
            rowProductRow.Item("ProductCustomText1") = productCustomText1
            rowProductRow.Item("ProductCustomText2") = productCustomText2
            rowProductRow.Item("ProductCustomText3") = productCustomText3
            rowProductRow.Item("ProductCustomText4") = productCustomText4
            rowProductRow.Item("ProductCustomText5") = productCustomText5
            rowProductRow.Item("ProductReplacementCode1") = productReplacementCode1
            rowProductRow.Item("ProductReplacementCode2") = productReplacementCode2
            rowProductRow.Item("ProductCurrentQTY") = productCurrentQTY
            rowProductRow.Item("ProductCurrentWeight") = productCurrentWeight
            ' Adding runs the table's constraints. A duplicate primary key throws
            ' ConstraintException, and a DBNull in a column that disallows nulls throws
            ' NoNullAllowedException. In both cases the row is not added and is not returned.
            Me.Rows.Add(rowProductRow)
            ' The returned row is the one now in Rows, so the caller can read its generated
            ' ProductID from it.
            Return rowProductRow
        End Function

        ''' <summary>
        ''' Example: FindByProductID(42) returns the row whose key is 42, or Nothing if no row has
        ''' that key.
        ''' </summary>
        Public Function FindByProductID(ByVal productID As Integer) As ProductRow
            ' Rows.Find needs a primary key on the table and throws MissingPrimaryKeyException
            ' without one. The one-element array means the key must be a single column, ProductID.
            Return CType(Me.Rows.Find(New Object() {productID}), ProductRow)
        End Function

        ''' <summary>
        ''' Enumerates Rows directly, so a For Each over the table gives the rows in Rows order as
        ''' Object. Adding or removing rows during the loop makes the enumerator throw.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Copies the schema only, with no rows. The copy's column fields then have to be bound to
        ''' the copy's own columns.
        ''' </summary>
        Public Overrides Function Clone() As System.Data.DataTable
            ' The cast relies on the base Clone creating an instance of this same table type and
            ' throws InvalidCastException otherwise.
            Dim cln As ProductDataTable = CType(MyBase.Clone, ProductDataTable)
            ' Without this call, the clone's column fields would not refer to the clone's own
            ' DataColumn objects, so its column properties could not be used with the clone's
            ' rows.
            cln.InitVars()
            ' The clone is returned typed as DataTable, so callers must cast it back to
            ' ProductDataTable to reach the typed members.
            Return cln
        End Function

        ''' <summary>
        ''' Binds every field by looking up its column name in the base Columns collection. This
        ''' must run after the columns exist, and again on any copy, as Clone does.
        ''' </summary>
        Friend Sub InitVars()
            ' The string indexer on Columns returns Nothing for an unknown name instead of
            ' throwing, so a wrong name leaves its field, and its property, set to Nothing without
            ' any error.
            Me.columnProductID = MyBase.Columns("ProductID")
            Me.columnProductPLUCode = MyBase.Columns("ProductPLUCode")
            Me.columnProductEANBarcode = MyBase.Columns("ProductEANBarcode")
            Me.columnProductAccountingCode = MyBase.Columns("ProductAccountingCode")
            Me.columnProductCustomerCode = MyBase.Columns("ProductCustomerCode")
            Me.columnProductDescription = MyBase.Columns("ProductDescription")
            Me.columnProductBrandName = MyBase.Columns("ProductBrandName")
            Me.columnCyhperType = MyBase.Columns("CyhperType")
            Me.columnCompanyTypeID = MyBase.Columns("CompanyTypeID")
            Me.columnCompanyTypeDesc = MyBase.Columns("CompanyTypeDesc")
            Me.columnProductTypeID = MyBase.Columns("ProductTypeID")
            Me.columnProductTypeOrder = MyBase.Columns("ProductTypeOrder")
            Me.columnProductType = MyBase.Columns("ProductType")
            Me.columnProductPackagingID = MyBase.Columns("ProductPackagingID")
            Me.columnProductPackaging = MyBase.Columns("ProductPackaging")
            Me.columnProductLocationID = MyBase.Columns("ProductLocationID")
            Me.columnProductLocationDescription = MyBase.Columns("ProductLocationDescription")
            Me.columnProductAreaID = MyBase.Columns("ProductAreaID")
            Me.columnProductAreaDescription = MyBase.Columns("ProductAreaDescription")
            Me.columnProductGroupID = MyBase.Columns("ProductGroupID")
            Me.columnProductGroupDescription = MyBase.Columns("ProductGroupDescription")
            Me.columnSpecieCode = MyBase.Columns("SpecieCode")
            Me.columnSpecieDescription = MyBase.Columns("SpecieDescription")
            Me.columnUnitOfMeasureID = MyBase.Columns("UnitOfMeasureID")
            Me.columnUnitOfMeasureDescription = MyBase.Columns("UnitOfMeasureDescription")
            Me.columnProductInactive = MyBase.Columns("ProductInactive")
            Me.columnProductTax = MyBase.Columns("ProductTax")
            Me.columnProductCost = MyBase.Columns("ProductCost")
            Me.columnProductPrice = MyBase.Columns("ProductPrice")
            Me.columnPriceLvl1 = MyBase.Columns("PriceLvl1")
            Me.columnPriceLvl2 = MyBase.Columns("PriceLvl2")
            Me.columnPriceLvl3 = MyBase.Columns("PriceLvl3")
            Me.columnPriceLvl4 = MyBase.Columns("PriceLvl4")
            Me.columnPriceLvl5 = MyBase.Columns("PriceLvl5")
            Me.columnPriceLvl6 = MyBase.Columns("PriceLvl6")
            Me.columnPriceLvl7 = MyBase.Columns("PriceLvl7")
            Me.columnPriceLvl8 = MyBase.Columns("PriceLvl8")
            Me.columnPriceLvl9 = MyBase.Columns("PriceLvl9")
            Me.columnPriceLvl10 = MyBase.Columns("PriceLvl10")
            Me.columnPriceLvl11 = MyBase.Columns("PriceLvl11")
            Me.columnPriceLvl12 = MyBase.Columns("PriceLvl12")
            Me.columnPriceLvl13 = MyBase.Columns("PriceLvl13")
            Me.columnPriceLvl14 = MyBase.Columns("PriceLvl14")
            Me.columnPriceLvl15 = MyBase.Columns("PriceLvl15")
            Me.columnPriceLvl16 = MyBase.Columns("PriceLvl16")
            Me.columnPriceLvl17 = MyBase.Columns("PriceLvl17")
            Me.columnPriceLvl18 = MyBase.Columns("PriceLvl18")
            Me.columnPriceLvl19 = MyBase.Columns("PriceLvl19")
            Me.columnPriceLvl20 = MyBase.Columns("PriceLvl20")
            Me.columnPriceLvl21 = MyBase.Columns("PriceLvl21")
            Me.columnPriceLvl22 = MyBase.Columns("PriceLvl22")
            Me.columnPriceLvl23 = MyBase.Columns("PriceLvl23")
            Me.columnPriceLvl24 = MyBase.Columns("PriceLvl24")
            Me.columnPriceLvl25 = MyBase.Columns("PriceLvl25")
            Me.columnPriceLvl26 = MyBase.Columns("PriceLvl26")
            Me.columnPriceLvl27 = MyBase.Columns("PriceLvl27")
            Me.columnPriceLvl28 = MyBase.Columns("PriceLvl28")
            Me.columnPriceLvl29 = MyBase.Columns("PriceLvl29")
            Me.columnPriceLvl30 = MyBase.Columns("PriceLvl30")
            Me.columnProductWeightBased = MyBase.Columns("ProductWeightBased")
            Me.columnProductWeight = MyBase.Columns("ProductWeight")
            Me.columnProductOrderWarn = MyBase.Columns("ProductOrderWarn")
            Me.columnProductCustomText1 = MyBase.Columns("ProductCustomText1")
            Me.columnProductCustomText2 = MyBase.Columns("ProductCustomText2")
            Me.columnProductCustomText3 = MyBase.Columns("ProductCustomText3")
            Me.columnProductCustomText4 = MyBase.Columns("ProductCustomText4")
            Me.columnProductCustomText5 = MyBase.Columns("ProductCustomText5")
            Me.columnProductReplacementCode1 = MyBase.Columns("ProductReplacementCode1")
            Me.columnProductReplacementCode2 = MyBase.Columns("ProductReplacementCode2")
            Me.columnProductCurrentQTY = MyBase.Columns("ProductCurrentQTY")
            ' This is the last binding. Once every name has been looked up, each field refers to a
            ' column of this table instance.
            Me.columnProductCurrentWeight = MyBase.Columns("ProductCurrentWeight")
        End Sub

    End Class

End Class
