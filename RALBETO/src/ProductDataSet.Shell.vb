' Builds the typed in-memory data set for products and their per-company price exceptions: a
' Product table and a ProductException table joined by the Product_ProductException relation on
' ProductID. The set's constructor runs InitClass. InitClass creates each table, and each table's
' constructor names it and runs the table's own InitClass to build its columns. InitClass then
' adds both tables to Tables and only after that adds the relation, because the relation takes the
' ProductID column objects of both tables. Each column field is set once during construction, and
' the Column properties return those same objects. NewRowFromBuilder makes every exception row a
' ProductExceptionRow, which is why the Item indexer's cast holds.
Option Strict Off
Option Explicit On

''' <summary>
''' The shell of the Product data set: the set with its Product and ProductException tables and
''' the Product_ProductException relation, the Product table's constructor, Count and the column
''' properties its other parts lack, and the whole ProductException table. The numbered parts
''' hold the Product table's fields, InitClass and row members, and the row classes.
''' </summary>
Partial Public Class ProductDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Assigned once in InitClass and never replaced, so Product always returns the same instance
    ''' that sits in Tables and that the relation's parent column belongs to.
    ''' </summary>
    Private tableProduct As ProductDataTable
    ''' <summary>
    ''' Assigned once in InitClass, so ProductException always returns the table whose ProductID
    ''' column is the child side of the relation.
    ''' </summary>
    Private tableProductException As ProductExceptionDataTable

    ''' <summary>
    ''' Builds both tables and their relation, so a new set is empty but complete.
    ''' </summary>
    Public Sub New()
        ' The base DataSet has to be built first, because InitClass sets its DataSetName and
        ' Namespace and fills its Tables and Relations collections.
        MyBase.New()
        Me.InitClass()
    End Sub

    ''' <summary>
    ''' Content visibility makes the designer serialize the table's contents rather than a reference
    ''' to the table object itself.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Product() As ProductDataTable
        Get
            ' Never Nothing once the constructor has returned, because InitClass always assigns
            ' the field.
            Return Me.tableProduct
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ProductException() As ProductExceptionDataTable
        Get
            Return Me.tableProductException
        End Get
    End Property

    ''' <summary>
    ''' Adds the two tables, then relates them on ProductID. The relation's foreign key cascades a
    ''' new product's key, once the adapter has stored the product, to its exception rows.
    ''' </summary>
    Private Sub InitClass()
        ' DataSetName and Namespace become the root element name and namespace when the set is
        ' written to or read from XML.
        Me.DataSetName = "ProductDataSet"
        Me.Namespace = "http://www.tempuri.org/Product"
        ' Both tables must be in Tables before the relation is added, because Relations.Add needs
        ' parent and child columns that belong to tables of this set.
        Me.tableProduct = New ProductDataTable()
        Me.Tables.Add(Me.tableProduct)
        Me.tableProductException = New ProductExceptionDataTable()
        Me.Tables.Add(Me.tableProductException)
        ' Adding the relation with only column arrays also creates the constraints: a unique
        ' constraint on Product.ProductID and a foreign key on ProductException.ProductID. While
        ' EnforceConstraints is on, an exception row with ProductID 7 can only be added when a
        ' Product row with ProductID 7 exists.
        Me.Relations.Add("Product_ProductException", New Global.System.Data.DataColumn() {Me.tableProduct.ProductIDColumn}, New Global.System.Data.DataColumn() {Me.tableProductException.ProductIDColumn})
        ' Nested makes XML output place each product's exception rows inside that product's
        ' element rather than as sibling elements, and XML read back is expected in the same
        ' shape.
        Me.Relations("Product_ProductException").Nested = True
    End Sub

    Partial Public Class ProductDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        ''' <summary>
        ''' Names the table Product, the name the relations and lookups use, and builds its columns
        ''' through InitClass.
        ''' </summary>
        Friend Sub New()
            ' Because of this name, Tables("Product") returns the same object as the set's Product
            ' property.
            MyBase.New("Product")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Same as Rows.Count, so rows marked Deleted are counted until AcceptChanges.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The set's InitClass passes this column to Relations.Add as the parent key. It must
        ''' already be set when that happens, and it is, because the table constructor runs before
        ''' the relation is built.
        ''' </summary>
        Public ReadOnly Property ProductIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductID
            End Get
        End Property

        Public ReadOnly Property ProductPLUCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductPLUCode
            End Get
        End Property

        Public ReadOnly Property ProductEANBarcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductEANBarcode
            End Get
        End Property

        Public ReadOnly Property ProductAccountingCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductAccountingCode
            End Get
        End Property

        Public ReadOnly Property ProductCustomerCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductCustomerCode
            End Get
        End Property

        Public ReadOnly Property ProductDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductDescription
            End Get
        End Property

        Public ReadOnly Property ProductBrandNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductBrandName
            End Get
        End Property

        ''' <summary>
        ''' The property name follows the field's spelling exactly, so callers must use
        ''' CyhperTypeColumn as written.
        ''' </summary>
        Public ReadOnly Property CyhperTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCyhperType
            End Get
        End Property

        Public ReadOnly Property CompanyTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyTypeID
            End Get
        End Property

        Public ReadOnly Property CompanyTypeDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyTypeDesc
            End Get
        End Property

        Public ReadOnly Property ProductTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductTypeID
            End Get
        End Property

        Public ReadOnly Property ProductTypeOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductTypeOrder
            End Get
        End Property

        Public ReadOnly Property ProductTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductType
            End Get
        End Property

        Public ReadOnly Property ProductPackagingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductPackagingID
            End Get
        End Property

        Public ReadOnly Property ProductPackagingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductPackaging
            End Get
        End Property

        Public ReadOnly Property ProductLocationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductLocationID
            End Get
        End Property

        Public ReadOnly Property ProductLocationDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductLocationDescription
            End Get
        End Property

        Public ReadOnly Property ProductAreaIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductAreaID
            End Get
        End Property

        Public ReadOnly Property ProductAreaDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductAreaDescription
            End Get
        End Property

        Public ReadOnly Property ProductGroupIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductGroupID
            End Get
        End Property

        Public ReadOnly Property ProductGroupDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductGroupDescription
            End Get
        End Property

        Public ReadOnly Property SpecieCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecieCode
            End Get
        End Property

        Public ReadOnly Property SpecieDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecieDescription
            End Get
        End Property

        Public ReadOnly Property UnitOfMeasureIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnitOfMeasureID
            End Get
        End Property

        Public ReadOnly Property UnitOfMeasureDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnitOfMeasureDescription
            End Get
        End Property

        Public ReadOnly Property ProductInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductInactive
            End Get
        End Property

        Public ReadOnly Property ProductTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductTax
            End Get
        End Property

        Public ReadOnly Property ProductCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductCost
            End Get
        End Property

        Public ReadOnly Property ProductPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductPrice
            End Get
        End Property

        ''' <summary>
        ''' PriceLvl1Column through PriceLvl27Column each return their own field, and there is no
        ''' indexed form. A caller that picks a level at run time has to choose among these
        ''' properties itself.
        ''' </summary>
        Public ReadOnly Property PriceLvl1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl1
            End Get
        End Property

        Public ReadOnly Property PriceLvl2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl2
            End Get
        End Property

        Public ReadOnly Property PriceLvl3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl3
            End Get
        End Property

        Public ReadOnly Property PriceLvl4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl4
            End Get
        End Property

        Public ReadOnly Property PriceLvl5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl5
            End Get
        End Property

        Public ReadOnly Property PriceLvl6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl6
            End Get
        End Property

        Public ReadOnly Property PriceLvl7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl7
            End Get
        End Property

        Public ReadOnly Property PriceLvl8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl8
            End Get
        End Property

        Public ReadOnly Property PriceLvl9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl9
            End Get
        End Property

        Public ReadOnly Property PriceLvl10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl10
            End Get
        End Property

        Public ReadOnly Property PriceLvl11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl11
            End Get
        End Property

        Public ReadOnly Property PriceLvl12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl12
            End Get
        End Property

        Public ReadOnly Property PriceLvl13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl13
            End Get
        End Property

        Public ReadOnly Property PriceLvl14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl14
            End Get
        End Property

        Public ReadOnly Property PriceLvl15Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl15
            End Get
        End Property

        Public ReadOnly Property PriceLvl16Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl16
            End Get
        End Property

        Public ReadOnly Property PriceLvl17Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl17
            End Get
        End Property

        Public ReadOnly Property PriceLvl18Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl18
            End Get
        End Property

        Public ReadOnly Property PriceLvl19Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl19
            End Get
        End Property

        Public ReadOnly Property PriceLvl20Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl20
            End Get
        End Property

        Public ReadOnly Property PriceLvl21Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl21
            End Get
        End Property

        Public ReadOnly Property PriceLvl22Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl22
            End Get
        End Property

        Public ReadOnly Property PriceLvl23Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl23
            End Get
        End Property

        Public ReadOnly Property PriceLvl24Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl24
            End Get
        End Property

        Public ReadOnly Property PriceLvl25Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl25
            End Get
        End Property

        Public ReadOnly Property PriceLvl26Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl26
            End Get
        End Property

        Public ReadOnly Property PriceLvl27Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceLvl27
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Typed table of a product's price exceptions, one per company, keyed by ProductID plus
    ''' CompanyID as the adapter reads and writes them; CompanyName is read from the company.
    ''' </summary>
    Public Class ProductExceptionDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        ''' <summary>
        ''' Each column field is created and added in InitClass. ProductID and CompanyID together
        ''' form the primary key, and ProductID is also the child column of the relation.
        ''' </summary>
        Private columnProductID As Global.System.Data.DataColumn
        Private columnCompanyID As Global.System.Data.DataColumn
        Private columnCompanyName As Global.System.Data.DataColumn
        Private columnExceptionPrice As Global.System.Data.DataColumn
        Private columnExceptionStartDate As Global.System.Data.DataColumn
        Private columnExceptionEndDate As Global.System.Data.DataColumn
        Private columnExceptionDateRequired As Global.System.Data.DataColumn
        Private columnExceptionActive As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table ProductException, the name the relations and lookups use, and builds its columns
        ''' through InitClass.
        ''' </summary>
        Friend Sub New()
            MyBase.New("ProductException")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Same as Rows.Count, so rows marked Deleted are counted until AcceptChanges.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The index is the 0-based position in Rows, and that count includes rows marked Deleted.
        ''' An index outside 0 to Count - 1 throws. The cast cannot fail, because NewRowFromBuilder
        ''' only ever makes ProductExceptionRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As ProductExceptionRow
            Get
                Return CType(Me.Rows(index), ProductExceptionRow)
            End Get
        End Property

        ''' <summary>
        ''' The set's InitClass reads this column as the child side of Product_ProductException, so
        ''' every value in it must match an existing Product.ProductID while constraints are
        ''' enforced.
        ''' </summary>
        Public ReadOnly Property ProductIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductID
            End Get
        End Property

        ''' <summary>
        ''' CompanyID is the second half of the composite key, so one product can have exception
        ''' rows for several companies but only one for each company.
        ''' </summary>
        Public ReadOnly Property CompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyID
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property

        Public ReadOnly Property ExceptionPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExceptionPrice
            End Get
        End Property

        Public ReadOnly Property ExceptionStartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExceptionStartDate
            End Get
        End Property

        Public ReadOnly Property ExceptionEndDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExceptionEndDate
            End Get
        End Property

        Public ReadOnly Property ExceptionDateRequiredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExceptionDateRequired
            End Get
        End Property

        Public ReadOnly Property ExceptionActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExceptionActive
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add checks the row on entry. A second row with ProductID 3 and CompanyID 5 throws a
        ''' constraint exception, a row left with DBNull in either key column throws because those
        ''' columns forbid nulls, and a ProductID with no matching product fails the relation's
        ''' foreign key.
        ''' </summary>
        Public Overloads Sub AddProductExceptionRow(ByVal row As ProductExceptionRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Returns a detached ProductExceptionRow with the column defaults; it joins the table through
        ''' AddProductExceptionRow.
        ''' </summary>
        Public Overloads Function NewProductExceptionRow() As ProductExceptionRow
            ' ProductID and CompanyID get no default, so both start as DBNull and must be set
            ' before AddProductExceptionRow. The other six columns start as DBNull through their
            ' DefaultValue.
            Return CType(Me.NewRow, ProductExceptionRow)
        End Function

        ''' <summary>
        ''' Every row the table makes, also while loading or merging, is a ProductExceptionRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ProductExceptionRow(builder)
        End Function

        ''' <summary>
        ''' Reports the same type NewRowFromBuilder creates, so arrays of rows the table builds,
        ''' such as the results of Select, can be typed as ProductExceptionRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ProductExceptionRow)
        End Function

        ''' <summary>
        ''' Lets callers run For Each over the table; each item is a row typed as Object.
        ''' </summary>
        Public Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            ' Walks Rows directly, so rows marked Deleted are included. Adding or removing rows
            ' inside the For Each loop ends it with an InvalidOperationException.
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Adds the eight columns in the order of the row class, then the key.
        ''' </summary>
        Private Sub InitClass()
            ' The empty expression makes this a stored column rather than a computed one, and
            ' MappingType.Element writes it as a child element in XML, which the nested relation
            ' relies on.
            Me.columnProductID = New Global.System.Data.DataColumn("ProductID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            ' The caption is only a display label; the key, the relation and any lookup by name
            ' use the column name ProductID.
            Me.columnProductID.Caption = "Product ID"
            ' The key columns refuse DBNull so that every row has a complete composite key before
            ' it can enter the table.
            Me.columnProductID.AllowDBNull = False
            Me.Columns.Add(Me.columnProductID)
            Me.columnCompanyID = New Global.System.Data.DataColumn("CompanyID", GetType(Integer), "", Global.System.Data.MappingType.Element)
            Me.columnCompanyID.Caption = "Company ID"
            Me.columnCompanyID.AllowDBNull = False
            Me.Columns.Add(Me.columnCompanyID)
            Me.columnCompanyName = New Global.System.Data.DataColumn("CompanyName", GetType(String), "", Global.System.Data.MappingType.Element)
            Me.columnCompanyName.Caption = "Company Name"
            ' With DBNull as the default, a new row's CompanyName stays unset until assigned.
            ' CompanyName is not part of the key, so it can stay empty.
            Me.columnCompanyName.DefaultValue = Global.System.Convert.DBNull
            Me.Columns.Add(Me.columnCompanyName)
            ' ExceptionPrice is Decimal, so assigned prices keep their exact decimal digits. An
            ' unassigned price stays DBNull rather than 0.
            Me.columnExceptionPrice = New Global.System.Data.DataColumn("ExceptionPrice", GetType(Decimal), "", Global.System.Data.MappingType.Element)
            Me.columnExceptionPrice.Caption = "Exception Price"
            Me.columnExceptionPrice.DefaultValue = Global.System.Convert.DBNull
            Me.Columns.Add(Me.columnExceptionPrice)
            ' The start and end dates are separate nullable columns, so a row may have one without
            ' the other. Nothing in this table checks that the start comes before the end.
            Me.columnExceptionStartDate = New Global.System.Data.DataColumn("ExceptionStartDate", GetType(Date), "", Global.System.Data.MappingType.Element)
            Me.columnExceptionStartDate.Caption = "Exception Start Date"
            Me.columnExceptionStartDate.DefaultValue = Global.System.Convert.DBNull
            Me.Columns.Add(Me.columnExceptionStartDate)
            Me.columnExceptionEndDate = New Global.System.Data.DataColumn("ExceptionEndDate", GetType(Date), "", Global.System.Data.MappingType.Element)
            Me.columnExceptionEndDate.Caption = "Exception End Date"
            Me.columnExceptionEndDate.DefaultValue = Global.System.Convert.DBNull
            Me.Columns.Add(Me.columnExceptionEndDate)
            ' Both Boolean columns default to DBNull, so on a new row ExceptionDateRequired and
            ' ExceptionActive are neither True nor False until set.
            Me.columnExceptionDateRequired = New Global.System.Data.DataColumn("ExceptionDateRequired", GetType(Boolean), "", Global.System.Data.MappingType.Element)
            Me.columnExceptionDateRequired.Caption = "Exception Date"
            Me.columnExceptionDateRequired.DefaultValue = Global.System.Convert.DBNull
            Me.Columns.Add(Me.columnExceptionDateRequired)
            Me.columnExceptionActive = New Global.System.Data.DataColumn("ExceptionActive", GetType(Boolean), "", Global.System.Data.MappingType.Element)
            Me.columnExceptionActive.Caption = "Exception Active"
            Me.columnExceptionActive.DefaultValue = Global.System.Convert.DBNull
            Me.Columns.Add(Me.columnExceptionActive)
            ' The key order sets the argument order for Rows.Find: Rows.Find(New Object() {12, 4})
            ' looks for ProductID 12 and CompanyID 4. Setting this key also adds a unique
            ' constraint over the pair.
            Me.PrimaryKey = New Global.System.Data.DataColumn() {Me.columnProductID, Me.columnCompanyID}
        End Sub

    End Class

End Class
