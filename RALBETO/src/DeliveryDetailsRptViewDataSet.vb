Option Strict Off
Option Explicit On

Imports System.Collections
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml


''' <summary>
''' Holds the delivery report as one strongly typed table of eighteen columns, with typed row,
''' event-argument and delegate classes around it. The data set, the table and each row cache
''' references that are looked up by name: the table field, the column fields and the owning table.
''' Any path that builds the schema other than InitClass (reading XML, binary deserialization,
''' cloning) must therefore end with InitVars to rebind those references. Callers create rows with
''' NewDeliveryDetailsRow or the many-argument AddDeliveryDetailsRow, read them through typed
''' properties that throw StrongTypingException on DBNull, and test or clear values with the paired
''' IsXNull and SetXNull methods. The table's row notifications are passed on as typed events
''' carrying the same row and action.
''' </summary>
<Serializable()>  _
Public Class DeliveryDetailsRptViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Cached typed table behind the DeliveryDetails property. InitClass sets it on a fresh
    ''' instance, and InitVars sets it after reading or deserializing. It stays Nothing when the
    ''' incoming data has no table named DeliveryDetails.
    ''' </summary>
    Private tableDeliveryDetails As DeliveryDetailsDataTable

    ''' <summary>
    ''' Builds the default schema of one empty DeliveryDetails table plus the data-set extended
    ''' properties; rows are added afterwards through the table.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    ''' <summary>
    ''' Gives the serializer this instance's schema by writing it as XML into a memory stream and
    ''' parsing that stream back into an XmlSchema object.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' The writer leaves the position at the end of what it wrote, so without rewinding to 0
        ' XmlSchema.Read would start at the end and find nothing to parse.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Replaces all contents of this data set with the schema and rows found in the XML, then
    ''' rebinds the cached table and column fields to whatever was loaded.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reset drops the existing tables, so the XML replaces earlier contents instead of adding
        ' to them. InitClass is not rerun, so the typed table only comes back if the XML names it.
        Me.Reset()

        ' The XML is read into a plain data set first, so its tables and settings can be checked
        ' and then moved into this typed instance.
        Dim ds As New DataSet
        ds.ReadXml(reader)

        ' The empty typed table is added before the merge so that Merge, which matches tables by
        ' name, fills this typed instance. Otherwise MissingSchemaAction.Add would create a plain
        ' DataTable, and the cast in InitVars would then throw InvalidCastException.
        If Not (ds.Tables("DeliveryDetails") Is Nothing) Then
            Me.Tables.Add(New DeliveryDetailsDataTable(ds.Tables("DeliveryDetails")))
        End If

        ' The data-set settings are copied before Merge, so the merged rows are compared and
        ' constrained under the same case rules, locale and constraint setting as the source XML.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' With preserveChanges set to False, incoming values overwrite current ones.
        ' MissingSchemaAction.Add brings in the eighteen columns, which the freshly added typed
        ' table does not have yet, along with any other tables present.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)

        ' Runs last because the column fields can only be bound once the merge has created the
        ' columns.
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Binary deserialization path. The schema string is restored first, so that the typed table
    ''' and its columns exist before GetSerializationData loads the rows into them.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()

        ' The schema is kept under the key XmlSchema. When the stored string is Nothing, the
        ' default schema from InitClass is built instead.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)

        If Not (strSchema Is Nothing) Then
            Dim ds As New DataSet
            ' Only the schema is read here; the rows arrive later through GetSerializationData at
            ' the end of the constructor.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            ' As in ReadXmlSerializable, the empty typed table must be in place before Merge so
            ' that it, and not a plain DataTable, receives the columns.
            If Not (ds.Tables("DeliveryDetails") Is Nothing) Then
                Me.Tables.Add(New DeliveryDetailsDataTable(ds.Tables("DeliveryDetails")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' Binds the table and column fields to the schema that the merge has just created.
            Me.InitVars()
        Else
            ' Fallback when no schema string was stored; it produces the same eighteen-column
            ' table as the public constructor.
            InitClass()
        End If
        ' Runs after either branch, so the rows are always loaded into a schema that already
        ' exists.
        GetSerializationData(info, context)
    End Sub

    ''' <summary>
    ''' Sets the data-set name and namespace, adds the one typed table, and records descriptive
    ''' extended properties as plain strings. Nothing in this class reads those properties back;
    ''' only code that looks them up by key can use them.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "DeliveryDetailsRptViewDataSet"
        Me.Namespace = "http://www.tempuri.org/DeliveryDetailsRptView"

        Me.tableDeliveryDetails = New DeliveryDetailsDataTable()
        ' Tables.Add throws if a table with this name is already present. InitClass must therefore
        ' run once on a fresh instance, as the public constructor and the schema-less
        ' deserialization branch do.
        Me.Tables.Add(tableDeliveryDetails)

        ' ExtendedProperties.Add throws ArgumentException on a duplicate key, which is a second
        ' reason InitClass cannot run twice on the same instance. The values are stored exactly as
        ' written.
        Me.ExtendedProperties.Add("DataAdapterName", "DeliveryDetailsRptViewDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2111")
        Me.ExtendedProperties.Add("DataSetName", "DeliveryDetailsRptViewDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IDeliveryDetailsRptViewDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "DeliveryDetailsRptView")
        Me.ExtendedProperties.Add("ObjectDescription", "DeliveryDetailsRptView")
        Me.ExtendedProperties.Add("ObjectType", "DataProvider")
        Me.ExtendedProperties.Add("ObjectPath", "\DataProviders")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
    End Sub

    ''' <summary>
    ''' Returns a copy of the same class that has the schema but no rows. The copy's private table
    ''' field has not been bound by the base clone, so InitVars must run before the copy's
    ''' DeliveryDetails property is used.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As DeliveryDetailsRptViewDataSet = CType(MyBase.Clone, DeliveryDetailsRptViewDataSet)

        cln.InitVars()

        Return cln
    End Function

    ''' <summary>
    ''' Looks the table up by name and casts it to the typed class. CType gives Nothing when no such
    ''' table exists, and throws InvalidCastException if a plain DataTable holds that name.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableDeliveryDetails = CType(Me.Tables.Item("DeliveryDetails"), DeliveryDetailsDataTable)
        ' Column fields are only rebound when the table exists. Without it, both the table field
        ' and the DeliveryDetails property stay Nothing.
        If Not (Me.tableDeliveryDetails Is Nothing) Then
            Me.tableDeliveryDetails.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False tells designer serialization not to persist the Tables collection on its
    ''' own; the typed table is reached through the DeliveryDetails property instead.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Relations are excluded the same way; InitClass defines none for this data set.
    ''' </summary>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    Private Function ShouldSerializeDeliveryDetails() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Content visibility lets a designer persist the table's contents through this property. It
    ''' returns the cached field, so its value is whatever the last InitClass or InitVars call left,
    ''' and Nothing when no DeliveryDetails table was loaded.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public ReadOnly Property DeliveryDetails() As DeliveryDetailsDataTable
        Get
            Return Me.tableDeliveryDetails
        End Get
    End Property

    '''<summary>
    ''' Represents the strongly named DataTable class.
    '''</summary>
    <Serializable()> _
    Public Class DeliveryDetailsDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Cached column references used by every typed row property. InitClass fills them when the
        ''' schema is built here, and InitVars fills them after deserialization, merging or cloning.
        ''' A field stays Nothing if its column name is absent from Columns.
        ''' </summary>
        Private columnDeliveryID As DataColumn
        Private columnDeliveryDate As DataColumn
        Private columnCarPlate As DataColumn
        Private columnDeliveryPriority As DataColumn
        Private columnDeliveryInstructions As DataColumn
        Private columnOrderID As DataColumn
        Private columnOrderAccountID As DataColumn
        Private columnOrderCartonCount As DataColumn
        Private columnOrderHookCount As DataColumn
        Private columnOrderNo As DataColumn
        Private columnOrderInstructions As DataColumn
        Private columnOrderNote As DataColumn
        Private columnCompanyName As DataColumn
        Private columnCompanyCreditDays As DataColumn
        Private columnCompanyAddress As DataColumn
        Private columnSuburbName As DataColumn
        Private columnStateName As DataColumn
        Private columnSuburbPostcode As DataColumn

        ''' <summary>
        ''' Builds a fresh table named DeliveryDetails with all eighteen columns. It is Friend, so
        ''' code outside the assembly gets the table through the data set rather than constructing
        ''' it.
        ''' </summary>
        Friend Sub New()
            MyBase.New("DeliveryDetails")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns and rows from the serialized form. InitVars
        ''' then rebinds the column fields that InitClass would otherwise have set.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Creates an empty table with no columns that copies only table-level settings from the
        ''' given table. Columns and rows are expected to arrive afterwards through Merge, followed
        ''' by InitVars.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' The given table must belong to a data set, because its settings are compared with
            ' those of its DataSet. A setting is copied only when it differs, so a table that was
            ' inheriting the data set's value goes on inheriting from this data set instead of
            ' being fixed to a value.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture names, so en-AU against en-US counts as
            ' different and is copied, while two equal names leave the table inheriting.
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix, MinimumCapacity and DisplayExpression have no data-set counterpart, so they
            ' are copied as they are, without any comparison.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Same value as Rows.Count. For example, with three rows it returns 3, and the valid
        ''' indexes for Item are 0 to 2.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Column accessors return the fields cached by InitClass or InitVars. The row properties
        ''' pass these to the DataRow indexer, so a column field left Nothing makes the matching row
        ''' property fail.
        ''' </summary>
        Public ReadOnly Property DeliveryIDColumn() As DataColumn
            Get
                Return Me.columnDeliveryID
            End Get
        End Property

        Public ReadOnly Property DeliveryDateColumn() As DataColumn
            Get
                Return Me.columnDeliveryDate
            End Get
        End Property

        Public ReadOnly Property CarPlateColumn() As DataColumn
            Get
                Return Me.columnCarPlate
            End Get
        End Property

        Public ReadOnly Property DeliveryPriorityColumn() As DataColumn
            Get
                Return Me.columnDeliveryPriority
            End Get
        End Property

        Public ReadOnly Property DeliveryInstructionsColumn() As DataColumn
            Get
                Return Me.columnDeliveryInstructions
            End Get
        End Property

        Public ReadOnly Property OrderIDColumn() As DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        Public ReadOnly Property OrderAccountIDColumn() As DataColumn
            Get
                Return Me.columnOrderAccountID
            End Get
        End Property

        Public ReadOnly Property OrderCartonCountColumn() As DataColumn
            Get
                Return Me.columnOrderCartonCount
            End Get
        End Property

        Public ReadOnly Property OrderHookCountColumn() As DataColumn
            Get
                Return Me.columnOrderHookCount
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

        Public ReadOnly Property OrderNoteColumn() As DataColumn
            Get
                Return Me.columnOrderNote
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property

        Public ReadOnly Property CompanyCreditDaysColumn() As DataColumn
            Get
                Return Me.columnCompanyCreditDays
            End Get
        End Property

        Public ReadOnly Property CompanyAddressColumn() As DataColumn
            Get
                Return Me.columnCompanyAddress
            End Get
        End Property

        Public ReadOnly Property SuburbNameColumn() As DataColumn
            Get
                Return Me.columnSuburbName
            End Get
        End Property

        Public ReadOnly Property StateNameColumn() As DataColumn
            Get
                Return Me.columnStateName
            End Get
        End Property

        Public ReadOnly Property SuburbPostcodeColumn() As DataColumn
            Get
                Return Me.columnSuburbPostcode
            End Get
        End Property

        ''' <summary>
        ''' Casts the untyped row at the given position. Rows(index) throws IndexOutOfRangeException
        ''' outside 0 to Count - 1, and the cast holds because NewRowFromBuilder makes every row a
        ''' DeliveryDetailsRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As DeliveryDetailsRow
            Get
                Return CType(Me.Rows(index), DeliveryDetailsRow)
            End Get
        End Property

        ''' <summary>
        ''' Typed counterparts of the base row events. The overrides further down raise them after
        ''' the base handlers have run, passing this table as the sender.
        ''' </summary>
        Public Event DeliveryDetailsRowChanged As DeliveryDetailsRowChangeEventHandler

        ''' <summary>
        ''' Raised before a change takes effect. An exception thrown by a handler propagates out of
        ''' the operation that made the change, such as AddDeliveryDetailsRow or a property setter.
        ''' </summary>
        Public Event DeliveryDetailsRowChanging As DeliveryDetailsRowChangeEventHandler

        Public Event DeliveryDetailsRowDeleted As DeliveryDetailsRowChangeEventHandler

        Public Event DeliveryDetailsRowDeleting As DeliveryDetailsRowChangeEventHandler

        ''' <summary>
        ''' Adds a row made by NewDeliveryDetailsRow. Rows.Add throws if the row belongs to another
        ''' table or is already in this one.
        ''' </summary>
        Public Overloads Sub AddDeliveryDetailsRow(ByVal row As DeliveryDetailsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one call, and returns it so the caller keeps a typed
        ''' reference to it.
        ''' </summary>
        Public Overloads Function AddDeliveryDetailsRow(ByVal deliveryID As Integer, ByVal deliveryDate As Date, ByVal carPlate As String, ByVal deliveryPriority As Short, ByVal deliveryInstructions As String, ByVal orderID As Integer, ByVal orderAccountID As String, ByVal orderCartonCount As Integer, ByVal orderHookCount As Integer, ByVal orderNo As String, ByVal orderInstructions As String, ByVal orderNote As String, ByVal companyName As String, ByVal companyCreditDays As String, ByVal companyAddress As String, ByVal suburbName As String, ByVal stateName As String, ByVal suburbPostcode As String) As DeliveryDetailsRow
            ' NewRow goes through NewRowFromBuilder, so the cast to the typed row holds, and every
            ' column starts at its DBNull default.
            Dim rowDeliveryDetailsRow As DeliveryDetailsRow = CType(Me.NewRow, DeliveryDetailsRow)
            ' ItemArray is positional, so the argument order must match the column order set up in
            ' InitClass: index 0 is DeliveryID, index 5 is OrderID and index 17 is SuburbPostcode.
            ' A Nothing entry leaves that column at its default of DBNull. A string longer than
            ' its column's MaxLength, such as a 51-character carPlate, is rejected with an
            ' ArgumentException.
            rowDeliveryDetailsRow.ItemArray = New Object() {deliveryID, deliveryDate, carPlate, deliveryPriority, deliveryInstructions, orderID, orderAccountID, orderCartonCount, orderHookCount, orderNo, orderInstructions, orderNote, companyName, companyCreditDays, companyAddress, suburbName, stateName, suburbPostcode}
            ' Adding the row raises RowChanging and RowChanged with action Add, and through the
            ' overrides below the two typed events as well.
            Me.Rows.Add(rowDeliveryDetailsRow)
            Return rowDeliveryDetailsRow
        End Function

        ''' <summary>
        ''' Enumerates the underlying DataRow objects without a type, so For Each callers must cast
        ''' each item to DeliveryDetailsRow to reach the typed properties.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' The base Clone copies the schema, without rows, into a new instance of this class.
        ''' InitVars then binds the copy's own column fields, which would otherwise stay Nothing.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As DeliveryDetailsDataTable = CType(MyBase.Clone, DeliveryDetailsDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Binds each field using the exact column name from InitClass. If a column is renamed in
        ''' InitClass but not here, its field is left Nothing. This is needed after every schema
        ''' path other than InitClass.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnDeliveryID = Me.Columns("DeliveryID")
            Me.columnDeliveryDate = Me.Columns("DeliveryDate")
            Me.columnCarPlate = Me.Columns("CarPlate")
            Me.columnDeliveryPriority = Me.Columns("DeliveryPriority")
            Me.columnDeliveryInstructions = Me.Columns("DeliveryInstructions")
            Me.columnOrderID = Me.Columns("OrderID")
            Me.columnOrderAccountID = Me.Columns("OrderAccountID")
            Me.columnOrderCartonCount = Me.Columns("OrderCartonCount")
            Me.columnOrderHookCount = Me.Columns("OrderHookCount")
            Me.columnOrderNo = Me.Columns("OrderNo")
            Me.columnOrderInstructions = Me.Columns("OrderInstructions")
            Me.columnOrderNote = Me.Columns("OrderNote")
            Me.columnCompanyName = Me.Columns("CompanyName")
            Me.columnCompanyCreditDays = Me.Columns("CompanyCreditDays")
            Me.columnCompanyAddress = Me.Columns("CompanyAddress")
            Me.columnSuburbName = Me.Columns("SuburbName")
            Me.columnStateName = Me.Columns("StateName")
            Me.columnSuburbPostcode = Me.Columns("SuburbPostcode")
        End Sub

        ''' <summary>
        ''' Defines the eighteen columns in the order that AddDeliveryDetailsRow relies on. Each
        ''' column gets a CLR type, a caption, DBNull as its default so a new row starts all-null,
        ''' and descriptive extended properties. Those properties are strings only: their ReadOnly
        ''' and AllowDBNulls entries do not set DataColumn.ReadOnly or AllowDBNull, so the table
        ''' accepts writes and nulls in every column. Columns.Add throws DuplicateNameException if
        ''' this runs twice.
        ''' </summary>
        Public Sub InitClass()
            ' Column 0, an Int32. Although its extended properties describe it as not null, its
            ' DBNull default means a new row holds DBNull here until a value is set.
            Me.columnDeliveryID = New DataColumn("DeliveryID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnDeliveryID.Caption = "Delivery ID"
            Me.columnDeliveryID.DefaultValue = System.Convert.DBNull
            Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnDeliveryID.ExtendedProperties.Add("IsKey", "false")
            Me.columnDeliveryID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnDeliveryID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnDeliveryID.ExtendedProperties.Add("Description", "Delivery ID")
            Me.columnDeliveryID.ExtendedProperties.Add("Length", "5")
            Me.columnDeliveryID.ExtendedProperties.Add("Decimals", "0")
            Me.columnDeliveryID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnDeliveryID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnDeliveryID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnDeliveryID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.InternalName", "DeliveryID")
            ' Each column is added right after it is configured, which fixes its position in
            ' Columns: DeliveryID is 0, DeliveryDate is 1, and so on down to SuburbPostcode at 17.
            Me.Columns.Add(Me.columnDeliveryID)
            ' Column 1, a DateTime whose extended properties also allow nulls.
            Me.columnDeliveryDate = New DataColumn("DeliveryDate", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnDeliveryDate.Caption = "Delivery Date"
            Me.columnDeliveryDate.DefaultValue = System.Convert.DBNull
            Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnDeliveryDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnDeliveryDate.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnDeliveryDate.ExtendedProperties.Add("DeklaritType", "date")
            Me.columnDeliveryDate.ExtendedProperties.Add("Description", "Delivery Date")
            Me.columnDeliveryDate.ExtendedProperties.Add("Length", "8")
            Me.columnDeliveryDate.ExtendedProperties.Add("Decimals", "0")
            Me.columnDeliveryDate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnDeliveryDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.InternalName", "DeliveryDate")
            Me.Columns.Add(Me.columnDeliveryDate)
            ' Column 2. MaxLength 50 is the only length rule the table itself enforces for this
            ' column; the Length entry below records the same figure as metadata.
            Me.columnCarPlate = New DataColumn("CarPlate", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCarPlate.Caption = "Car Plate"
            Me.columnCarPlate.MaxLength = 50
            Me.columnCarPlate.DefaultValue = System.Convert.DBNull
            Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCarPlate.ExtendedProperties.Add("IsKey", "false")
            Me.columnCarPlate.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCarPlate.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCarPlate.ExtendedProperties.Add("Description", "Car Plate")
            Me.columnCarPlate.ExtendedProperties.Add("Length", "50")
            Me.columnCarPlate.ExtendedProperties.Add("Decimals", "0")
            Me.columnCarPlate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCarPlate.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnCarPlate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCarPlate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCarPlate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCarPlate.ExtendedProperties.Add("Deklarit.InternalName", "CarPlate")
            Me.Columns.Add(Me.columnCarPlate)
            ' Column 3, an Int16, which matches the Short parameter and property, so stored values
            ' stay between -32768 and 32767.
            Me.columnDeliveryPriority = New DataColumn("DeliveryPriority", GetType(System.Int16), "", System.Data.MappingType.Element)
            Me.columnDeliveryPriority.Caption = "Delivery Priority"
            Me.columnDeliveryPriority.DefaultValue = System.Convert.DBNull
            Me.columnDeliveryPriority.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnDeliveryPriority.ExtendedProperties.Add("IsKey", "false")
            Me.columnDeliveryPriority.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnDeliveryPriority.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Description", "Delivery Priority")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Length", "2")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Decimals", "0")
            Me.columnDeliveryPriority.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnDeliveryPriority.ExtendedProperties.Add("IsInReader", "true")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnDeliveryPriority.ExtendedProperties.Add("Deklarit.InternalName", "DeliveryPriority")
            Me.Columns.Add(Me.columnDeliveryPriority)
            ' Column 4. No MaxLength is set, so the table does not limit this text, even though
            ' its Length extended property records 500.
            Me.columnDeliveryInstructions = New DataColumn("DeliveryInstructions", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnDeliveryInstructions.Caption = "Delivery Instructions"
            Me.columnDeliveryInstructions.DefaultValue = System.Convert.DBNull
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("IsKey", "false")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Description", "Delivery Instructions")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Length", "500")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Decimals", "0")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("IsInReader", "true")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnDeliveryInstructions.ExtendedProperties.Add("Deklarit.InternalName", "DeliveryInstructions")
            Me.Columns.Add(Me.columnDeliveryInstructions)
            ' Column 5, an Int32 with the same metadata shape as DeliveryID.
            Me.columnOrderID = New DataColumn("OrderID", GetType(System.Int32), "", System.Data.MappingType.Element)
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
            ' Column 6, text capped at 50 characters by MaxLength.
            Me.columnOrderAccountID = New DataColumn("OrderAccountID", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderAccountID.Caption = "Order Account ID"
            Me.columnOrderAccountID.MaxLength = 50
            Me.columnOrderAccountID.DefaultValue = System.Convert.DBNull
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderAccountID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderAccountID.ExtendedProperties.Add("Description", "Order Account ID")
            Me.columnOrderAccountID.ExtendedProperties.Add("Length", "50")
            Me.columnOrderAccountID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderAccountID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.InternalName", "OrderAccountID")
            Me.Columns.Add(Me.columnOrderAccountID)
            ' Column 7, an Int32 count. The column sets no range, so any Int32 value, including a
            ' negative one, is stored as given.
            Me.columnOrderCartonCount = New DataColumn("OrderCartonCount", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderCartonCount.Caption = "Order Carton Count"
            Me.columnOrderCartonCount.DefaultValue = System.Convert.DBNull
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderCartonCount.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderCartonCount.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Description", "Order Carton Count")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Length", "5")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderCartonCount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderCartonCount.ExtendedProperties.Add("Deklarit.InternalName", "OrderCartonCount")
            Me.Columns.Add(Me.columnOrderCartonCount)
            ' Column 8, an Int32 built the same way as the carton count.
            Me.columnOrderHookCount = New DataColumn("OrderHookCount", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderHookCount.Caption = "Order Hook Count"
            Me.columnOrderHookCount.DefaultValue = System.Convert.DBNull
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderHookCount.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderHookCount.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderHookCount.ExtendedProperties.Add("Description", "Order Hook Count")
            Me.columnOrderHookCount.ExtendedProperties.Add("Length", "5")
            Me.columnOrderHookCount.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderHookCount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderHookCount.ExtendedProperties.Add("Deklarit.InternalName", "OrderHookCount")
            Me.Columns.Add(Me.columnOrderHookCount)
            ' Column 9, text capped at 24 characters, so a 25-character order number is rejected.
            Me.columnOrderNo = New DataColumn("OrderNo", GetType(System.String), "", System.Data.MappingType.Element)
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
            ' Column 10, text with no MaxLength, like the delivery instructions.
            Me.columnOrderInstructions = New DataColumn("OrderInstructions", GetType(System.String), "", System.Data.MappingType.Element)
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
            ' Column 11, also text with no MaxLength.
            Me.columnOrderNote = New DataColumn("OrderNote", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderNote.Caption = "Order Note"
            Me.columnOrderNote.DefaultValue = System.Convert.DBNull
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderNote.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderNote.ExtendedProperties.Add("Description", "Order Note")
            Me.columnOrderNote.ExtendedProperties.Add("Length", "500")
            Me.columnOrderNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderNote.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderNote.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnOrderNote.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderNote.ExtendedProperties.Add("Deklarit.InternalName", "OrderNote")
            Me.Columns.Add(Me.columnOrderNote)
            ' Column 12, text capped at 50 characters.
            Me.columnCompanyName = New DataColumn("CompanyName", GetType(System.String), "", System.Data.MappingType.Element)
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
            ' Column 13 is typed String, not a number, so credit days are stored and returned as
            ' text up to 50 characters, and callers do any conversion themselves.
            Me.columnCompanyCreditDays = New DataColumn("CompanyCreditDays", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyCreditDays.Caption = "Company Credit Days"
            Me.columnCompanyCreditDays.MaxLength = 50
            Me.columnCompanyCreditDays.DefaultValue = System.Convert.DBNull
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Description", "Company Credit Days")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCreditDays")
            Me.Columns.Add(Me.columnCompanyCreditDays)
            ' Column 14, text capped at 200 characters, the largest limit of any capped column
            ' here.
            Me.columnCompanyAddress = New DataColumn("CompanyAddress", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyAddress.Caption = "Company Address"
            Me.columnCompanyAddress.MaxLength = 200
            Me.columnCompanyAddress.DefaultValue = System.Convert.DBNull
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyAddress.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyAddress.ExtendedProperties.Add("Description", "Company Address")
            Me.columnCompanyAddress.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyAddress.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyAddress.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.InternalName", "CompanyAddress")
            Me.Columns.Add(Me.columnCompanyAddress)
            ' Column 15, text capped at 50 characters.
            Me.columnSuburbName = New DataColumn("SuburbName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnSuburbName.Caption = "Suburb Name"
            Me.columnSuburbName.MaxLength = 50
            Me.columnSuburbName.DefaultValue = System.Convert.DBNull
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnSuburbName.ExtendedProperties.Add("IsKey", "false")
            Me.columnSuburbName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnSuburbName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnSuburbName.ExtendedProperties.Add("Description", "Suburb Name")
            Me.columnSuburbName.ExtendedProperties.Add("Length", "50")
            Me.columnSuburbName.ExtendedProperties.Add("Decimals", "0")
            Me.columnSuburbName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnSuburbName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnSuburbName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSuburbName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.InternalName", "SuburbName")
            Me.Columns.Add(Me.columnSuburbName)
            ' Column 16, text capped at 50 characters.
            Me.columnStateName = New DataColumn("StateName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnStateName.Caption = "State Name"
            Me.columnStateName.MaxLength = 50
            Me.columnStateName.DefaultValue = System.Convert.DBNull
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnStateName.ExtendedProperties.Add("IsKey", "false")
            Me.columnStateName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnStateName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnStateName.ExtendedProperties.Add("Description", "State Name")
            Me.columnStateName.ExtendedProperties.Add("Length", "50")
            Me.columnStateName.ExtendedProperties.Add("Decimals", "0")
            Me.columnStateName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnStateName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnStateName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnStateName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.InternalName", "StateName")
            Me.Columns.Add(Me.columnStateName)
            ' Column 17, the last position. It is stored as text capped at 10 characters, so a
            ' value like 0800 keeps its leading zero.
            Me.columnSuburbPostcode = New DataColumn("SuburbPostcode", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnSuburbPostcode.Caption = "Suburb Postcode"
            Me.columnSuburbPostcode.MaxLength = 10
            Me.columnSuburbPostcode.DefaultValue = System.Convert.DBNull
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnSuburbPostcode.ExtendedProperties.Add("IsKey", "false")
            Me.columnSuburbPostcode.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Description", "Suburb Postcode")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Length", "10")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Decimals", "0")
            Me.columnSuburbPostcode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.InternalName", "SuburbPostcode")
            Me.Columns.Add(Me.columnSuburbPostcode)

            ' Table-level descriptive entries, stored as plain strings for code that reads them by
            ' key.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "DeliveryDetails")
        End Sub

        ''' <summary>
        ''' Creates a detached row with every column at DBNull. It is not part of the table until it
        ''' is passed to AddDeliveryDetailsRow.
        ''' </summary>
        Public Function NewDeliveryDetailsRow() As DeliveryDetailsRow
            Return CType(Me.NewRow, DeliveryDetailsRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and therefore every row the table creates, a DeliveryDetailsRow. This
        ''' includes rows loaded by Merge or deserialization, and the casts elsewhere in this class
        ''' depend on it.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New DeliveryDetailsRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which class its rows are, keeping it consistent with
        ''' NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(DeliveryDetailsRow)
        End Function

        ''' <summary>
        ''' Base handlers run first and the typed event follows. The cast cannot fail, because
        ''' NewRowFromBuilder creates only typed rows.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent DeliveryDetailsRowChanged(Me, New DeliveryDetailsRowChangeEvent(CType(e.Row, DeliveryDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the change is applied. Base handlers run before typed ones, and an
        ''' exception from either propagates to the caller making the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent DeliveryDetailsRowChanging(Me, New DeliveryDetailsRowChangeEvent(CType(e.Row, DeliveryDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after deletion with the deleted row. Reading that row's current values at this
        ''' point throws DeletedRowInaccessibleException.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent DeliveryDetailsRowDeleted(Me, New DeliveryDetailsRowChangeEvent(CType(e.Row, DeliveryDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion, while the row's values can still be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent DeliveryDetailsRowDeleting(Me, New DeliveryDetailsRowChangeEvent(CType(e.Row, DeliveryDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes the row and accepts the change at once, so the row leaves the table
        ''' with no Deleted state for a later update to act on. DataRow.Delete, by contrast, keeps
        ''' the row marked as Deleted until changes are accepted.
        ''' </summary>
        Public Sub RemoveDeliveryDetailsRow(ByVal row As DeliveryDetailsRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    '''<summary>
    ''' Represents strongly named DataRow class.
    '''</summary>
    Public Class DeliveryDetailsRow
        Inherits DataRow

        ''' <summary>
        ''' Owning table, cached once so each property can reach its column fields without casting
        ''' Me.Table on every access.
        ''' </summary>
        Private tableDeliveryDetails As DeliveryDetailsDataTable

        ''' <summary>
        ''' Reached through the table's NewRowFromBuilder, whose table is a
        ''' DeliveryDetailsDataTable, so the cast of Me.Table holds.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableDeliveryDetails = CType(Me.Table, DeliveryDetailsDataTable)
        End Sub

        ''' <summary>
        ''' Reads column 0 of the row's current version. CType throws InvalidCastException on
        ''' DBNull, and the getter rethrows it as StrongTypingException. A row created by
        ''' NewDeliveryDetailsRow and not yet filled starts at DBNull, so check IsDeliveryIDNull
        ''' first.
        ''' </summary>
        Public Property DeliveryID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.DeliveryIDColumn), System.Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value DeliveryID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                ' Boxes the Integer into the column. The argument can never be Nothing, so
                ' clearing the value goes through SetDeliveryIDNull.
                Me(Me.tableDeliveryDetails.DeliveryIDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' True for DBNull, which includes the state right after NewDeliveryDetailsRow because the
        ''' column's default is DBNull.
        ''' </summary>
        Public Function IsDeliveryIDNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.DeliveryIDColumn)
        End Function

        ''' <summary>
        ''' The typed way to store a null here, since the Integer setter cannot carry DBNull. After
        ''' this call the getter throws until a value is set again.
        ''' </summary>
        Public Sub SetDeliveryIDNull()
            Me(Me.tableDeliveryDetails.DeliveryIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Date getter. CType unboxes the stored DateTime, and a DBNull date still ends in
        ''' StrongTypingException, not in a default date.
        ''' </summary>
        Public Property DeliveryDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.DeliveryDateColumn), System.DateTime)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value DeliveryDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                Me(Me.tableDeliveryDetails.DeliveryDateColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Lets callers tell a missing delivery date apart from a real one before reading
        ''' DeliveryDate.
        ''' </summary>
        Public Function IsDeliveryDateNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.DeliveryDateColumn)
        End Function

        Public Sub SetDeliveryDateNull()
            Me(Me.tableDeliveryDetails.DeliveryDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' String getters also throw on DBNull instead of returning Nothing or an empty string, so
        ''' code that prints a row must test IsCarPlateNull first.
        ''' </summary>
        Public Property CarPlate() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.CarPlateColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CarPlate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' Assigning Nothing here throws ArgumentException from the DataRow indexer, which
                ' expects DBNull; use SetCarPlateNull instead. A value longer than 50 characters
                ' is rejected by the column's MaxLength.
                Me(Me.tableDeliveryDetails.CarPlateColumn) = Value
            End Set
        End Property

        Public Function IsCarPlateNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.CarPlateColumn)
        End Function

        Public Sub SetCarPlateNull()
            Me(Me.tableDeliveryDetails.CarPlateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns the stored Int16. A DBNull priority, which is the state of any new row, throws
        ''' StrongTypingException.
        ''' </summary>
        Public Property DeliveryPriority() As Short
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.DeliveryPriorityColumn), System.Int16)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value DeliveryPriority because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Short)
                ' Takes a Short, so an Integer such as 40000 cannot be converted to it, and the
                ' row is not touched.
                Me(Me.tableDeliveryDetails.DeliveryPriorityColumn) = Value
            End Set
        End Property

        Public Function IsDeliveryPriorityNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.DeliveryPriorityColumn)
        End Function

        Public Sub SetDeliveryPriorityNull()
            Me(Me.tableDeliveryDetails.DeliveryPriorityColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same pattern as CarPlate, but no MaxLength applies, so text of any length is stored.
        ''' </summary>
        Public Property DeliveryInstructions() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.DeliveryInstructionsColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value DeliveryInstructions because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' As with the other string setters, Nothing is refused by the indexer;
                ' SetDeliveryInstructionsNull is the typed way to clear the value.
                Me(Me.tableDeliveryDetails.DeliveryInstructionsColumn) = Value
            End Set
        End Property

        Public Function IsDeliveryInstructionsNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.DeliveryInstructionsColumn)
        End Function

        Public Sub SetDeliveryInstructionsNull()
            Me(Me.tableDeliveryDetails.DeliveryInstructionsColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same Int32 pattern as DeliveryID, reading column 5.
        ''' </summary>
        Public Property OrderID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.OrderIDColumn), System.Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableDeliveryDetails.OrderIDColumn) = Value
            End Set
        End Property

        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.OrderIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull in column 5. Reading OrderID afterwards throws until a value is assigned.
        ''' </summary>
        Public Sub SetOrderIDNull()
            Me(Me.tableDeliveryDetails.OrderIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Text capped at 50 characters by the column. The getter throws on DBNull like the other
        ''' string properties.
        ''' </summary>
        Public Property OrderAccountID() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.OrderAccountIDColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderAccountID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.OrderAccountIDColumn) = Value
            End Set
        End Property

        Public Function IsOrderAccountIDNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.OrderAccountIDColumn)
        End Function

        Public Sub SetOrderAccountIDNull()
            Me(Me.tableDeliveryDetails.OrderAccountIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reading a carton count that was never filled throws instead of returning 0. Use
        ''' IsOrderCartonCountNull to tell a missing count from a zero one.
        ''' </summary>
        Public Property OrderCartonCount() As Integer
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.OrderCartonCountColumn), System.Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderCartonCount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableDeliveryDetails.OrderCartonCountColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' True only for DBNull, so a stored 0 counts as present and returns False.
        ''' </summary>
        Public Function IsOrderCartonCountNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.OrderCartonCountColumn)
        End Function

        Public Sub SetOrderCartonCountNull()
            Me(Me.tableDeliveryDetails.OrderCartonCountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same as OrderCartonCount but for column 8, so a null hook count is likewise distinct
        ''' from 0.
        ''' </summary>
        Public Property OrderHookCount() As Integer
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.OrderHookCountColumn), System.Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderHookCount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableDeliveryDetails.OrderHookCountColumn) = Value
            End Set
        End Property

        Public Function IsOrderHookCountNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.OrderHookCountColumn)
        End Function

        Public Sub SetOrderHookCountNull()
            Me(Me.tableDeliveryDetails.OrderHookCountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Values longer than 24 characters are rejected on assignment by the column's MaxLength,
        ''' and the getter throws on DBNull.
        ''' </summary>
        Public Property OrderNo() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.OrderNoColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.OrderNoColumn) = Value
            End Set
        End Property

        Public Function IsOrderNoNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.OrderNoColumn)
        End Function

        Public Sub SetOrderNoNull()
            Me(Me.tableDeliveryDetails.OrderNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Text with no length cap. A DBNull value throws StrongTypingException, so check
        ''' IsOrderInstructionsNull first.
        ''' </summary>
        Public Property OrderInstructions() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.OrderInstructionsColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderInstructions because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.OrderInstructionsColumn) = Value
            End Set
        End Property

        Public Function IsOrderInstructionsNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.OrderInstructionsColumn)
        End Function

        Public Sub SetOrderInstructionsNull()
            Me(Me.tableDeliveryDetails.OrderInstructionsColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Text with no length cap, following the same null rules as OrderInstructions.
        ''' </summary>
        Public Property OrderNote() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.OrderNoteColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.OrderNoteColumn) = Value
            End Set
        End Property

        Public Function IsOrderNoteNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.OrderNoteColumn)
        End Function

        Public Sub SetOrderNoteNull()
            Me(Me.tableDeliveryDetails.OrderNoteColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Company name text capped at 50 characters by the column.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.CompanyNameColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.CompanyNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.CompanyNameColumn)
        End Function

        Public Sub SetCompanyNameNull()
            Me(Me.tableDeliveryDetails.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returned exactly as stored, with no numeric conversion, so a stored 30 comes back as the
        ''' string 30.
        ''' </summary>
        Public Property CompanyCreditDays() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.CompanyCreditDaysColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCreditDays because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.CompanyCreditDaysColumn) = Value
            End Set
        End Property

        Public Function IsCompanyCreditDaysNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.CompanyCreditDaysColumn)
        End Function

        Public Sub SetCompanyCreditDaysNull()
            Me(Me.tableDeliveryDetails.CompanyCreditDaysColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Address text of up to 200 characters; longer values are rejected on assignment.
        ''' </summary>
        Public Property CompanyAddress() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.CompanyAddressColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyAddress because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.CompanyAddressColumn) = Value
            End Set
        End Property

        Public Function IsCompanyAddressNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.CompanyAddressColumn)
        End Function

        Public Sub SetCompanyAddressNull()
            Me(Me.tableDeliveryDetails.CompanyAddressColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Suburb text capped at 50 characters, following the same null rules as the other string
        ''' properties.
        ''' </summary>
        Public Property SuburbName() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.SuburbNameColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value SuburbName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.SuburbNameColumn) = Value
            End Set
        End Property

        Public Function IsSuburbNameNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.SuburbNameColumn)
        End Function

        Public Sub SetSuburbNameNull()
            Me(Me.tableDeliveryDetails.SuburbNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' State text capped at 50 characters.
        ''' </summary>
        Public Property StateName() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.StateNameColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value StateName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.StateNameColumn) = Value
            End Set
        End Property

        Public Function IsStateNameNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.StateNameColumn)
        End Function

        Public Sub SetStateNameNull()
            Me(Me.tableDeliveryDetails.StateNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Postcode text of up to 10 characters. Because it is a String, leading zeros survive a
        ''' round trip.
        ''' </summary>
        Public Property SuburbPostcode() As String
            Get
                Try
                    Return CType(Me(Me.tableDeliveryDetails.SuburbPostcodeColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value SuburbPostcode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDeliveryDetails.SuburbPostcodeColumn) = Value
            End Set
        End Property

        Public Function IsSuburbPostcodeNull() As Boolean
            Return Me.IsNull(Me.tableDeliveryDetails.SuburbPostcodeColumn)
        End Function

        ''' <summary>
        ''' Marks the postcode as missing. The next SuburbPostcode read throws until a new value is
        ''' set, and IsSuburbPostcodeNull returns True.
        ''' </summary>
        Public Sub SetSuburbPostcodeNull()
            Me(Me.tableDeliveryDetails.SuburbPostcodeColumn) = System.Convert.DBNull
        End Sub

    End Class

    '''<summary>
    ''' Row event argument class
    '''</summary>
    Public Class DeliveryDetailsRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Row and action are captured at construction and exposed read-only, so handlers cannot
        ''' swap them.
        ''' </summary>
        Private eventRow As DeliveryDetailsRow
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Built by the table's four event overrides from the base DataRowChangeEventArgs, with the
        ''' row already cast to the typed class.
        ''' </summary>
        Public Sub New(ByVal row As DeliveryDetailsRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As DeliveryDetailsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Add for rows added through AddDeliveryDetailsRow, and Change for a value set through a
        ''' property on a row already in the table.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature shared by all four typed table events. The sender is the DeliveryDetailsDataTable
    ''' that raised the event.
    ''' </summary>
    Public Delegate Sub DeliveryDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As DeliveryDetailsRowChangeEvent)

End Class
