Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.IO
Imports System.Xml


''' <summary>
''' Holds order detail lines in a typed ADO.NET DataSet with a single OrdersDetails table of 21
''' columns; the typed table, typed row, row-change event args and handler delegate are all nested
''' inside this class. The public constructor builds the schema in code through InitClass. The XML
''' and binary deserialization paths instead read a schema at run time, merge it and its rows into
''' this instance, and then call InitVars. Every typed accessor reads through cached table and
''' column fields, so any path that replaces tables or columns (deserialization, Clone) must end
''' with InitVars. Rows come only from the table's NewRow, which builds OrdersDetailsRow through
''' NewRowFromBuilder, and the table's standard row events are forwarded as typed events after the
''' untyped ones.
''' </summary>
<Serializable()> _
Public Class OrderDataDetailsDateRangeDataSet
    Inherits DataSet

    ''' <summary>
    ''' Cached typed reference to the OrdersDetails table. InitClass sets it for a new instance and
    ''' InitVars resets it by name after deserialization or cloning. It is Nothing when the data set
    ''' holds no table of that name, and the OrdersDetails property then returns Nothing too.
    ''' </summary>
    Private tableOrdersDetails As OrdersDetailsDataTable

    ''' <summary>
    ''' Builds an empty data set whose schema is defined entirely in code; no XML schema is read on
    ''' this path, and the table starts with no rows.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' InitClass adds the table and the data set's extended properties. It must run exactly
        ' once per instance, because Tables.Add rejects a second table with the same name and
        ' ExtendedProperties.Add rejects a repeated key with an ArgumentException.
        InitClass()
    End Sub

    ''' <summary>
    ''' Produces the schema that XML serialization publishes for this type. It writes the data set's
    ''' own schema into a memory stream and parses it back as an XmlSchema object, so the published
    ''' schema always matches the columns actually present, whether InitClass built them or a Merge
    ''' added them.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As New MemoryStream()
        MyBase.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' Writing leaves the stream positioned after the schema text; rewinding to zero lets
        ' XmlSchema.Read start at the beginning of what was written instead of at the end of the
        ' stream.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Runs when this object is deserialized from XML. The incoming document is first loaded into a
    ''' plain DataSet, then its settings, structure and rows are moved into this instance, and the
    ''' cached fields are rebound last.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reset drops the table that the constructor built, so the table and its columns below
        ' come only from the incoming XML and not from InitClass; without it the Tables.Add below
        ' would meet a second table with the same name.
        Me.Reset()
        Dim ds As New DataSet()
        ' ReadXml takes the schema and the rows from the document together, so the column set seen
        ' here is whatever the document describes, which may differ from the one InitClass builds.
        ds.ReadXml(reader)
        If (Not (ds.Tables("OrdersDetails")) Is Nothing) Then
            ' The typed table built from an existing table copies only its name and a few settings
            ' and gets no columns at this point; its columns arrive later, when Merge adds the
            ' missing schema from the source table of the same name.
            Me.Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
        End If
        ' Name, prefix, namespace, locale, case rule and constraint setting are taken from the
        ' incoming document, so the deserialized object reports the same settings it was written
        ' with rather than the ones InitClass would set.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' Merge with MissingSchemaAction.Add gives the typed table the source table's columns and
        ' then copies the rows into them; any other table the document contains is added as a
        ' plain DataTable. With preserveChanges False incoming values overwrite current ones,
        ' although after Reset the target holds no rows to overwrite.
        Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' InitVars has to come last: only after Merge do the columns exist, and binding earlier
        ' would leave every cached column field Nothing. If the document had no OrdersDetails
        ' table, the cached table field ends up Nothing and the OrdersDetails property returns
        ' Nothing.
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Rebuilds the data set from binary or SOAP serialization. The schema travels as an XML string
    ''' stored under the key XmlSchema, and the row data is loaded afterwards by
    ''' GetSerializationData once the columns exist.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()
        ' A stored null value selects the InitClass branch below; an entry missing altogether is
        ' not handled here, because SerializationInfo.GetValue throws a SerializationException for
        ' an unknown name.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If (Not (strSchema) Is Nothing) Then
            Dim ds As New DataSet()
            Dim schemaReader As New XmlTextReader(New StringReader(strSchema))
            ' With DtdProcessing.Prohibit the reader throws an XmlException when the schema string
            ' contains a DTD, rather than processing it.
            schemaReader.DtdProcessing = DtdProcessing.Prohibit
            ' Only the schema is read here, so the temporary DataSet holds no rows and the Merge
            ' below contributes structure and settings but no data.
            ds.ReadXmlSchema(schemaReader)
            If (Not (ds.Tables("OrdersDetails")) Is Nothing) Then
                ' As in ReadXmlSerializable, the typed table starts without columns and receives
                ' them from the Merge further down, before InitVars looks them up.
                Me.Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Adds the columns of the schema's OrdersDetails table to the typed table; InitVars
            ' then binds the cached fields to those columns by name.
            Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' With no schema string, the schema is built in code exactly as the public constructor
            ' builds it, so the data loaded next lands in the standard 21 columns.
            Me.InitClass()
        End If
        ' Row data is loaded only after the schema exists on either branch, since the rows need
        ' their columns to be present before they can be filled.
        Me.GetSerializationData(info, context)
    End Sub

    ''' <summary>
    ''' Builds the schema for a new instance: the data set's name and namespace, one OrdersDetails
    ''' table whose columns are created by that table's own InitClass, and a set of string-valued
    ''' extended properties attached to the data set.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "OrderDataDetailsDateRangeDataSet"
        Me.Namespace = "http://www.tempuri.org/OrderDataDetailsDateRange"
        ' The Friend table constructor runs the table's InitClass, so all columns exist before the
        ' table is added, and the cached field already holds the right table without any InitVars
        ' call.
        Me.tableOrdersDetails = New OrdersDetailsDataTable()
        Me.Tables.Add(Me.tableOrdersDetails)
        ' The extended properties are plain string pairs stored with the data set. Nothing in this
        ' file reads them back, and the values are kept as given without any interpretation by
        ' this code. Each key may be added only once.
        ExtendedProperties.Add("DataAdapterName", "OrderDataDetailsDateRangeDataAdapter")
        ExtendedProperties.Add("Deklarit.PermissionBaseId", "2089")
        ExtendedProperties.Add("DataSetName", "OrderDataDetailsDateRangeDataSet")
        ExtendedProperties.Add("DataAdapterInterfaceName", "IOrderDataDetailsDateRangeDataAdapter")
        ExtendedProperties.Add("ObjectName", "OrderDataDetailsDateRange")
        ExtendedProperties.Add("ObjectDescription", "OrderDataDetailsDateRange")
        ExtendedProperties.Add("ObjectType", "DataProvider")
        ExtendedProperties.Add("ObjectPath", "\DataProviders")
        ExtendedProperties.Add("NameSpace", "SMS")
        ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        ExtendedProperties.Add("CachePriority", "Medium")
        ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub

    ''' <summary>
    ''' Copies the structure without the rows. The base clone yields an instance of this class, and
    ''' InitVars then rebinds its cached table field to the clone's own OrdersDetails table, so the
    ''' clone's typed accessors never reach back into the original's table.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        ' The cast holds because the base clone creates its copy as an instance of the runtime
        ' type of this object.
        Dim cln As OrderDataDetailsDateRangeDataSet = CType(MyBase.Clone(), OrderDataDetailsDateRangeDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Rebinds the cached table field by looking the table up by name. A missing table leaves the
    ''' field Nothing, and in that case the table's column fields are not touched at all.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableOrdersDetails = CType(Me.Tables("OrdersDetails"), OrdersDetailsDataTable)
        If (Not (Me.tableOrdersDetails) Is Nothing) Then
            ' The table in turn looks up each of its columns by name, so renaming a column in
            ' InitClass without changing the matching lookup in the table's InitVars leaves that
            ' column's accessor returning Nothing after deserialization or cloning.
            Me.tableOrdersDetails.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False keeps designer code generation from writing out the Tables collection; the
    ''' table is reached through the typed OrdersDetails property instead.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' No relations are defined on this data set, and designer serialization is told not to emit
    ''' the Relations collection either.
    ''' </summary>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Picked up by the designer through the ShouldSerialize naming pattern for the OrdersDetails
    ''' property; returning False keeps that property's contents out of generated code even though
    ''' it is marked for content serialization.
    ''' </summary>
    Private Function ShouldSerializeOrdersDetails() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Content visibility makes the designer treat the table as a nested object rather than a value
    ''' to assign. The getter returns the cached field, which is Nothing when deserialized data had
    ''' no OrdersDetails table.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
        Get
            Return Me.tableOrdersDetails
        End Get
    End Property

    ''' <summary>
    ''' Typed table of order detail lines. One private field per column caches the DataColumn so row
    ''' accessors never look columns up by name, and implementing IEnumerable lets callers loop over
    ''' the table itself to reach its rows.
    ''' </summary>
    <Serializable()> _
    Public Class OrdersDetailsDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Cached column references, one per column and in the order InitClass adds them. InitClass
        ''' assigns them on a new table and InitVars reassigns them by name after deserialization,
        ''' Merge or cloning.
        ''' </summary>
        Private columnOrderID As DataColumn

        Private columnOrderCheckoutDate As DataColumn

        Private columnProductID As DataColumn

        Private columnProductPLUCode As DataColumn

        Private columnProductDescription As DataColumn

        Private columnCyhperType As DataColumn

        Private columnCompanyTypeDesc As DataColumn

        Private columnProductType As DataColumn

        Private columnProductPackaging As DataColumn

        ''' <summary>
        ''' Boolean column whose default is DBNull rather than False, so a new row holds no Boolean
        ''' value here until one is assigned.
        ''' </summary>
        Private columnOrderItemWeightBased As DataColumn

        Private columnOrderItemType As DataColumn

        Private columnItemUnitPrice As DataColumn

        Private columnItemQuantity As DataColumn

        Private columnOrderItemWeight As DataColumn

        Private columnOrderItemQuantity As DataColumn

        Private columnProductPick As DataColumn

        Private columnPriceChangeReason As DataColumn

        Private columnOrderItemNote As DataColumn

        Private columnInPickingList As DataColumn

        Private columnOrderDetailsID As DataColumn

        Private columnOrderItemPickInfo As DataColumn

        ''' <summary>
        ''' Builds a new table named OrdersDetails with all 21 columns through InitClass; it is the
        ''' only constructor that creates columns itself.
        ''' </summary>
        Friend Sub New()
            MyBase.New("OrdersDetails")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Binary deserialization constructor: the base DataTable restores the columns and rows
        ''' from the stream, so only the cached column fields still need binding by name.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Copies the settings of a table read from XML or a schema: its name and a few properties,
        ''' but none of its columns or rows, which the caller supplies later through Merge. The
        ''' source table must belong to a DataSet, because each setting is compared with that
        ''' DataSet's.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' Case sensitivity, locale and namespace are copied only where the source table
            ' overrides its DataSet's value; otherwise this table keeps inheriting the value from
            ' whichever DataSet it is added to.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared through their string form, the culture name, so two CultureInfo
            ' objects for the same culture count as equal and nothing is copied.
            If (table.Locale.ToString() <> table.DataSet.Locale.ToString()) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Counts every row in the Rows collection, including rows marked Deleted whose deletion
        ''' has not yet been accepted; detached rows from NewOrdersDetailsRow are not counted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Each column accessor returns its cached field; it is Nothing only if InitVars ran
        ''' against a table lacking that column name.
        ''' </summary>
        Public ReadOnly Property OrderIDColumn() As DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        Public ReadOnly Property OrderCheckoutDateColumn() As DataColumn
            Get
                Return Me.columnOrderCheckoutDate
            End Get
        End Property

        Public ReadOnly Property ProductIDColumn() As DataColumn
            Get
                Return Me.columnProductID
            End Get
        End Property

        Public ReadOnly Property ProductPLUCodeColumn() As DataColumn
            Get
                Return Me.columnProductPLUCode
            End Get
        End Property

        Public ReadOnly Property ProductDescriptionColumn() As DataColumn
            Get
                Return Me.columnProductDescription
            End Get
        End Property

        Public ReadOnly Property CyhperTypeColumn() As DataColumn
            Get
                Return Me.columnCyhperType
            End Get
        End Property

        Public ReadOnly Property CompanyTypeDescColumn() As DataColumn
            Get
                Return Me.columnCompanyTypeDesc
            End Get
        End Property

        Public ReadOnly Property ProductTypeColumn() As DataColumn
            Get
                Return Me.columnProductType
            End Get
        End Property

        Public ReadOnly Property ProductPackagingColumn() As DataColumn
            Get
                Return Me.columnProductPackaging
            End Get
        End Property

        Public ReadOnly Property OrderItemWeightBasedColumn() As DataColumn
            Get
                Return Me.columnOrderItemWeightBased
            End Get
        End Property

        Public ReadOnly Property OrderItemTypeColumn() As DataColumn
            Get
                Return Me.columnOrderItemType
            End Get
        End Property

        Public ReadOnly Property ItemUnitPriceColumn() As DataColumn
            Get
                Return Me.columnItemUnitPrice
            End Get
        End Property

        Public ReadOnly Property ItemQuantityColumn() As DataColumn
            Get
                Return Me.columnItemQuantity
            End Get
        End Property

        Public ReadOnly Property OrderItemWeightColumn() As DataColumn
            Get
                Return Me.columnOrderItemWeight
            End Get
        End Property

        Public ReadOnly Property OrderItemQuantityColumn() As DataColumn
            Get
                Return Me.columnOrderItemQuantity
            End Get
        End Property

        Public ReadOnly Property ProductPickColumn() As DataColumn
            Get
                Return Me.columnProductPick
            End Get
        End Property

        Public ReadOnly Property PriceChangeReasonColumn() As DataColumn
            Get
                Return Me.columnPriceChangeReason
            End Get
        End Property

        Public ReadOnly Property OrderItemNoteColumn() As DataColumn
            Get
                Return Me.columnOrderItemNote
            End Get
        End Property

        Public ReadOnly Property InPickingListColumn() As DataColumn
            Get
                Return Me.columnInPickingList
            End Get
        End Property

        Public ReadOnly Property OrderDetailsIDColumn() As DataColumn
            Get
                Return Me.columnOrderDetailsID
            End Get
        End Property

        Public ReadOnly Property OrderItemPickInfoColumn() As DataColumn
            Get
                Return Me.columnOrderItemPickInfo
            End Get
        End Property

        ''' <summary>
        ''' Indexes rows by position in Rows; an index outside zero to Count minus one throws
        ''' IndexOutOfRangeException. The cast succeeds because NewRowFromBuilder makes every row of
        ''' this table an OrdersDetailsRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As OrdersDetailsRow
            Get
                Return CType(Me.Rows(index), OrdersDetailsRow)
            End Get
        End Property

        ''' <summary>
        ''' Typed events raised right after the matching standard DataTable events; each hands over
        ''' the row already cast to OrdersDetailsRow together with the action the base table
        ''' reported.
        ''' </summary>
        Public Event OrdersDetailsRowChanged As OrdersDetailsRowChangeEventHandler

        ''' <summary>
        ''' Raised from OnRowChanging, before a change to the row is committed; an exception from a
        ''' handler propagates to the code that changed the row.
        ''' </summary>
        Public Event OrdersDetailsRowChanging As OrdersDetailsRowChangeEventHandler

        Public Event OrdersDetailsRowDeleted As OrdersDetailsRowChangeEventHandler

        Public Event OrdersDetailsRowDeleting As OrdersDetailsRowChangeEventHandler

        ''' <summary>
        ''' Adds a row previously made by NewOrdersDetailsRow. Rows.Add throws if the row already
        ''' belongs to a table, and any column left unset stays DBNull.
        ''' </summary>
        Public Overloads Sub AddOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one call. Every value-typed parameter is non-nullable,
        ''' so this overload cannot store DBNull in the integer, date, Boolean or decimal columns;
        ''' for that, create the row with NewOrdersDetailsRow and call the row's Set...Null methods
        ''' before adding it.
        ''' </summary>
        Public Overloads Function AddOrdersDetailsRow(ByVal orderID As Integer, ByVal orderCheckoutDate As Date, ByVal productID As Integer, ByVal productPLUCode As String, ByVal productDescription As String, ByVal cyhperType As String, ByVal companyTypeDesc As String, ByVal productType As String, ByVal productPackaging As String, ByVal orderItemWeightBased As Boolean, ByVal orderItemType As String, ByVal itemUnitPrice As Decimal, ByVal itemQuantity As Decimal, ByVal orderItemWeight As Decimal, ByVal orderItemQuantity As Decimal, ByVal productPick As Boolean, ByVal priceChangeReason As String, ByVal orderItemNote As String, ByVal inPickingList As Boolean, ByVal orderDetailsID As Integer, ByVal orderItemPickInfo As String) As OrdersDetailsRow
            Dim rowOrdersDetailsRow As OrdersDetailsRow = CType(Me.NewRow(), OrdersDetailsRow)
            ' The array order must match the column order built by InitClass, because ItemArray
            ' assigns by position. The twelfth value, itemUnitPrice, goes to index 11, which is
            ' the ItemUnitPrice column; swapping two arguments of the same type, such as
            ' itemQuantity and orderItemQuantity, stores each in the other's column with no error.
            Dim columnValuesArray() As Object = New Object() {orderID, orderCheckoutDate, productID, productPLUCode, productDescription, cyhperType, companyTypeDesc, productType, productPackaging, orderItemWeightBased, orderItemType, itemUnitPrice, itemQuantity, orderItemWeight, orderItemQuantity, productPick, priceChangeReason, orderItemNote, inPickingList, orderDetailsID, orderItemPickInfo}
            ' Values are checked against their columns when the row is filled and stored: a
            ' 17-character PLU code against that column's MaxLength of 16 raises an
            ' ArgumentException, and the row is not added.
            rowOrdersDetailsRow.ItemArray = columnValuesArray
            ' For a row entering the table, the add raises the changing and changed events with
            ' the Add action before the row is returned to the caller.
            Me.Rows.Add(rowOrdersDetailsRow)
            Return rowOrdersDetailsRow
        End Function

        ''' <summary>
        ''' Enumerates Rows directly, so For Each over the table yields Object values that are
        ''' OrdersDetailsRow instances at run time, including rows marked Deleted.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Copies the structure only; InitVars then points the clone's column fields at the clone's
        ''' own columns, so its accessors do not read the original's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As OrdersDetailsDataTable = CType(MyBase.Clone(), OrdersDetailsDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Rebinds every column field by name after the columns were created somewhere other than
        ''' InitClass, namely by deserialization, Merge or Clone. A name missing from Columns leaves
        ''' its field Nothing, and the row accessors for that column then fail when they index the
        ''' row with it.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnOrderID = Me.Columns("OrderID")
            Me.columnOrderCheckoutDate = Me.Columns("OrderCheckoutDate")
            Me.columnProductID = Me.Columns("ProductID")
            Me.columnProductPLUCode = Me.Columns("ProductPLUCode")
            Me.columnProductDescription = Me.Columns("ProductDescription")
            Me.columnCyhperType = Me.Columns("CyhperType")
            Me.columnCompanyTypeDesc = Me.Columns("CompanyTypeDesc")
            Me.columnProductType = Me.Columns("ProductType")
            Me.columnProductPackaging = Me.Columns("ProductPackaging")
            Me.columnOrderItemWeightBased = Me.Columns("OrderItemWeightBased")
            Me.columnOrderItemType = Me.Columns("OrderItemType")
            Me.columnItemUnitPrice = Me.Columns("ItemUnitPrice")
            Me.columnItemQuantity = Me.Columns("ItemQuantity")
            Me.columnOrderItemWeight = Me.Columns("OrderItemWeight")
            Me.columnOrderItemQuantity = Me.Columns("OrderItemQuantity")
            Me.columnProductPick = Me.Columns("ProductPick")
            Me.columnPriceChangeReason = Me.Columns("PriceChangeReason")
            Me.columnOrderItemNote = Me.Columns("OrderItemNote")
            Me.columnInPickingList = Me.Columns("InPickingList")
            Me.columnOrderDetailsID = Me.Columns("OrderDetailsID")
            Me.columnOrderItemPickInfo = Me.Columns("OrderItemPickInfo")
        End Sub

        ''' <summary>
        ''' Creates the 21 columns in the fixed order that AddOrdersDetailsRow relies on, each with
        ''' a type, a caption, a DBNull default and string extended properties. Only MaxLength and
        ''' the data type constrain values in the table itself; ReadOnly, AllowDBNulls, Length and
        ''' the other extended properties are stored as text and not applied to the columns, so
        ''' every setter works and every column accepts DBNull. Although Public, it may run only
        ''' once per table: a second call adds names that already exist and throws
        ''' DuplicateNameException.
        ''' </summary>
        Public Sub InitClass()
            ' Every column gets DBNull as its default, so a fresh row reports each field as null
            ' until it is assigned.
            Me.columnOrderID = New DataColumn("OrderID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnOrderID.Caption = "Order ID"
            Me.columnOrderID.DefaultValue = System.Convert.DBNull
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderID.ExtendedProperties.Add("Description", "Order ID")
            ' Length and Decimals are recorded as text for whatever reads the extended properties;
            ' for non-string columns nothing in the table checks them.
            Me.columnOrderID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnOrderID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.InternalName", "OrderID")
            Me.Columns.Add(Me.columnOrderID)
            Me.columnOrderCheckoutDate = New DataColumn("OrderCheckoutDate", GetType(Date), "", System.Data.MappingType.Element)
            Me.columnOrderCheckoutDate.Caption = "Order Checkout Date"
            Me.columnOrderCheckoutDate.DefaultValue = System.Convert.DBNull
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Description", "Order Checkout Date")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Length", "7")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("DomainType", "DateType")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.InternalName", "OrderCheckoutDate")
            Me.Columns.Add(Me.columnOrderCheckoutDate)
            Me.columnProductID = New DataColumn("ProductID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnProductID.Caption = "Product ID"
            Me.columnProductID.DefaultValue = System.Convert.DBNull
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductID.ExtendedProperties.Add("Description", "Product ID")
            Me.columnProductID.ExtendedProperties.Add("Length", "5")
            Me.columnProductID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.InternalName", "ProductID")
            Me.Columns.Add(Me.columnProductID)
            Me.columnProductPLUCode = New DataColumn("ProductPLUCode", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductPLUCode.Caption = "Product PLU Code"
            ' MaxLength is enforced by the table: a PLU code longer than 16 characters is rejected
            ' with an ArgumentException.
            Me.columnProductPLUCode.MaxLength = 16
            Me.columnProductPLUCode.DefaultValue = System.Convert.DBNull
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductPLUCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductPLUCode.ExtendedProperties.Add("Description", "Product PLU Code")
            Me.columnProductPLUCode.ExtendedProperties.Add("Length", "16")
            Me.columnProductPLUCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPLUCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductPLUCode")
            Me.Columns.Add(Me.columnProductPLUCode)
            ' Unlike the PLU code, no MaxLength is set here, so the 500 recorded as Length is not
            ' enforced and longer descriptions are stored as given.
            Me.columnProductDescription = New DataColumn("ProductDescription", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductDescription.Caption = "Product Description"
            Me.columnProductDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductDescription.ExtendedProperties.Add("Description", "Product Description")
            Me.columnProductDescription.ExtendedProperties.Add("Length", "500")
            Me.columnProductDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductDescription.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductDescription.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnProductDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductDescription")
            Me.Columns.Add(Me.columnProductDescription)
            ' Column name, caption and accessor all use the spelling CyhperType, and InitVars
            ' looks the column up by that exact name, so all of them must change together.
            Me.columnCyhperType = New DataColumn("CyhperType", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCyhperType.Caption = "Cyhper Type"
            ' Values are limited to 20 characters by MaxLength.
            Me.columnCyhperType.MaxLength = 20
            Me.columnCyhperType.DefaultValue = System.Convert.DBNull
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCyhperType.ExtendedProperties.Add("IsKey", "false")
            Me.columnCyhperType.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCyhperType.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCyhperType.ExtendedProperties.Add("Description", "Cyhper Type")
            Me.columnCyhperType.ExtendedProperties.Add("Length", "20")
            Me.columnCyhperType.ExtendedProperties.Add("Decimals", "0")
            Me.columnCyhperType.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCyhperType.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCyhperType.ExtendedProperties.Add("Deklarit.InternalName", "CyhperType")
            Me.Columns.Add(Me.columnCyhperType)
            Me.columnCompanyTypeDesc = New DataColumn("CompanyTypeDesc", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyTypeDesc.Caption = "Company Type"
            ' The caption differs from the column name; captions are display text only, and
            ' lookups in InitVars use the name CompanyTypeDesc.
            Me.columnCompanyTypeDesc.MaxLength = 50
            Me.columnCompanyTypeDesc.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("IsKey", "false")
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
            Me.columnProductType = New DataColumn("ProductType", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductType.Caption = "Product Type"
            Me.columnProductType.MaxLength = 50
            Me.columnProductType.DefaultValue = System.Convert.DBNull
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductType.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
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
            Me.columnProductPackaging = New DataColumn("ProductPackaging", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductPackaging.Caption = "Product Packaging"
            Me.columnProductPackaging.MaxLength = 50
            Me.columnProductPackaging.DefaultValue = System.Convert.DBNull
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPackaging.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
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
            ' Boolean column defaulting to DBNull rather than False, so the typed getter throws
            ' until a value is stored; IsOrderItemWeightBasedNull tells the unset state apart from
            ' False.
            Me.columnOrderItemWeightBased = New DataColumn("OrderItemWeightBased", GetType(Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderItemWeightBased.Caption = "Order Item Weight Based"
            Me.columnOrderItemWeightBased.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Description", "Order Item Weight Based")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Length", "1")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemWeightBased")
            Me.Columns.Add(Me.columnOrderItemWeightBased)
            Me.columnOrderItemType = New DataColumn("OrderItemType", GetType(String), "", System.Data.MappingType.Element)
            Me.columnOrderItemType.Caption = "Order Item Type"
            Me.columnOrderItemType.MaxLength = 50
            Me.columnOrderItemType.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemType.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemType.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderItemType.ExtendedProperties.Add("Description", "Order Item Type")
            Me.columnOrderItemType.ExtendedProperties.Add("Length", "50")
            Me.columnOrderItemType.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemType.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemType.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemType")
            Me.Columns.Add(Me.columnOrderItemType)
            ' Stored as Decimal, so prices keep exact fractional values. The two decimals recorded
            ' in the extended properties are not applied as a rounding rule, so a value such as
            ' 1.005 is kept as given.
            Me.columnItemUnitPrice = New DataColumn("ItemUnitPrice", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnItemUnitPrice.Caption = "Item Unit Price"
            Me.columnItemUnitPrice.DefaultValue = System.Convert.DBNull
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Description", "Item Unit Price")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Length", "5")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnItemUnitPrice.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsInReader", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.InternalName", "ItemUnitPrice")
            Me.Columns.Add(Me.columnItemUnitPrice)
            Me.columnItemQuantity = New DataColumn("ItemQuantity", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnItemQuantity.Caption = "Item Quantity"
            Me.columnItemQuantity.DefaultValue = System.Convert.DBNull
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnItemQuantity.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnItemQuantity.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemQuantity.ExtendedProperties.Add("Description", "Item Quantity")
            Me.columnItemQuantity.ExtendedProperties.Add("Length", "5")
            Me.columnItemQuantity.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemQuantity.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("IsInReader", "true")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemQuantity.ExtendedProperties.Add("Deklarit.InternalName", "ItemQuantity")
            Me.Columns.Add(Me.columnItemQuantity)
            ' Weight and the two quantity columns are Decimal as well; nothing in the table ties
            ' OrderItemWeight to OrderItemWeightBased, so a row may hold a weight whatever that
            ' flag says.
            Me.columnOrderItemWeight = New DataColumn("OrderItemWeight", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderItemWeight.Caption = "Order Item Weight"
            Me.columnOrderItemWeight.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Description", "Order Item Weight")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Length", "5")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("DomainType", "WeightType")
            Me.columnOrderItemWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemWeight")
            Me.Columns.Add(Me.columnOrderItemWeight)
            Me.columnOrderItemQuantity = New DataColumn("OrderItemQuantity", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderItemQuantity.Caption = "Order Item Quantity"
            Me.columnOrderItemQuantity.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Description", "Order Item Quantity")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Length", "5")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemQuantity")
            Me.Columns.Add(Me.columnOrderItemQuantity)
            Me.columnProductPick = New DataColumn("ProductPick", GetType(Boolean), "", System.Data.MappingType.Element)
            Me.columnProductPick.Caption = "Product Pick"
            Me.columnProductPick.DefaultValue = System.Convert.DBNull
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductPick.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPick.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductPick.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductPick.ExtendedProperties.Add("Description", "Product Pick")
            Me.columnProductPick.ExtendedProperties.Add("Length", "1")
            Me.columnProductPick.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPick.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductPick.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnProductPick.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductPick.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPick.ExtendedProperties.Add("Deklarit.InternalName", "ProductPick")
            Me.Columns.Add(Me.columnProductPick)
            ' The 500 recorded as Length is not set as MaxLength, so the column accepts reasons of
            ' any length.
            Me.columnPriceChangeReason = New DataColumn("PriceChangeReason", GetType(String), "", System.Data.MappingType.Element)
            Me.columnPriceChangeReason.Caption = "Price Change Reason"
            Me.columnPriceChangeReason.DefaultValue = System.Convert.DBNull
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnPriceChangeReason.ExtendedProperties.Add("IsKey", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Description", "Price Change Reason")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Length", "500")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Decimals", "0")
            Me.columnPriceChangeReason.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnPriceChangeReason.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("IsInReader", "true")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnPriceChangeReason.ExtendedProperties.Add("Deklarit.InternalName", "PriceChangeReason")
            Me.Columns.Add(Me.columnPriceChangeReason)
            ' This note column likewise has no MaxLength, so notes beyond the 2000 in its Length
            ' property are neither cut nor rejected by the table.
            Me.columnOrderItemNote = New DataColumn("OrderItemNote", GetType(String), "", System.Data.MappingType.Element)
            Me.columnOrderItemNote.Caption = "Order Item Note"
            Me.columnOrderItemNote.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderItemNote.ExtendedProperties.Add("Description", "Order Item Note")
            Me.columnOrderItemNote.ExtendedProperties.Add("Length", "2000")
            Me.columnOrderItemNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemNote.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemNote.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemNote")
            Me.Columns.Add(Me.columnOrderItemNote)
            Me.columnInPickingList = New DataColumn("InPickingList", GetType(Boolean), "", System.Data.MappingType.Element)
            Me.columnInPickingList.Caption = "In Picking List"
            Me.columnInPickingList.DefaultValue = System.Convert.DBNull
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnInPickingList.ExtendedProperties.Add("IsKey", "false")
            Me.columnInPickingList.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnInPickingList.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnInPickingList.ExtendedProperties.Add("Description", "In Picking List")
            Me.columnInPickingList.ExtendedProperties.Add("Length", "1")
            Me.columnInPickingList.ExtendedProperties.Add("Decimals", "0")
            Me.columnInPickingList.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnInPickingList.ExtendedProperties.Add("IsInReader", "true")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnInPickingList.ExtendedProperties.Add("Deklarit.InternalName", "InPickingList")
            Me.Columns.Add(Me.columnInPickingList)
            ' The caption is just ID. No column of the table is declared a primary key or unique,
            ' so duplicate OrderDetailsID values are accepted and Rows.Find throws
            ' MissingPrimaryKeyException on this table.
            Me.columnOrderDetailsID = New DataColumn("OrderDetailsID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnOrderDetailsID.Caption = "ID"
            Me.columnOrderDetailsID.DefaultValue = System.Convert.DBNull
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderDetailsID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderDetailsID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Description", "ID")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderDetailsID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderDetailsID.ExtendedProperties.Add("Deklarit.InternalName", "OrderDetailsID")
            Me.Columns.Add(Me.columnOrderDetailsID)
            Me.columnOrderItemPickInfo = New DataColumn("OrderItemPickInfo", GetType(String), "", System.Data.MappingType.Element)
            Me.columnOrderItemPickInfo.Caption = "Order Item Pick Info"
            ' Limited to 50 characters, the same cap as the packaging, product type, order item
            ' type and company type columns.
            Me.columnOrderItemPickInfo.MaxLength = 50
            Me.columnOrderItemPickInfo.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Description", "Order Item Pick Info")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Length", "50")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemPickInfo.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemPickInfo")
            Me.Columns.Add(Me.columnOrderItemPickInfo)
            ' Table-level extended properties, added once per table under the same duplicate-key
            ' rule as the column properties.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "OrdersDetails")
        End Sub

        ''' <summary>
        ''' Returns a detached row with every column DBNull; it is not in Rows and not counted by
        ''' Count until it is passed to AddOrdersDetailsRow.
        ''' </summary>
        Public Function NewOrdersDetailsRow() As OrdersDetailsRow
            Return CType(Me.NewRow(), OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' NewRow calls this to construct each row, which is what makes every row of the table an
        ''' OrdersDetailsRow and lets the casts in the indexer and event overrides succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrdersDetailsRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row class it produces, so arrays of rows it creates
        ''' internally have the typed element type.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' The base call raises the standard RowChanged event first, so handlers of the untyped
        ''' event see each change before handlers of the typed one.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent OrdersDetailsRowChanged(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Same order as OnRowChanged: the untyped RowChanging handlers run first, then the typed
        ''' ones, all before the change is committed.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent OrdersDetailsRowChanging(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after a row is deleted. A row that existed before stays in Rows marked Deleted
        ''' until changes are accepted, and reading its current values through the typed properties
        ''' throws.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent OrdersDetailsRowDeleted(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the row is marked deleted, while handlers can still read its current
        ''' values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent OrdersDetailsRowDeleting(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes the row and accepts that deletion at once, so it leaves Rows
        ''' immediately and no pending deletion remains for an adapter update to act on.
        ''' </summary>
        Public Sub RemoveOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    ''' <summary>
    ''' Typed row whose properties read and write through the columns cached on its table. Every
    ''' getter turns a DBNull value into a StrongTypingException, so callers check the matching
    ''' Is...Null method before reading any column that may be unset.
    ''' </summary>
    Public Class OrdersDetailsRow
        Inherits DataRow

        ''' <summary>
        ''' Set once at construction; a DataRow belongs to the table that created it, so this
        ''' reference stays valid for the row's whole life.
        ''' </summary>
        Private tableOrdersDetails As OrdersDetailsDataTable

        ''' <summary>
        ''' Friend, so rows are made only by the table's NewRowFromBuilder, which passes in the
        ''' builder the base DataRow needs.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableOrdersDetails = CType(Me.Table, OrdersDetailsDataTable)
        End Sub

        ''' <summary>
        ''' Integer order ID; on a new row it is DBNull until assigned, and reading it then throws.
        ''' </summary>
        Public Property OrderID() As Integer
            Get
                Try
                    ' Converting DBNull to Integer raises InvalidCastException, which is caught
                    ' and rethrown as StrongTypingException naming the column, with the original
                    ' kept as the inner exception.
                    Return CType(Me(Me.tableOrdersDetails.OrderIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Assignment goes through the DataRow indexer; for a row in the table outside
                ' BeginEdit it raises the changing and changed events straight away.
                Me(Me.tableOrdersDetails.OrderIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading OrderID, since the getter throws for DBNull instead of
        ''' returning zero.
        ''' </summary>
        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull; the column accepts it because its AllowDBNull was never turned off,
        ''' whatever its AllowDBNulls extended property records.
        ''' </summary>
        Public Sub SetOrderIDNull()
            Me(Me.tableOrdersDetails.OrderIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Date getter; a DBNull value throws StrongTypingException just as the integer and string
        ''' getters do.
        ''' </summary>
        Public Property OrderCheckoutDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderCheckoutDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderCheckoutDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableOrdersDetails.OrderCheckoutDateColumn) = value
            End Set
        End Property

        Public Function IsOrderCheckoutDateNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderCheckoutDateColumn)
        End Function

        Public Sub SetOrderCheckoutDateNull()
            Me(Me.tableOrdersDetails.OrderCheckoutDateColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableOrdersDetails.ProductIDColumn) = value
            End Set
        End Property

        Public Function IsProductIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductIDColumn)
        End Function

        Public Sub SetProductIDNull()
            Me(Me.tableOrdersDetails.ProductIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The string getter throws for DBNull instead of returning Nothing or an empty string, so
        ''' display code must test IsProductPLUCodeNull first.
        ''' </summary>
        Public Property ProductPLUCode() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductPLUCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Values longer than the column's 16-character MaxLength are rejected with an
                ' ArgumentException.
                Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = value
            End Set
        End Property

        Public Function IsProductPLUCodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPLUCodeColumn)
        End Function

        Public Sub SetProductPLUCodeNull()
            Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' No length limit applies to this setter, because the description column has no
                ' MaxLength.
                Me(Me.tableOrdersDetails.ProductDescriptionColumn) = value
            End Set
        End Property

        Public Function IsProductDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductDescriptionColumn)
        End Function

        Public Sub SetProductDescriptionNull()
            Me(Me.tableOrdersDetails.ProductDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Accessor spelled CyhperType to match its column name; the getter throws for DBNull like
        ''' the others.
        ''' </summary>
        Public Property CyhperType() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CyhperTypeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CyhperType because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Values over 20 characters, the column's MaxLength, are rejected with an
                ' ArgumentException.
                Me(Me.tableOrdersDetails.CyhperTypeColumn) = value
            End Set
        End Property

        Public Function IsCyhperTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CyhperTypeColumn)
        End Function

        Public Sub SetCyhperTypeNull()
            Me(Me.tableOrdersDetails.CyhperTypeColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyTypeDesc() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyTypeDescColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = value
            End Set
        End Property

        Public Function IsCompanyTypeDescNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTypeDescColumn)
        End Function

        Public Sub SetCompanyTypeDescNull()
            Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductType() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductTypeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductType because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.ProductTypeColumn) = value
            End Set
        End Property

        Public Function IsProductTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductTypeColumn)
        End Function

        Public Sub SetProductTypeNull()
            Me(Me.tableOrdersDetails.ProductTypeColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductPackaging() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductPackagingColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductPackaging because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.ProductPackagingColumn) = value
            End Set
        End Property

        Public Function IsProductPackagingNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPackagingColumn)
        End Function

        Public Sub SetProductPackagingNull()
            Me(Me.tableOrdersDetails.ProductPackagingColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Three outcomes on read: True, False, or a StrongTypingException when the stored value is
        ''' DBNull, which is the state of every new row.
        ''' </summary>
        Public Property OrderItemWeightBased() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemWeightBased because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = value
            End Set
        End Property

        Public Function IsOrderItemWeightBasedNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightBasedColumn)
        End Function

        Public Sub SetOrderItemWeightBasedNull()
            Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = System.Convert.DBNull
        End Sub

        Public Property OrderItemType() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemTypeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemType because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.OrderItemTypeColumn) = value
            End Set
        End Property

        Public Function IsOrderItemTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemTypeColumn)
        End Function

        Public Sub SetOrderItemTypeNull()
            Me(Me.tableOrdersDetails.OrderItemTypeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Decimal unit price; reading it on a row whose price was never set throws rather than
        ''' returning zero.
        ''' </summary>
        Public Property ItemUnitPrice() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ItemUnitPriceColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ItemUnitPrice because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = value
            End Set
        End Property

        Public Function IsItemUnitPriceNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemUnitPriceColumn)
        End Function

        Public Sub SetItemUnitPriceNull()
            Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = System.Convert.DBNull
        End Sub

        Public Property ItemQuantity() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ItemQuantityColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.ItemQuantityColumn) = value
            End Set
        End Property

        Public Function IsItemQuantityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemQuantityColumn)
        End Function

        Public Sub SetItemQuantityNull()
            Me(Me.tableOrdersDetails.ItemQuantityColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Weight stays DBNull on lines where it was never set; test IsOrderItemWeightNull before
        ''' summing weights over many rows, or the getter throws partway through the loop.
        ''' </summary>
        Public Property OrderItemWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemWeight because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.OrderItemWeightColumn) = value
            End Set
        End Property

        Public Function IsOrderItemWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightColumn)
        End Function

        Public Sub SetOrderItemWeightNull()
            Me(Me.tableOrdersDetails.OrderItemWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Separate from ItemQuantity: each has its own null state, and nothing in the row keeps
        ''' the two in step.
        ''' </summary>
        Public Property OrderItemQuantity() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemQuantityColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = value
            End Set
        End Property

        Public Function IsOrderItemQuantityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemQuantityColumn)
        End Function

        Public Sub SetOrderItemQuantityNull()
            Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Boolean picking flag, DBNull on new rows like the other Boolean columns, so reads throw
        ''' until it is set.
        ''' </summary>
        Public Property ProductPick() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductPickColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductPick because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.ProductPickColumn) = value
            End Set
        End Property

        Public Function IsProductPickNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPickColumn)
        End Function

        Public Sub SetProductPickNull()
            Me(Me.tableOrdersDetails.ProductPickColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' String reason; DBNull unless assigned, even though its extended properties record
        ''' AllowDBNulls as false.
        ''' </summary>
        Public Property PriceChangeReason() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.PriceChangeReasonColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value PriceChangeReason because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.PriceChangeReasonColumn) = value
            End Set
        End Property

        Public Function IsPriceChangeReasonNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.PriceChangeReasonColumn)
        End Function

        Public Sub SetPriceChangeReasonNull()
            Me(Me.tableOrdersDetails.PriceChangeReasonColumn) = System.Convert.DBNull
        End Sub

        Public Property OrderItemNote() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.OrderItemNoteColumn) = value
            End Set
        End Property

        Public Function IsOrderItemNoteNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemNoteColumn)
        End Function

        Public Sub SetOrderItemNoteNull()
            Me(Me.tableOrdersDetails.OrderItemNoteColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Picking-list flag; as with ProductPick, a DBNull value throws on read.
        ''' </summary>
        Public Property InPickingList() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.InPickingListColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value InPickingList because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.InPickingListColumn) = value
            End Set
        End Property

        Public Function IsInPickingListNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.InPickingListColumn)
        End Function

        Public Sub SetInPickingListNull()
            Me(Me.tableOrdersDetails.InPickingListColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Integer detail ID that accepts both DBNull and duplicates, so this property alone does
        ''' not identify a row.
        ''' </summary>
        Public Property OrderDetailsID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderDetailsIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderDetailsID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableOrdersDetails.OrderDetailsIDColumn) = value
            End Set
        End Property

        Public Function IsOrderDetailsIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderDetailsIDColumn)
        End Function

        Public Sub SetOrderDetailsIDNull()
            Me(Me.tableOrdersDetails.OrderDetailsIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' String pick info, limited to 50 characters by its column.
        ''' </summary>
        Public Property OrderItemPickInfo() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemPickInfoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemPickInfo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Values longer than 50 characters are rejected with an ArgumentException.
                Me(Me.tableOrdersDetails.OrderItemPickInfoColumn) = value
            End Set
        End Property

        Public Function IsOrderItemPickInfoNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemPickInfoColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull; each later read of OrderItemPickInfo throws until a new value is
        ''' assigned.
        ''' </summary>
        Public Sub SetOrderItemPickInfoNull()
            Me(Me.tableOrdersDetails.OrderItemPickInfoColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments pairing the changed row with the DataRowAction reported by the base table,
    ''' such as Add, Change or Delete.
    ''' </summary>
    Public Class OrdersDetailsRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Both fields are set once in the constructor and only exposed read-only afterwards.
        ''' </summary>
        Private eventRow As OrdersDetailsRow

        Private eventAction As DataRowAction

        ''' <summary>
        ''' Stores the row and action as given; the table's override methods pass the row already
        ''' cast to OrdersDetailsRow.
        ''' </summary>
        Public Sub New(ByVal row As OrdersDetailsRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As OrdersDetailsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The action from the base event: Delete for the deleting events, and Add for rows added
        ''' through AddOrdersDetailsRow.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Handler signature shared by all four typed row events; sender is the OrdersDetailsDataTable
    ''' that raised the event.
    ''' </summary>
    Public Delegate Sub OrdersDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As OrdersDetailsRowChangeEvent)

End Class
