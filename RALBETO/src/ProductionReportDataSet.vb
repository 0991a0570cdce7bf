Option Strict Off
Option Explicit On

Imports System

Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

''' <summary>
''' Typed DataSet that holds the single OrdersDetails table. It caches a strongly typed reference to
''' that table in tableOrdersDetails. There are four ways to build an instance: the public
''' constructor runs InitClass; the serialization constructor rebuilds the table from a stored
''' schema string; ReadXmlSerializable rebuilds it from an XML stream; Clone copies the structure.
''' Every path that replaces the contents of Tables must end with InitVars, so that the cached field
''' and the table's column fields point at objects that really live in this DataSet.
''' </summary>
<Serializable()> _
Public Class ProductionReportDataSet
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the table named "OrdersDetails" in Tables. It is not updated by itself.
    ''' InitClass sets it when it creates the table, and InitVars sets it by looking the table up by
    ''' name. If Tables is rebuilt without calling InitVars, this field keeps pointing at the old
    ''' table, or stays Nothing.
    ''' </summary>
    Private tableOrdersDetails As OrdersDetailsDataTable

    ''' <summary>
    ''' Tells designer serialization to write out the contents of the table, not to replace the
    ''' property value, which the read-only property would not allow anyway.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
        Get
            ' Returns the cached field with no lookup. The result is Nothing when the DataSet was
            ' loaded from XML or a schema that had no OrdersDetails table, because InitVars then
            ' finds nothing to cache.
            Return Me.tableOrdersDetails
        End Get
    End Property

    ''' <summary>
    ''' Parameterless constructor used for normal creation. The base constructor leaves Tables
    ''' empty, and InitClass then adds the typed table and the DataSet-level metadata.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' InitClass must run only once per instance: a second run would add a second table with
        ' the same name and repeat ExtendedProperties keys, and both of those throw.
        Me.InitClass()
    End Sub

    ''' <summary>
    ''' Builds the XmlSchema that describes this DataSet. The schema is written into a memory
    ''' stream, the stream is rewound, and the schema is parsed back as a
    ''' System.Xml.Schema.XmlSchema object, which is the form the serialization infrastructure asks
    ''' for.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8 without a byte-order
        ' mark, and the reader on the next lines accepts that.
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The writer leaves the stream positioned at its end. Without this rewind, XmlSchema.Read
        ' would start at end-of-stream and find no schema.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Restores the DataSet from an XML stream. The stream is first read into a plain DataSet, the
    ''' typed table shell is rebuilt from it, the DataSet-level settings are copied, and then the
    ''' schema and rows are merged in. This order matters: the typed table must already be in Tables
    ''' when Merge runs, so that Merge fills it rather than adding a plain DataTable with the same
    ''' name.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reset empties Tables and Relations. Without it, the typed table created by InitClass
        ' would still be present, and adding a second "OrdersDetails" table below would throw a
        ' DuplicateNameException.
        Me.Reset()
        Dim ds As DataSet = New DataSet
        ' Reads both the inline schema and the rows into an untyped DataSet. Its table therefore
        ' carries the real column definitions and data that the typed shell does not yet have.
        ds.ReadXml(reader)
        ' The typed table is built only if the incoming XML defines OrdersDetails. Otherwise no
        ' typed table is added, and InitVars later leaves tableOrdersDetails as Nothing.
        If (Not (ds.Tables("OrdersDetails")) Is Nothing) Then
            ' The copy constructor brings over only table-level settings, not columns. The typed
            ' table is empty of columns here, and its column fields stay Nothing until InitVars
            ' runs after the Merge.
            Me.Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        ' EnforceConstraints is copied before Merge, so constraint checking during the merge
        ' follows the same setting as in the source XML.
        Me.EnforceConstraints = ds.EnforceConstraints
        ' Merge with preserveChanges False and MissingSchemaAction.Add creates every column of the
        ' source table inside the typed table, and copies the rows over. Any extra tables in the
        ' XML are added as plain DataTables.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Must come after Merge: before it the typed table has no columns, so the column lookups
        ' in OrdersDetailsDataTable.InitVars would all return Nothing.
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Binary/SOAP deserialization constructor. It mirrors ReadXmlSerializable, but takes the
    ''' schema from the "XmlSchema" entry of the SerializationInfo. If that entry holds Nothing, it
    ''' falls back to building the default schema with InitClass. In both cases, the rows are loaded
    ''' afterwards by GetSerializationData.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()
        ' info.GetValue throws a SerializationException if the stream has no "XmlSchema" entry at
        ' all. The Nothing check below only covers an entry that exists but is empty.
        Dim strSchema As String = CStr(info.GetValue("XmlSchema", GetType(String)))
        If (Not (strSchema) Is Nothing) Then
            Dim ds As DataSet = New DataSet
            ' ReadXmlSchema loads table and column definitions only, with no rows. The Merge below
            ' therefore transfers schema into the typed table, and the data arrives later.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("OrdersDetails")) Is Nothing) Then
                Me.Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' With the schema-only DataSet as source, this Merge adds the columns to the typed
            ' table and copies no rows, because there are none yet.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' Re-links the cached table and column fields to the columns that Merge just created.
            ' It must run before any typed row property is used.
            Me.InitVars()
        Else
            ' The default layout is built when the stream carried no schema string, so the typed
            ' accessors still have columns to work with.
            Me.InitClass()
        End If
        ' The base DataSet reads the serialized data from info into the tables prepared above. The
        ' schema must already be in place, or the rows would have no matching columns.
        Me.GetSerializationData(info, context)
    End Sub

    ''' <summary>
    ''' Builds the default shape of the DataSet: its name, the fixed XML namespace, the typed table
    ''' with all its columns, and a set of string metadata in ExtendedProperties. It is called by
    ''' the public constructor and by the deserialization fallback, and never after Reset.
    ''' </summary>
    Private Sub InitClass()
        ' DataSetName becomes the root element name when the DataSet is written as XML, and
        ' ReadXmlSerializable copies it back from incoming XML.
        Me.DataSetName = "ProductionReportDataSet"
        Me.Namespace = "http://www.tempuri.org/ProductionReport"
        ' Creating the table through its Friend constructor runs the table's own InitClass, so all
        ' 24 columns and their cached fields exist before the table is added.
        Me.tableOrdersDetails = New OrdersDetailsDataTable
        Me.Tables.Add(Me.tableOrdersDetails)
        ' The ExtendedProperties entries here are plain strings for other code to read; ADO.NET
        ' attaches no behaviour to them. ExtendedProperties.Add throws on a duplicate key, which
        ' is one reason InitClass cannot run twice on one instance.
        Me.ExtendedProperties.Add("DataAdapterName", "ProductionReportDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2069")
        Me.ExtendedProperties.Add("DataSetName", "ProductionReportDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IProductionReportDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "ProductionReport")
        Me.ExtendedProperties.Add("ObjectDescription", "ProductionReport")
        Me.ExtendedProperties.Add("ObjectType", "DataProvider")
        Me.ExtendedProperties.Add("ObjectPath", "\DataProviders")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub

    ''' <summary>
    ''' Copies the structure of the DataSet without its rows, and returns it as the typed class. The
    ''' base Clone produces a new table object in the copy, so InitVars is needed to make the
    ''' clone's OrdersDetails property and column fields refer to the clone's own table, not to this
    ''' instance's.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        ' The CType succeeds because the base Clone creates an instance of the runtime type, which
        ' is ProductionReportDataSet.
        Dim cln As ProductionReportDataSet = CType(MyBase.Clone, ProductionReportDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Re-points the cached table field by looking up "OrdersDetails" in Tables, then asks that
    ''' table to re-point its column fields. The CType throws InvalidCastException if a table with
    ''' that name exists but is a plain DataTable, for example one added by Merge before a typed
    ''' table was present.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableOrdersDetails = CType(Me.Tables("OrdersDetails"), OrdersDetailsDataTable)
        ' When no OrdersDetails table exists, the field stays Nothing and the column
        ' initialisation is skipped, instead of failing on a null reference.
        If (Not (Me.tableOrdersDetails) Is Nothing) Then
            Me.tableOrdersDetails.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False keeps designer code generation from writing out the Tables collection;
    ''' InitClass or deserialization recreates it.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Relations are never serialized by the designer for the same reason; this DataSet defines no
    ''' relations in InitClass anyway.
    ''' </summary>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Follows the ShouldSerialize naming pattern for the OrdersDetails property. Returning False
    ''' stops the designer from emitting code for that property.
    ''' </summary>
    Private Function ShouldSerializeOrdersDetails() As Boolean
        Return False
    End Function

#Region " Typed DataTables "

    ''' <summary>
    ''' Typed DataTable for the order-line rows of the report. It caches one DataColumn field per
    ''' column, so row properties can reach a value without a name lookup. It creates
    ''' OrdersDetailsRow objects through NewRowFromBuilder, and re-raises the base row events as
    ''' typed events. It also enumerates its Rows collection directly through IEnumerable.
    ''' </summary>
    <Serializable()> _
    Public Class OrdersDetailsDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Cached column references used by every typed property of OrdersDetailsRow. InitClass
        ''' fills them when it creates the columns; InitVars fills them by name when the columns
        ''' came from elsewhere. While any of them is Nothing, the matching typed row property
        ''' cannot work.
        ''' </summary>
        Private columnProductPLUCode As DataColumn
        Private columnProductAccountingCode As DataColumn
        Private columnProductDescription As DataColumn
        Private columnProductTypeID As DataColumn
        Private columnProductType As DataColumn
        Private columnOrderItemType As DataColumn
        Private columnItemQuantity As DataColumn
        Private columnOrderItemQuantity As DataColumn
        Private columnOrderItemWeight As DataColumn
        Private columnProductCurrentQTY As DataColumn
        Private columnProductCurrentWeight As DataColumn
        Private columnOrderItemNote As DataColumn
        Private columnProductLocationDescription As DataColumn
        Private columnProductAreaDescription As DataColumn
        Private columnProductAreaSortOrder As DataColumn
        Private columnCompanyTypeID As DataColumn
        Private columnCompanyTypeDesc As DataColumn
        Private columnCompanyTruckRunNo As DataColumn
        Private columnCompanyDeliveryPriority As DataColumn
        Private columnCompanyID As DataColumn
        Private columnCompanyName As DataColumn
        Private columnOrderID As DataColumn
        Private columnOrderNo As DataColumn
        Private columnOrderInstructions As DataColumn

        ''' <summary>
        ''' Used by the DataSet's InitClass. It names the table "OrdersDetails", the name that
        ''' InitVars and ReadXmlSerializable look up, and builds all its columns.
        ''' </summary>
        Friend Sub New()
            MyBase.New("OrdersDetails")
            InitClass()
        End Sub

        ''' <summary>
        ''' Deserialization constructor for a table serialized on its own. The base constructor
        ''' restores the columns and rows, and InitVars then links the cached fields to those
        ''' restored columns.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Builds an empty typed shell from an untyped table that belongs to a DataSet. Only the
        ''' table-level settings are copied; columns and rows come later through Merge.
        ''' table.DataSet must not be Nothing, or the comparisons below throw a
        ''' NullReferenceException. Both callers pass a table taken from a DataSet's Tables, so this
        ''' holds for them.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrides
            ' its DataSet's value. A value that was merely inherited stays inherited, so the typed
            ' table keeps following whatever this DataSet is later given.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture names through ToString. Two different
            ' CultureInfo objects for the same culture therefore count as equal, and are not
            ' copied.
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Same as Rows.Count. Rows marked Deleted but not yet accepted are still in Rows, so they
        ''' are included in this count.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The column properties below return the cached fields unchanged. They can be used in
        ''' Select filters, sorting, or DataRow indexers. They return Nothing only on the
        ''' copy-constructor path, before InitVars has run.
        ''' </summary>
        Public ReadOnly Property ProductPLUCodeColumn() As DataColumn
            Get
                Return Me.columnProductPLUCode
            End Get
        End Property

        Public ReadOnly Property ProductAccountingCodeColumn() As DataColumn
            Get
                Return Me.columnProductAccountingCode
            End Get
        End Property

        Public ReadOnly Property ProductDescriptionColumn() As DataColumn
            Get
                Return Me.columnProductDescription
            End Get
        End Property

        Public ReadOnly Property ProductTypeIDColumn() As DataColumn
            Get
                Return Me.columnProductTypeID
            End Get
        End Property

        Public ReadOnly Property ProductTypeColumn() As DataColumn
            Get
                Return Me.columnProductType
            End Get
        End Property

        Public ReadOnly Property OrderItemTypeColumn() As DataColumn
            Get
                Return Me.columnOrderItemType
            End Get
        End Property

        Public ReadOnly Property ItemQuantityColumn() As DataColumn
            Get
                Return Me.columnItemQuantity
            End Get
        End Property

        Public ReadOnly Property OrderItemQuantityColumn() As DataColumn
            Get
                Return Me.columnOrderItemQuantity
            End Get
        End Property

        Public ReadOnly Property OrderItemWeightColumn() As DataColumn
            Get
                Return Me.columnOrderItemWeight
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

        Public ReadOnly Property OrderItemNoteColumn() As DataColumn
            Get
                Return Me.columnOrderItemNote
            End Get
        End Property

        Public ReadOnly Property ProductLocationDescriptionColumn() As DataColumn
            Get
                Return Me.columnProductLocationDescription
            End Get
        End Property

        Public ReadOnly Property ProductAreaDescriptionColumn() As DataColumn
            Get
                Return Me.columnProductAreaDescription
            End Get
        End Property

        Public ReadOnly Property ProductAreaSortOrderColumn() As DataColumn
            Get
                Return Me.columnProductAreaSortOrder
            End Get
        End Property

        Public ReadOnly Property CompanyTypeIDColumn() As DataColumn
            Get
                Return Me.columnCompanyTypeID
            End Get
        End Property

        Public ReadOnly Property CompanyTypeDescColumn() As DataColumn
            Get
                Return Me.columnCompanyTypeDesc
            End Get
        End Property

        Public ReadOnly Property CompanyTruckRunNoColumn() As DataColumn
            Get
                Return Me.columnCompanyTruckRunNo
            End Get
        End Property

        Public ReadOnly Property CompanyDeliveryPriorityColumn() As DataColumn
            Get
                Return Me.columnCompanyDeliveryPriority
            End Get
        End Property

        Public ReadOnly Property CompanyIDColumn() As DataColumn
            Get
                Return Me.columnCompanyID
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property

        Public ReadOnly Property OrderIDColumn() As DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        Public ReadOnly Property OrderNoColumn() As DataColumn
            Get
                Return Me.columnOrderNo
            End Get
        End Property

        Public ReadOnly Property OrderInstructionsColumn() As DataColumn
            Get
                Return Me.columnOrderInstructions
            End Get
        End Property

        ''' <summary>
        ''' Typed indexer by position in Rows. An index outside 0 to Count-1 throws from the Rows
        ''' collection. The cast always succeeds for rows this table created, because
        ''' NewRowFromBuilder produces only OrdersDetailsRow objects.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As OrdersDetailsRow
            Get
                Return CType(Me.Rows(index), OrdersDetailsRow)
            End Get
        End Property

        ''' <summary>
        ''' Each of these four events is raised by the matching On... override further down, after
        ''' the base DataTable has raised its own untyped event for the same row.
        ''' </summary>
        Public Event OrdersDetailsRowChanged As OrdersDetailsRowChangeEventHandler

        Public Event OrdersDetailsRowChanging As OrdersDetailsRowChangeEventHandler

        Public Event OrdersDetailsRowDeleted As OrdersDetailsRowChangeEventHandler

        Public Event OrdersDetailsRowDeleting As OrdersDetailsRowChangeEventHandler

        ''' <summary>
        ''' Adds a row that was created by NewOrdersDetailsRow on this same table. Rows.Add throws
        ''' if the row belongs to another table or is already in a collection. Adding raises the
        ''' Changing and Changed events with the Add action.
        ''' </summary>
        Public Overloads Sub AddOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one call. Every value-typed parameter is required, so
        ''' this overload cannot leave a numeric column as DBNull. For a row with null columns, use
        ''' NewOrdersDetailsRow, the Set...Null methods and then the row overload above.
        ''' </summary>
        Public Overloads Function AddOrdersDetailsRow( _
                ByVal productPLUCode As String, _
                ByVal productAccountingCode As String, _
                ByVal productDescription As String, _
                ByVal productTypeID As Integer, _
                ByVal productType As String, _
                ByVal orderItemType As String, _
                ByVal itemQuantity As Decimal, _
                ByVal orderItemQuantity As Decimal, _
                ByVal orderItemWeight As Decimal, _
                ByVal productCurrentQTY As Decimal, _
                ByVal productCurrentWeight As Decimal, _
                ByVal orderItemNote As String, _
                ByVal productLocationDescription As String, _
                ByVal productAreaDescription As String, _
                ByVal productAreaSortOrder As Integer, _
                ByVal companyTypeID As Short, _
                ByVal companyTypeDesc As String, _
                ByVal companyTruckRunNo As Integer, _
                ByVal companyDeliveryPriority As Integer, _
                ByVal companyID As Integer, _
                ByVal companyName As String, _
                ByVal orderID As Integer, _
                ByVal orderNo As String, _
                ByVal orderInstructions As String) As OrdersDetailsRow
            ' NewRow starts every column at its DefaultValue, which InitClass sets to DBNull for
            ' all 24 columns, before the array below overwrites them.
            Dim rowOrdersDetailsRow As OrdersDetailsRow = CType(Me.NewRow, OrdersDetailsRow)
            ' ItemArray assigns by position, so this array must follow the column order of
            ' InitClass exactly. For example, productDescription, the third entry, lands at index
            ' 2, the ProductDescription column. A PLU code longer than 16 characters is rejected
            ' on assignment, because of that column's MaxLength.
            Dim columnValuesArray() As Object = New Object() {productPLUCode, productAccountingCode, productDescription, productTypeID, productType, orderItemType, itemQuantity, orderItemQuantity, orderItemWeight, productCurrentQTY, productCurrentWeight, orderItemNote, productLocationDescription, productAreaDescription, productAreaSortOrder, companyTypeID, companyTypeDesc, companyTruckRunNo, companyDeliveryPriority, companyID, companyName, orderID, orderNo, orderInstructions}
            ' Setting ItemArray on a detached row checks each value against its column type and
            ' MaxLength. If any value fails, the exception comes from here, and the row never
            ' reaches Rows.
            rowOrdersDetailsRow.ItemArray = columnValuesArray
            ' Only now does the row join the table. This raises OrdersDetailsRowChanging and
            ' OrdersDetailsRowChanged with DataRowAction.Add, so handlers see a fully populated
            ' row.
            Me.Rows.Add(rowOrdersDetailsRow)
            Return rowOrdersDetailsRow
        End Function

        ''' <summary>
        ''' Allows For Each directly over the table. Items come back as Object, typed as DataRow and
        ''' actually OrdersDetailsRow. The sequence is Rows, so deleted but unaccepted rows are
        ''' included, and reading their values throws.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Copies the column structure without rows and returns it as the typed table. The base
        ''' Clone creates new DataColumn objects, so InitVars is needed to move the clone's cached
        ''' fields onto its own columns; otherwise they would still be this table's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim newOrdersDetailsDataTable As OrdersDetailsDataTable = CType(MyBase.Clone, OrdersDetailsDataTable)
            newOrdersDetailsDataTable.InitVars()
            Return newOrdersDetailsDataTable
        End Function

        ''' <summary>
        ''' Links every cached field to the column of the same name. Columns(name) returns Nothing
        ''' for a name that is missing, so a schema without one of these columns leaves that field
        ''' Nothing, without any error here. The error then appears on the first use of the matching
        ''' row property.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnProductPLUCode = Me.Columns("ProductPLUCode")
            Me.columnProductAccountingCode = Me.Columns("ProductAccountingCode")
            Me.columnProductDescription = Me.Columns("ProductDescription")
            Me.columnProductTypeID = Me.Columns("ProductTypeID")
            Me.columnProductType = Me.Columns("ProductType")
            Me.columnOrderItemType = Me.Columns("OrderItemType")
            Me.columnItemQuantity = Me.Columns("ItemQuantity")
            Me.columnOrderItemQuantity = Me.Columns("OrderItemQuantity")
            Me.columnOrderItemWeight = Me.Columns("OrderItemWeight")
            Me.columnProductCurrentQTY = Me.Columns("ProductCurrentQTY")
            Me.columnProductCurrentWeight = Me.Columns("ProductCurrentWeight")
            Me.columnOrderItemNote = Me.Columns("OrderItemNote")
            Me.columnProductLocationDescription = Me.Columns("ProductLocationDescription")
            Me.columnProductAreaDescription = Me.Columns("ProductAreaDescription")
            Me.columnProductAreaSortOrder = Me.Columns("ProductAreaSortOrder")
            Me.columnCompanyTypeID = Me.Columns("CompanyTypeID")
            Me.columnCompanyTypeDesc = Me.Columns("CompanyTypeDesc")
            Me.columnCompanyTruckRunNo = Me.Columns("CompanyTruckRunNo")
            Me.columnCompanyDeliveryPriority = Me.Columns("CompanyDeliveryPriority")
            Me.columnCompanyID = Me.Columns("CompanyID")
            Me.columnCompanyName = Me.Columns("CompanyName")
            Me.columnOrderID = Me.Columns("OrderID")
            Me.columnOrderNo = Me.Columns("OrderNo")
            Me.columnOrderInstructions = Me.Columns("OrderInstructions")
        End Sub

        ''' <summary>
        ''' Creates the 24 columns in a fixed order, which AddOrdersDetailsRow and ItemArray depend
        ''' on. Every column gets a data type, a caption and a DBNull default, and some string
        ''' columns also get a MaxLength. The ExtendedProperties entries are string metadata only:
        ''' ADO.NET does not act on keys such as ReadOnly, AllowDBNulls or Length. Calling this on a
        ''' table that already has these columns throws a DuplicateNameException at the first
        ''' Columns.Add.
        ''' </summary>
        Public Sub InitClass()
            ' An empty expression makes this a stored column, not a computed one.
            ' MappingType.Element makes WriteXml emit the value as a child element of each row
            ' element.
            Me.columnProductPLUCode = New DataColumn("ProductPLUCode", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductPLUCode.Caption = "Product PLU Code"
            ' MaxLength is enforced by ADO.NET: assigning a 17-character string to this column
            ' throws an ArgumentException.
            Me.columnProductPLUCode.MaxLength = 16
            ' With a DBNull default, a new row reads as null here until a value is set. The typed
            ' getter for this column therefore throws a StrongTypingException on a fresh row from
            ' NewOrdersDetailsRow.
            Me.columnProductPLUCode.DefaultValue = System.Convert.DBNull
            ' None of the keys from here to the Columns.Add call change behaviour. The same set is
            ' repeated for every column, with only the type, length and description values
            ' differing.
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
            Me.columnProductAccountingCode = New DataColumn("ProductAccountingCode", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductAccountingCode.Caption = "Product Accounting Code"
            Me.columnProductAccountingCode.MaxLength = 20
            Me.columnProductAccountingCode.DefaultValue = System.Convert.DBNull
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductAccountingCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Description", "Product Accounting Code")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Length", "20")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductAccountingCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductAccountingCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductAccountingCode")
            Me.Columns.Add(Me.columnProductAccountingCode)
            ' No MaxLength is set on this column, so ADO.NET does not limit its length; the 500
            ' appears only in the metadata.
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
            ' Integer column; the typed property and AddOrdersDetailsRow take Integer for it.
            Me.columnProductTypeID = New DataColumn("ProductTypeID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnProductTypeID.Caption = "Product Type ID"
            Me.columnProductTypeID.DefaultValue = System.Convert.DBNull
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductTypeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductTypeID.ExtendedProperties.Add("Description", "Product Type ID")
            Me.columnProductTypeID.ExtendedProperties.Add("Length", "5")
            Me.columnProductTypeID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductTypeID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductTypeID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductTypeID.ExtendedProperties.Add("Deklarit.InternalName", "ProductTypeID")
            Me.Columns.Add(Me.columnProductTypeID)
            ' MaxLength 50 applies both to this column and to OrderItemType, created right after
            ' it.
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
            ' Decimal column. The column does not round values, so a quantity of 1.235 is stored
            ' and returned as 1.235, even though the metadata lists two decimals. The four Decimal
            ' columns that follow behave the same way.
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
            ' Order line weight, kept as Decimal in the same way as the quantity columns.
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
            ' Stock-on-hand figures per product are stored here and in ProductCurrentWeight. Each
            ' report row carries them alongside the ordered amounts, so a row alone is enough to
            ' compare order and stock.
            Me.columnProductCurrentQTY = New DataColumn("ProductCurrentQTY", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnProductCurrentQTY.Caption = "Product Current QTY"
            Me.columnProductCurrentQTY.DefaultValue = System.Convert.DBNull
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCurrentQTY.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.columnProductCurrentWeight = New DataColumn("ProductCurrentWeight", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnProductCurrentWeight.Caption = "Product Current Weight"
            Me.columnProductCurrentWeight.DefaultValue = System.Convert.DBNull
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductCurrentWeight.ExtendedProperties.Add("ReadOnly", "true")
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
            ' No MaxLength is set on this column either, so long notes are accepted in memory,
            ' whatever length the metadata records.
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
            ' Location and area text are capped at 100 and 50 characters by their MaxLength
            ' settings.
            Me.columnProductLocationDescription = New DataColumn("ProductLocationDescription", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductLocationDescription.Caption = "Product Location Description"
            Me.columnProductLocationDescription.MaxLength = 100
            Me.columnProductLocationDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductLocationDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductLocationDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Description", "Product Location Description")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Length", "100")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductLocationDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductLocationDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductLocationDescription")
            Me.Columns.Add(Me.columnProductLocationDescription)
            Me.columnProductAreaDescription = New DataColumn("ProductAreaDescription", GetType(String), "", System.Data.MappingType.Element)
            Me.columnProductAreaDescription.Caption = "Product Area Description"
            Me.columnProductAreaDescription.MaxLength = 50
            Me.columnProductAreaDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductAreaDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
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
            ' Integer column holding the area's sort value. Nothing in this class sorts by it;
            ' callers can use it as a sort expression, for example "ProductAreaSortOrder ASC" in
            ' Select or a DataView.
            Me.columnProductAreaSortOrder = New DataColumn("ProductAreaSortOrder", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnProductAreaSortOrder.Caption = "Product Area Sort O Rder"
            Me.columnProductAreaSortOrder.DefaultValue = System.Convert.DBNull
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Description", "Product Area Sort O Rder")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Length", "5")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductAreaSortOrder.ExtendedProperties.Add("Deklarit.InternalName", "ProductAreaSortOrder")
            Me.Columns.Add(Me.columnProductAreaSortOrder)
            ' This is the only Short column. Its typed property and the AddOrdersDetailsRow
            ' parameter take Short, and a value outside -32768 to 32767, such as 40000, cannot be
            ' stored in it.
            Me.columnCompanyTypeID = New DataColumn("CompanyTypeID", GetType(Short), "", System.Data.MappingType.Element)
            Me.columnCompanyTypeID.Caption = "Company Type ID"
            Me.columnCompanyTypeID.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyTypeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.columnCompanyTypeDesc = New DataColumn("CompanyTypeDesc", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyTypeDesc.Caption = "Company Type"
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
            ' Integer column for the customer's truck run number. Together with
            ' CompanyDeliveryPriority it can be used in sort expressions to group lines by run and
            ' priority.
            Me.columnCompanyTruckRunNo = New DataColumn("CompanyTruckRunNo", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCompanyTruckRunNo.Caption = "Company Truck Run No"
            Me.columnCompanyTruckRunNo.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Description", "Company Truck Run No")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Length", "6")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTruckRunNo")
            Me.Columns.Add(Me.columnCompanyTruckRunNo)
            Me.columnCompanyDeliveryPriority = New DataColumn("CompanyDeliveryPriority", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCompanyDeliveryPriority.Caption = "Company Delivery Priority"
            Me.columnCompanyDeliveryPriority.DefaultValue = System.Convert.DBNull
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Description", "Company Delivery Priority")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Length", "6")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.InternalName", "CompanyDeliveryPriority")
            Me.Columns.Add(Me.columnCompanyDeliveryPriority)
            Me.columnCompanyID = New DataColumn("CompanyID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCompanyID.Caption = "Company ID"
            Me.columnCompanyID.DefaultValue = System.Convert.DBNull
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyID.ExtendedProperties.Add("Description", "Company ID")
            Me.columnCompanyID.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
            Me.Columns.Add(Me.columnCompanyID)
            Me.columnCompanyName = New DataColumn("CompanyName", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyName.Caption = "Company Name"
            Me.columnCompanyName.MaxLength = 50
            Me.columnCompanyName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyName.ExtendedProperties.Add("Description", "Company Name")
            Me.columnCompanyName.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyName.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyName")
            Me.Columns.Add(Me.columnCompanyName)
            ' Integer column for the order identifier. Several rows can share the same OrderID,
            ' one per order line, and no unique constraint or primary key is declared, so
            ' duplicates are accepted.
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
            ' MaxLength 24 limits the order number in memory.
            Me.columnOrderNo = New DataColumn("OrderNo", GetType(String), "", System.Data.MappingType.Element)
            Me.columnOrderNo.Caption = "Order No"
            Me.columnOrderNo.MaxLength = 24
            Me.columnOrderNo.DefaultValue = System.Convert.DBNull
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderNo.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderNo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderNo.ExtendedProperties.Add("Description", "Order No")
            Me.columnOrderNo.ExtendedProperties.Add("Length", "24")
            Me.columnOrderNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderNo.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderNo.ExtendedProperties.Add("DomainType", "OrderNoType")
            Me.columnOrderNo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.InternalName", "OrderNo")
            Me.Columns.Add(Me.columnOrderNo)
            Me.columnOrderInstructions = New DataColumn("OrderInstructions", GetType(String), "", System.Data.MappingType.Element)
            Me.columnOrderInstructions.Caption = "Order Instructions"
            Me.columnOrderInstructions.DefaultValue = System.Convert.DBNull
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderInstructions.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderInstructions.ExtendedProperties.Add("Description", "Order Instructions")
            Me.columnOrderInstructions.ExtendedProperties.Add("Length", "500")
            Me.columnOrderInstructions.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderInstructions.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnOrderInstructions.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderInstructions.ExtendedProperties.Add("Deklarit.InternalName", "OrderInstructions")
            Me.Columns.Add(Me.columnOrderInstructions)
            ' Table-level metadata strings, stored in the table's ExtendedProperties; ADO.NET
            ' attaches no behaviour to them.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "OrdersDetails")
        End Sub

        ''' <summary>
        ''' Returns a detached typed row with every column set to DBNull. It stays outside the table
        ''' until it is passed to AddOrdersDetailsRow. Its values can be set freely before that, and
        ''' no row events fire until then.
        ''' </summary>
        Public Function NewOrdersDetailsRow() As OrdersDetailsRow
            Return CType(Me.NewRow, OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' Called by the base NewRow and by internal row creation, such as Merge and XML loading.
        ''' It makes every row in this table an OrdersDetailsRow, and that is why the CType casts in
        ''' Item, NewOrdersDetailsRow and the event overrides succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrdersDetailsRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base DataTable which row type to use when it builds row arrays. Arrays
        ''' returned by Select, for example, can then be cast to OrdersDetailsRow().
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' The base handler runs first, so handlers of the untyped RowChanged event see the change
        ''' before handlers of the typed event. e.Action tells listeners whether the row was added,
        ''' changed, committed or rolled back.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent OrdersDetailsRowChanged(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before a change is applied. An exception thrown by a handler of either event
        ''' cancels the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent OrdersDetailsRowChanging(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after a row is marked Deleted. The row's current values can no longer be read, so
        ''' handlers should not call the typed getters on e.Row.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent OrdersDetailsRowDeleted(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion, while the row's values can still be read through the typed
        ''' properties.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent OrdersDetailsRowDeleting(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection completely; it is not just marked
        ''' Deleted. Later change tracking, such as GetChanges, therefore has no record of it,
        ''' unlike calling Delete on the row.
        ''' </summary>
        Public Sub RemoveOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

#End Region

#Region " Typed DataRows "

    ''' <summary>
    ''' Typed row for one order line. Each column has three members: a property whose getter throws
    ''' StrongTypingException when the value is DBNull, an Is...Null check, and a Set...Null method.
    ''' Getters and setters reach values through the column fields cached on the owning table.
    ''' </summary>
    Public Class OrdersDetailsRow
        Inherits DataRow

        ''' <summary>
        ''' Owning table, captured once at construction, so each property reaches its column without
        ''' a name lookup. The row uses whatever column objects that table's fields hold at the
        ''' moment of access.
        ''' </summary>
        Private tableOrdersDetails As OrdersDetailsDataTable

        ''' <summary>
        ''' Only the table creates rows, through NewRowFromBuilder. Me.Table is already set by the
        ''' builder when the cast runs, and it is always an OrdersDetailsDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableOrdersDetails = CType(Me.Table, OrdersDetailsDataTable)
        End Sub

        ''' <summary>
        ''' Reading a DBNull value makes CType throw InvalidCastException. The getter rethrows it as
        ''' StrongTypingException, with the column name in the message. Callers should test
        ''' IsProductPLUCodeNull first, since every column in this table defaults to DBNull.
        ''' </summary>
        Public Property ProductPLUCode() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductPLUCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' Setting through the row indexer applies the MaxLength check, and fires the
                ' table's Changing and Changed events with DataRowAction.Change for a row already
                ' in the table.
                Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns True both for a fresh row that was never assigned and for one cleared with
        ''' SetProductPLUCodeNull.
        ''' </summary>
        Public Function IsProductPLUCodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPLUCodeColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull into the column. This also fires the change events, and afterwards the
        ''' getter above throws until a value is set again.
        ''' </summary>
        Public Sub SetProductPLUCodeNull()
            Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductAccountingCode() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductAccountingCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductAccountingCode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.ProductAccountingCodeColumn) = Value
            End Set
        End Property

        Public Function IsProductAccountingCodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductAccountingCodeColumn)
        End Function

        Public Sub SetProductAccountingCodeNull()
            Me(Me.tableOrdersDetails.ProductAccountingCodeColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.ProductDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsProductDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductDescriptionColumn)
        End Function

        Public Sub SetProductDescriptionNull()
            Me(Me.tableOrdersDetails.ProductDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Integer properties follow the same pattern as the string ones. A DBNull value cannot be
        ''' cast to Integer, so it raises StrongTypingException; check IsProductTypeIDNull before
        ''' reading.
        ''' </summary>
        Public Property ProductTypeID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductTypeIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductTypeID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableOrdersDetails.ProductTypeIDColumn) = Value
            End Set
        End Property

        Public Function IsProductTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductTypeIDColumn)
        End Function

        Public Sub SetProductTypeIDNull()
            Me(Me.tableOrdersDetails.ProductTypeIDColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductType() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductTypeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductType because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.ProductTypeColumn) = Value
            End Set
        End Property

        Public Function IsProductTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductTypeColumn)
        End Function

        Public Sub SetProductTypeNull()
            Me(Me.tableOrdersDetails.ProductTypeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Follows the same pattern as the other string properties; a fresh row reads as DBNull
        ''' here and the getter throws until a value is assigned.
        ''' </summary>
        Public Property OrderItemType() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemTypeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemType because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.OrderItemTypeColumn) = Value
            End Set
        End Property

        Public Function IsOrderItemTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemTypeColumn)
        End Function

        Public Sub SetOrderItemTypeNull()
            Me(Me.tableOrdersDetails.OrderItemTypeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Decimal getter: the stored value comes back unrounded. A DBNull value raises
        ''' StrongTypingException rather than returning 0, so a missing quantity cannot be mistaken
        ''' for zero.
        ''' </summary>
        Public Property ItemQuantity() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ItemQuantityColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.tableOrdersDetails.ItemQuantityColumn) = Value
            End Set
        End Property

        Public Function IsItemQuantityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemQuantityColumn)
        End Function

        Public Sub SetItemQuantityNull()
            Me(Me.tableOrdersDetails.ItemQuantityColumn) = System.Convert.DBNull
        End Sub

        Public Property OrderItemQuantity() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemQuantityColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = Value
            End Set
        End Property

        Public Function IsOrderItemQuantityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemQuantityColumn)
        End Function

        Public Sub SetOrderItemQuantityNull()
            Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = System.Convert.DBNull
        End Sub

        Public Property OrderItemWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemWeight because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.tableOrdersDetails.OrderItemWeightColumn) = Value
            End Set
        End Property

        Public Function IsOrderItemWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightColumn)
        End Function

        Public Sub SetOrderItemWeightNull()
            Me(Me.tableOrdersDetails.OrderItemWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Decimal getter with the same DBNull rule. It returns whatever stock figure was stored
        ''' with this order line, not a figure computed here.
        ''' </summary>
        Public Property ProductCurrentQTY() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductCurrentQTYColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductCurrentQTY because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.tableOrdersDetails.ProductCurrentQTYColumn) = Value
            End Set
        End Property

        Public Function IsProductCurrentQTYNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductCurrentQTYColumn)
        End Function

        Public Sub SetProductCurrentQTYNull()
            Me(Me.tableOrdersDetails.ProductCurrentQTYColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductCurrentWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductCurrentWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductCurrentWeight because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.tableOrdersDetails.ProductCurrentWeightColumn) = Value
            End Set
        End Property

        Public Function IsProductCurrentWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductCurrentWeightColumn)
        End Function

        Public Sub SetProductCurrentWeightNull()
            Me(Me.tableOrdersDetails.ProductCurrentWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Note text has no length limit in memory. The getter still throws on DBNull, so callers
        ''' should check IsOrderItemNoteNull before reading a note.
        ''' </summary>
        Public Property OrderItemNote() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.OrderItemNoteColumn) = Value
            End Set
        End Property

        Public Function IsOrderItemNoteNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemNoteColumn)
        End Function

        Public Sub SetOrderItemNoteNull()
            Me(Me.tableOrdersDetails.OrderItemNoteColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductLocationDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductLocationDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductLocationDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.ProductLocationDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsProductLocationDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductLocationDescriptionColumn)
        End Function

        Public Sub SetProductLocationDescriptionNull()
            Me(Me.tableOrdersDetails.ProductLocationDescriptionColumn) = System.Convert.DBNull
        End Sub

        Public Property ProductAreaDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductAreaDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductAreaDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.ProductAreaDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsProductAreaDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductAreaDescriptionColumn)
        End Function

        Public Sub SetProductAreaDescriptionNull()
            Me(Me.tableOrdersDetails.ProductAreaDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Integer getter; a DBNull value raises StrongTypingException, so use
        ''' IsProductAreaSortOrderNull before sorting on this value in code.
        ''' </summary>
        Public Property ProductAreaSortOrder() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductAreaSortOrderColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductAreaSortOrder because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableOrdersDetails.ProductAreaSortOrderColumn) = Value
            End Set
        End Property

        Public Function IsProductAreaSortOrderNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductAreaSortOrderColumn)
        End Function

        Public Sub SetProductAreaSortOrderNull()
            Me(Me.tableOrdersDetails.ProductAreaSortOrderColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The value is stored as Short, and the CType in the getter returns it as is. A DBNull
        ''' value raises StrongTypingException.
        ''' </summary>
        Public Property CompanyTypeID() As Short
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyTypeIDColumn), Short)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTypeID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Short)
                Me(Me.tableOrdersDetails.CompanyTypeIDColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTypeIDColumn)
        End Function

        Public Sub SetCompanyTypeIDNull()
            Me(Me.tableOrdersDetails.CompanyTypeIDColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyTypeDesc() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyTypeDescColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTypeDescNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTypeDescColumn)
        End Function

        Public Sub SetCompanyTypeDescNull()
            Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Truck run and delivery priority getters throw on DBNull like the other columns. Code
        ''' that sorts rows by them in memory has to handle the null case with the Is...Null checks.
        ''' </summary>
        Public Property CompanyTruckRunNo() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTruckRunNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTruckRunNoNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTruckRunNoColumn)
        End Function

        Public Sub SetCompanyTruckRunNoNull()
            Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyDeliveryPriority() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyDeliveryPriority because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn) = Value
            End Set
        End Property

        Public Function IsCompanyDeliveryPriorityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn)
        End Function

        Public Sub SetCompanyDeliveryPriorityNull()
            Me(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableOrdersDetails.CompanyIDColumn) = Value
            End Set
        End Property

        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyIDColumn)
        End Function

        Public Sub SetCompanyIDNull()
            Me(Me.tableOrdersDetails.CompanyIDColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.CompanyNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyNameColumn)
        End Function

        Public Sub SetCompanyNameNull()
            Me(Me.tableOrdersDetails.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Getter for the order identifier; a DBNull value, such as on a fresh row, raises
        ''' StrongTypingException.
        ''' </summary>
        Public Property OrderID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableOrdersDetails.OrderIDColumn) = Value
            End Set
        End Property

        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderIDColumn)
        End Function

        Public Sub SetOrderIDNull()
            Me(Me.tableOrdersDetails.OrderIDColumn) = System.Convert.DBNull
        End Sub

        Public Property OrderNo() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.OrderNoColumn) = Value
            End Set
        End Property

        Public Function IsOrderNoNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderNoColumn)
        End Function

        Public Sub SetOrderNoNull()
            Me(Me.tableOrdersDetails.OrderNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Last column of the row, matching the last ItemArray position (index 23) in
        ''' AddOrdersDetailsRow.
        ''' </summary>
        Public Property OrderInstructions() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderInstructionsColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderInstructions because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableOrdersDetails.OrderInstructionsColumn) = Value
            End Set
        End Property

        Public Function IsOrderInstructionsNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderInstructionsColumn)
        End Function

        Public Sub SetOrderInstructionsNull()
            Me(Me.tableOrdersDetails.OrderInstructionsColumn) = System.Convert.DBNull
        End Sub
    End Class

#End Region

#Region " Typed DataRow Events "

    ''' <summary>
    ''' Event data for the four typed row events. It carries the affected row already cast to
    ''' OrdersDetailsRow, plus the DataRowAction taken from the base event, and both are fixed at
    ''' construction.
    ''' </summary>
    Public Class OrdersDetailsRowChangeEvent
        Inherits EventArgs

        Private eventRow As OrdersDetailsRow
        ''' <summary>
        ''' Copied from the base event's Action. It is Add, Change, Delete, Commit or Rollback,
        ''' depending on which operation raised the event.
        ''' </summary>
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As OrdersDetailsRow, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As OrdersDetailsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler signature shared by all four typed row events of OrdersDetailsDataTable; sender is
    ''' the table itself.
    ''' </summary>
    Public Delegate Sub OrdersDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As OrdersDetailsRowChangeEvent)

#End Region

End Class
