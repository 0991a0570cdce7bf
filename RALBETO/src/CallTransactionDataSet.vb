Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

''' <summary>
''' Typed DataSet that holds a single CallTransaction table. It gets its structure either from
''' InitClass, or from a serialized schema or XML that is rebuilt into a typed table. Whenever the
''' Tables collection is rebuilt, InitVars must run again so that tableCallTransaction and the
''' table's cached column fields point at the live objects.
''' </summary>
<Serializable(),  _
 System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")>  _
Public Class CallTransactionDataSet
    Inherits System.Data.DataSet
    
    ''' <summary>
    ''' Cached reference to the typed table, set only by InitClass and InitVars. It is public and
    ''' writable, so it goes stale if Tables is changed without a following InitVars call. It is
    ''' Nothing when the loaded data had no CallTransaction table.
    ''' </summary>
    Public tableCallTransaction As CallTransactionDataTable
    
    ''' <summary>
    ''' Content visibility makes the designer serialize the table's contents rather than the
    ''' property reference itself.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CallTransaction() As CallTransactionDataTable
        Get
            ' Returns the cached field rather than looking up Tables, so the result is only as
            ' current as the last InitClass or InitVars call.
            Return Me.tableCallTransaction
        End Get
    End Property
    
    Public Sub New()
        ' Builds the full default structure: one table with seven columns, a primary key and the
        ' extended properties.
        Me.InitClass
    End Sub
    
    ''' <summary>
    ''' Round-trips this set's current schema through memory. WriteXmlSchema writes it out, the
    ''' stream is rewound, and XmlSchema.Read parses it back into an object.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The write leaves the stream positioned at its end, so without rewinding, XmlSchema.Read
        ' would start past the written schema.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function
    
    ''' <summary>
    ''' Replaces this set's contents with an XML document. The document is first read into a scratch
    ''' DataSet, so its own schema or an inferred one is used. Any CallTransaction table is
    ''' recreated as the typed table, and the set-level settings are copied. The data is merged in,
    ''' and the cached fields are rebound. The typed table must be added before Merge so that merged
    ''' rows are created by NewRowFromBuilder as CallTransactionRow.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reset drops the table built by InitClass. Otherwise the typed table added below would
        ' clash with an existing table of the same name.
        Me.Reset()
        Dim ds As DataSet = New DataSet
        ds.ReadXml(reader)
        ' Without a CallTransaction table in the input, no typed table is added. Merge then brings
        ' in the input's tables as plain DataTables, and InitVars leaves tableCallTransaction as
        ' Nothing.
        If (Not (ds.Tables("CallTransaction")) Is Nothing) Then
            ' The copying constructor takes only table-level settings and no columns. The columns
            ' arrive through Merge, whose MissingSchemaAction.Add creates the ones this table
            ' lacks.
            Me.Tables.Add(New CallTransactionDataTable(ds.Tables("CallTransaction")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' preserveChanges False lets incoming values overwrite matching rows.
        ' MissingSchemaAction.Add adds any columns, tables and constraints from ds that are not
        ' already here.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' The column fields can only be bound now, because the columns exist only after the Merge
        ' above.
        Me.InitVars
    End Sub
    
    '''<summary>
    '''This constructor is used for deserialization.
    '''</summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' Calls the parameterless base constructor, so the base does not restore tables itself.
        ' The structure is taken from the "XmlSchema" entry below, and the rows come last from
        ' GetSerializationData.
        MyBase.New
        ' The "XmlSchema" entry is read as a String. A missing schema leads to the InitClass
        ' branch instead.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)),String)
        If (Not (strSchema) Is Nothing) Then
            Dim ds As DataSet = New DataSet
            ' ReadXmlSchema builds structure only, with no rows. The Merge below therefore carries
            ' columns and constraints into the typed table, not data.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("CallTransaction")) Is Nothing) Then
                Me.Tables.Add(New CallTransactionDataTable(ds.Tables("CallTransaction")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' With no schema in the stream, the default structure from InitClass is used so that
            ' the serialized rows still have columns to land in.
            Me.InitClass
        End If
        ' Loads the serialized row data into whichever structure was just built. It must come
        ' after the schema steps, or the rows would have no matching table or columns.
        Me.GetSerializationData(info, context)
    End Sub
    
    ''' <summary>
    ''' Sets the set's name and XML namespace, creates and registers the typed table, and records
    ''' string metadata in ExtendedProperties. ExtendedProperties rejects a key that is already
    ''' present, so InitClass must run at most once per instance.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "CallTransactionDataSet"
        Me.Namespace = "http://www.tempuri.org/CallTransaction"
        Me.tableCallTransaction = New CallTransactionDataTable
        ' The table must be in Tables because InitVars and Clone find it again by the name
        ' "CallTransaction".
        Me.Tables.Add(Me.tableCallTransaction)
        ' These entries are plain string pairs stored on the set. The DataSet itself does not
        ' interpret them, and they travel with the written schema.
        MyBase.ExtendedProperties.Add("DataAdapterName", "CallTransactionDataAdapter")
        MyBase.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2013")
        MyBase.ExtendedProperties.Add("DataSetName", "CallTransactionDataSet")
        MyBase.ExtendedProperties.Add("DataAdapterInterfaceName", "ICallTransactionDataAdapter")
        MyBase.ExtendedProperties.Add("ObjectName", "CallTransaction")
        MyBase.ExtendedProperties.Add("ObjectDescription", "CallTransaction")
        MyBase.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        MyBase.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        MyBase.ExtendedProperties.Add("NameSpace", "SMS")
        MyBase.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        MyBase.ExtendedProperties.Add("CachePriority", "Medium")
        MyBase.ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub
    
    ''' <summary>
    ''' The base Clone copies structure without rows into a new instance of this class. The clone's
    ''' cached table field is then re-read from the clone's own Tables so it does not refer to a
    ''' discarded table.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As CallTransactionDataSet = CType(MyBase.Clone,CallTransactionDataSet)
        cln.InitVars
        Return cln
    End Function
    
    ''' <summary>
    ''' Rebinds the cached table and column fields by name. Call it after anything that replaces or
    ''' rebuilds tables: clone, schema merge, or XML load.
    ''' </summary>
    Friend Sub InitVars()
        ' A missing table gives Nothing. A table with that name that is not a
        ' CallTransactionDataTable makes CType throw InvalidCastException.
        Me.tableCallTransaction = CType(Me.Tables("CallTransaction"),CallTransactionDataTable)
        If (Not (Me.tableCallTransaction) Is Nothing) Then
            Me.tableCallTransaction.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Returning False keeps designer serialization from emitting the Tables and Relations
    ''' collections; the structure is rebuilt by InitClass instead.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function
    
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function
    
    Private Function ShouldSerializeCallTransaction() As Boolean
        Return False
    End Function
    
    ''' <summary>
    ''' Typed DataTable for call records. NewRowFromBuilder makes every row a CallTransactionRow,
    ''' which is what the casts in Item, Find and the events rely on. Column objects are cached in
    ''' public fields by InitClass or InitVars. The four typed events are raised after the base
    ''' DataTable events.
    ''' </summary>
    <System.Serializable()>  _
    Public Class CallTransactionDataTable
        Inherits System.Data.DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Column fields are Nothing until InitClass or InitVars runs. Every typed accessor on
        ''' CallTransactionRow reads its column through these fields.
        ''' </summary>
        Public columnCallTransactionID As DataColumn
        
        Public columnEmployeeID As DataColumn
        
        Public columnCompanyContactID As DataColumn
        
        Public columnCallDate As DataColumn
        
        Public columnCallNote As DataColumn
        
        Public columnCallOrder As DataColumn
        
        Public columnCallCompleted As DataColumn
        
        Friend Sub New()
            ' Used when building the structure from scratch. InitClass adds the seven columns and
            ' the primary key.
            MyBase.New("CallTransaction")
            Me.InitClass
        End Sub
        
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base serialization constructor restores columns and rows. InitVars then points
            ' the cached fields at those restored columns.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Copies only table-level settings from a table that must belong to a DataSet, because
        ''' table.DataSet is dereferenced. Columns are not copied; they come later from Merge.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' A setting is copied only when it differs from the source set's. An equal value is
            ' left unset, so the table inherits it from this set. For example, the table follows
            ' the CaseSensitive value that ReadXmlSerializable later copies to the set.
            If (Not (table.CaseSensitive = table.DataSet.CaseSensitive)) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their ToString form, which is the culture name.
            If (Not (table.Locale.ToString = table.DataSet.Locale.ToString)) Then
                Me.Locale = table.Locale
            End If
            If (Not (table.Namespace = table.DataSet.Namespace)) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub
        
        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows marked Deleted until changes are accepted.
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The column accessors return the cached fields and are Nothing before InitClass or
        ''' InitVars has run.
        ''' </summary>
        Public ReadOnly Property CallTransactionIDColumn() As DataColumn
            Get
                Return Me.columnCallTransactionID
            End Get
        End Property
        
        Public ReadOnly Property EmployeeIDColumn() As DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property
        
        Public ReadOnly Property CompanyContactIDColumn() As DataColumn
            Get
                Return Me.columnCompanyContactID
            End Get
        End Property
        
        Public ReadOnly Property CallDateColumn() As DataColumn
            Get
                Return Me.columnCallDate
            End Get
        End Property
        
        Public ReadOnly Property CallNoteColumn() As DataColumn
            Get
                Return Me.columnCallNote
            End Get
        End Property
        
        Public ReadOnly Property CallOrderColumn() As DataColumn
            Get
                Return Me.columnCallOrder
            End Get
        End Property
        
        Public ReadOnly Property CallCompletedColumn() As DataColumn
            Get
                Return Me.columnCallCompleted
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As CallTransactionRow
            Get
                ' An index outside 0 to Count minus 1 makes Rows throw.
                Return CType(Me.Rows(index),CallTransactionRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four events are raised by the On* overrides below, each after the base DataTable
        ''' event for the same change.
        ''' </summary>
        Public Event CallTransactionRowChanged As CallTransactionRowChangeEventHandler
        
        Public Event CallTransactionRowChanging As CallTransactionRowChangeEventHandler
        
        Public Event CallTransactionRowDeleted As CallTransactionRowChangeEventHandler
        
        Public Event CallTransactionRowDeleting As CallTransactionRowChangeEventHandler
        
        ''' <summary>
        ''' The row must come from this table, for example from NewCallTransactionRow, and must not
        ''' already belong to another table, or Rows.Add throws. Constraints are checked on add.
        ''' </summary>
        Public Overloads Sub AddCallTransactionRow(ByVal row As CallTransactionRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Creates a row and sets every column except CallTransactionID, which already holds the
        ''' auto-increment value NewRow gave it. All six values are required because those columns
        ''' disallow DBNull. For a fresh table, the first row added this way gets ID -1 and the next
        ''' gets -2.
        ''' </summary>
        Public Overloads Function AddCallTransactionRow(ByVal employeeID As Integer, ByVal companyContactID As Integer, ByVal callDate As Date, ByVal callNote As String, ByVal callOrder As Boolean, ByVal callCompleted As Boolean) As CallTransactionRow
            Dim rowCallTransactionRow As CallTransactionRow = CType(Me.NewRow,CallTransactionRow)
            rowCallTransactionRow.Item("EmployeeID") = employeeID
            rowCallTransactionRow.Item("CompanyContactID") = companyContactID
            rowCallTransactionRow.Item("CallDate") = callDate
            rowCallTransactionRow.Item("CallNote") = callNote
            rowCallTransactionRow.Item("CallOrder") = callOrder
            rowCallTransactionRow.Item("CallCompleted") = callCompleted
            Me.Rows.Add(rowCallTransactionRow)
            Return rowCallTransactionRow
        End Function
        
        Public Function FindByCallTransactionID(ByVal callTransactionID As Integer) As CallTransactionRow
            ' Looks the key up through the primary key and returns Nothing when no row matches. It
            ' needs PrimaryKey to be set. InitClass sets it, but after an XML load the key comes
            ' only from the input's schema, and without one Rows.Find throws
            ' MissingPrimaryKeyException.
            Return CType(Me.Rows.Find(New Object() {callTransactionID}),CallTransactionRow)
        End Function
        
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            ' Enumerates Rows directly, so rows marked Deleted are included. Each item is a
            ' CallTransactionRow.
            Return Me.Rows.GetEnumerator
        End Function
        
        Public Overrides Function Clone() As DataTable
            ' The base Clone copies the structure into a new instance of this class. InitVars then
            ' rebinds the clone's column fields to its own columns instead of leaving them unset
            ' or shared with this table.
            Dim cln As CallTransactionDataTable = CType(MyBase.Clone,CallTransactionDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Column lookups are by name. A missing name leaves that field Nothing, and the row
        ''' accessor using it then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnCallTransactionID = Me.Columns("CallTransactionID")
            Me.columnEmployeeID = Me.Columns("EmployeeID")
            Me.columnCompanyContactID = Me.Columns("CompanyContactID")
            Me.columnCallDate = Me.Columns("CallDate")
            Me.columnCallNote = Me.Columns("CallNote")
            Me.columnCallOrder = Me.Columns("CallOrder")
            Me.columnCallCompleted = Me.Columns("CallCompleted")
        End Sub
        
        ''' <summary>
        ''' Builds the seven columns in the order they are added, which becomes the column order,
        ''' and then sets the primary key. It is public, but a second call would add duplicate
        ''' column names and be rejected.
        ''' </summary>
        Public Sub InitClass()
            Me.columnCallTransactionID = New DataColumn("CallTransactionID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCallTransactionID.AllowDBNull = false
            Me.columnCallTransactionID.Caption = "Call Transaction ID"
            Me.columnCallTransactionID.Unique = true
            ' Seed -1 and step -1 number new rows -1, -2, -3 and so on, so locally added rows stay
            ' apart from any non-negative IDs loaded into the table.
            Me.columnCallTransactionID.AutoIncrement = true
            Me.columnCallTransactionID.AutoIncrementSeed = -1
            Me.columnCallTransactionID.AutoIncrementStep = -1
            ' The ExtendedProperties entries are metadata strings only. DataColumn does not act on
            ' values such as "Length" or "AllowDBNulls"; AllowDBNull above is what the table
            ' enforces.
            Me.columnCallTransactionID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCallTransactionID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCallTransactionID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCallTransactionID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnCallTransactionID.ExtendedProperties.Add("IsKey", "true")
            Me.columnCallTransactionID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCallTransactionID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCallTransactionID.ExtendedProperties.Add("Description", "Call Transaction ID")
            Me.columnCallTransactionID.ExtendedProperties.Add("Length", "5")
            Me.columnCallTransactionID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCallTransactionID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCallTransactionID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCallTransactionID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCallTransactionID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCallTransactionID.ExtendedProperties.Add("Deklarit.InternalName", "CallTransactionID")
            Me.Columns.Add(Me.columnCallTransactionID)
            Me.columnEmployeeID = New DataColumn("EmployeeID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnEmployeeID.AllowDBNull = false
            Me.columnEmployeeID.Caption = "Employee ID"
            ' DefaultValue DBNull combined with AllowDBNull false means a new row starts with no
            ' EmployeeID, so adding it before this column is assigned fails the non-null check.
            Me.columnEmployeeID.DefaultValue = System.Convert.DBNull
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnEmployeeID.ExtendedProperties.Add("Description", "Employee ID")
            Me.columnEmployeeID.ExtendedProperties.Add("Length", "5")
            Me.columnEmployeeID.ExtendedProperties.Add("Decimals", "0")
            Me.columnEmployeeID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnEmployeeID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnEmployeeID.ExtendedProperties.Add("Deklarit.InternalName", "EmployeeID")
            Me.Columns.Add(Me.columnEmployeeID)
            Me.columnCompanyContactID = New DataColumn("CompanyContactID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCompanyContactID.AllowDBNull = false
            Me.columnCompanyContactID.Caption = "Company Contact ID"
            Me.columnCompanyContactID.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyContactID.ExtendedProperties.Add("Description", "Company Contact ID")
            Me.columnCompanyContactID.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyContactID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnCompanyContactID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactID")
            Me.Columns.Add(Me.columnCompanyContactID)
            ' CallDate holds a Date. Like the other non-key columns, it must be assigned before
            ' the row is added.
            Me.columnCallDate = New DataColumn("CallDate", GetType(Date), "", System.Data.MappingType.Element)
            Me.columnCallDate.AllowDBNull = false
            Me.columnCallDate.Caption = "Call Date"
            Me.columnCallDate.DefaultValue = System.Convert.DBNull
            Me.columnCallDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCallDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCallDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCallDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnCallDate.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCallDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnCallDate.ExtendedProperties.Add("Description", "Call Date")
            Me.columnCallDate.ExtendedProperties.Add("Length", "7")
            Me.columnCallDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnCallDate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCallDate.ExtendedProperties.Add("DomainType", "DateType")
            Me.columnCallDate.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCallDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCallDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCallDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCallDate.ExtendedProperties.Add("Deklarit.InternalName", "CallDate")
            Me.Columns.Add(Me.columnCallDate)
            Me.columnCallNote = New DataColumn("CallNote", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCallNote.AllowDBNull = false
            Me.columnCallNote.Caption = "Call Note"
            Me.columnCallNote.DefaultValue = System.Convert.DBNull
            Me.columnCallNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCallNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCallNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCallNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnCallNote.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCallNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCallNote.ExtendedProperties.Add("Description", "Call Note")
            ' The 500 here is only metadata. MaxLength is not set on the column, so the table
            ' itself accepts longer CallNote strings.
            Me.columnCallNote.ExtendedProperties.Add("Length", "500")
            Me.columnCallNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnCallNote.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCallNote.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnCallNote.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCallNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCallNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCallNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCallNote.ExtendedProperties.Add("Deklarit.InternalName", "CallNote")
            Me.Columns.Add(Me.columnCallNote)
            Me.columnCallOrder = New DataColumn("CallOrder", GetType(Boolean), "", System.Data.MappingType.Element)
            Me.columnCallOrder.AllowDBNull = false
            Me.columnCallOrder.Caption = "Call Order"
            Me.columnCallOrder.DefaultValue = System.Convert.DBNull
            Me.columnCallOrder.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCallOrder.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCallOrder.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCallOrder.ExtendedProperties.Add("IsKey", "false")
            Me.columnCallOrder.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCallOrder.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCallOrder.ExtendedProperties.Add("Description", "Call Order")
            Me.columnCallOrder.ExtendedProperties.Add("Length", "1")
            Me.columnCallOrder.ExtendedProperties.Add("Decimals", "0")
            Me.columnCallOrder.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCallOrder.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnCallOrder.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCallOrder.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCallOrder.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCallOrder.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCallOrder.ExtendedProperties.Add("Deklarit.InternalName", "CallOrder")
            Me.Columns.Add(Me.columnCallOrder)
            Me.columnCallCompleted = New DataColumn("CallCompleted", GetType(Boolean), "", System.Data.MappingType.Element)
            Me.columnCallCompleted.AllowDBNull = false
            Me.columnCallCompleted.Caption = "Call Completed"
            Me.columnCallCompleted.DefaultValue = System.Convert.DBNull
            Me.columnCallCompleted.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCallCompleted.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCallCompleted.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCallCompleted.ExtendedProperties.Add("IsKey", "false")
            Me.columnCallCompleted.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCallCompleted.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCallCompleted.ExtendedProperties.Add("Description", "Call Completed")
            Me.columnCallCompleted.ExtendedProperties.Add("Length", "1")
            Me.columnCallCompleted.ExtendedProperties.Add("Decimals", "0")
            Me.columnCallCompleted.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCallCompleted.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnCallCompleted.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCallCompleted.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCallCompleted.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCallCompleted.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCallCompleted.ExtendedProperties.Add("Deklarit.InternalName", "CallCompleted")
            Me.Columns.Add(Me.columnCallCompleted)
            ' The key is set after the column is in Columns. It makes Rows.Find usable and
            ' enforces that no two rows share a CallTransactionID.
            Me.PrimaryKey = New DataColumn() {Me.columnCallTransactionID}
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "CallTransaction")
            Me.ExtendedProperties.Add("Description", "CallTransaction")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub
        
        ''' <summary>
        ''' Returns a detached row whose ID is already assigned by auto-increment and whose other
        ''' columns hold DBNull. Set all of them before passing the row to AddCallTransactionRow.
        ''' </summary>
        Public Function NewCallTransactionRow() As CallTransactionRow
            Return CType(Me.NewRow,CallTransactionRow)
        End Function
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' The base calls this factory for every row it creates, including rows made during
            ' loads and merges.
            Return New CallTransactionRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As System.Type
            ' Tells the base which row type to use when it builds row arrays, so arrays such as
            ' the result of Select hold CallTransactionRow items.
            Return GetType(CallTransactionRow)
        End Function
        
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base call runs first, so plain RowChanged handlers see the change before the
            ' typed event fires.
            MyBase.OnRowChanged(e)
            RaiseEvent CallTransactionRowChanged(Me, New CallTransactionRowChangeEvent(CType(e.Row,CallTransactionRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            ' Both the base and typed Changing events fire before the change is committed. An
            ' exception thrown by a handler propagates out and stops the change.
            MyBase.OnRowChanging(e)
            RaiseEvent CallTransactionRowChanging(Me, New CallTransactionRowChangeEvent(CType(e.Row,CallTransactionRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent CallTransactionRowDeleted(Me, New CallTransactionRowChangeEvent(CType(e.Row,CallTransactionRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent CallTransactionRowDeleting(Me, New CallTransactionRowChangeEvent(CType(e.Row,CallTransactionRow), e.Action))
        End Sub
        
        Public Sub RemoveCallTransactionRow(ByVal row As CallTransactionRow)
            ' Rows.Remove takes the row out at once instead of marking it Deleted, so the removal
            ' will not appear among the table's pending changes.
            Me.Rows.Remove(row)
        End Sub
    End Class
    
    ''' <summary>
    ''' Typed row whose properties read and write through the owning table's cached columns. Once a
    ''' row is marked Deleted, its current values can no longer be read through these properties.
    ''' </summary>
    Public Class CallTransactionRow
        Inherits System.Data.DataRow
        
        ''' <summary>
        ''' Set once in the constructor to the table that created the row. It is public and
        ''' writable, and all accessors depend on it.
        ''' </summary>
        Public tableCallTransaction As CallTransactionDataTable
        
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The cast holds because these rows are only built by
            ' CallTransactionDataTable.NewRowFromBuilder.
            Me.tableCallTransaction = CType(Me.Table,CallTransactionDataTable)
        End Sub
        
        Public Property CallTransactionID() As Integer
            Get
                ' Unlike the other getters, there is no Try here, so a DBNull value surfaces as a
                ' plain InvalidCastException.
                Return CType(Me(Me.tableCallTransaction.CallTransactionIDColumn),Integer)
            End Get
            Set
                ' A duplicate value breaks the Unique primary key and is rejected while the row is
                ' in the table.
                Me(Me.tableCallTransaction.CallTransactionIDColumn) = value
            End Set
        End Property
        
        Public Function IsCallTransactionIDNull() As Boolean
            Return Me.IsNull(Me.tableCallTransaction.CallTransactionIDColumn)
        End Function
        
        Public Property EmployeeID() As Integer
            Get
                Try 
                    ' Casting DBNull to Integer throws InvalidCastException, which is rethrown as
                    ' StrongTypingException. Check IsEmployeeIDNull first to avoid it.
                    Return CType(Me(Me.tableCallTransaction.EmployeeIDColumn),Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value EmployeeID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCallTransaction.EmployeeIDColumn) = value
            End Set
        End Property
        
        Public Function IsEmployeeIDNull() As Boolean
            Return Me.IsNull(Me.tableCallTransaction.EmployeeIDColumn)
        End Function
        
        Public Sub SetEmployeeIDNull()
            ' The column disallows DBNull, so the table rejects this value when the row is added,
            ' or at once if the row is already in the table.
            Me(Me.tableCallTransaction.EmployeeIDColumn) = System.Convert.DBNull
        End Sub
        
        Public Property CompanyContactID() As Integer
            Get
                Try 
                    ' The same DBNull-to-StrongTypingException conversion as EmployeeID;
                    ' IsCompanyContactIDNull guards it.
                    Return CType(Me(Me.tableCallTransaction.CompanyContactIDColumn),Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCallTransaction.CompanyContactIDColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyContactIDNull() As Boolean
            Return Me.IsNull(Me.tableCallTransaction.CompanyContactIDColumn)
        End Function
        
        Public Sub SetCompanyContactIDNull()
            Me(Me.tableCallTransaction.CompanyContactIDColumn) = System.Convert.DBNull
        End Sub
        
        Public Property CallDate() As Date
            Get
                Try 
                    ' A DBNull CallDate cannot be cast to Date, so it surfaces as
                    ' StrongTypingException.
                    Return CType(Me(Me.tableCallTransaction.CallDateColumn),Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CallDate because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCallTransaction.CallDateColumn) = value
            End Set
        End Property
        
        Public Function IsCallDateNull() As Boolean
            Return Me.IsNull(Me.tableCallTransaction.CallDateColumn)
        End Function
        
        Public Sub SetCallDateNull()
            Me(Me.tableCallTransaction.CallDateColumn) = System.Convert.DBNull
        End Sub
        
        Public Property CallNote() As String
            Get
                Try 
                    ' The VB conversion of DBNull to String also throws InvalidCastException, so a
                    ' null note surfaces as StrongTypingException rather than as an empty string.
                    Return CType(Me(Me.tableCallTransaction.CallNoteColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CallNote because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCallTransaction.CallNoteColumn) = value
            End Set
        End Property
        
        Public Function IsCallNoteNull() As Boolean
            Return Me.IsNull(Me.tableCallTransaction.CallNoteColumn)
        End Function
        
        Public Sub SetCallNoteNull()
            Me(Me.tableCallTransaction.CallNoteColumn) = System.Convert.DBNull
        End Sub
        
        Public Property CallOrder() As Boolean
            Get
                Try 
                    ' A DBNull flag is not read as False; it throws StrongTypingException, so
                    ' check IsCallOrderNull first.
                    Return CType(Me(Me.tableCallTransaction.CallOrderColumn),Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CallOrder because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCallTransaction.CallOrderColumn) = value
            End Set
        End Property
        
        Public Function IsCallOrderNull() As Boolean
            Return Me.IsNull(Me.tableCallTransaction.CallOrderColumn)
        End Function
        
        Public Sub SetCallOrderNull()
            Me(Me.tableCallTransaction.CallOrderColumn) = System.Convert.DBNull
        End Sub
        
        Public Property CallCompleted() As Boolean
            Get
                Try 
                    ' As with CallOrder, an unset CallCompleted throws instead of defaulting to
                    ' False.
                    Return CType(Me(Me.tableCallTransaction.CallCompletedColumn),Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CallCompleted because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCallTransaction.CallCompletedColumn) = value
            End Set
        End Property
        
        Public Function IsCallCompletedNull() As Boolean
            Return Me.IsNull(Me.tableCallTransaction.CallCompletedColumn)
        End Function
        
        Public Sub SetCallCompletedNull()
            Me(Me.tableCallTransaction.CallCompletedColumn) = System.Convert.DBNull
        End Sub
    End Class
    
    ''' <summary>
    ''' Event data for the four typed row events. It carries the affected row and the DataRowAction
    ''' passed through from the base event.
    ''' </summary>
    Public Class CallTransactionRowChangeEvent
        Inherits System.EventArgs
        
        ''' <summary>
        ''' The same values are exposed both as public fields and as the read-only properties below.
        ''' </summary>
        Public eventRow As CallTransactionRow
        
        Public eventAction As DataRowAction
        
        Public Sub New(ByVal row As CallTransactionRow, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As CallTransactionRow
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
    
    '''<summary>
    '''Represents the method that will handle the <see cref="CallTransactionRowChanging"/>, <see cref="CallTransactionRowChanged"/>,
    '''<see cref="CallTransactionRowDeleting"/>, or <see cref="CallTransactionRowDeleted"/>
    '''event.
    '''</summary>
    Public Delegate Sub CallTransactionRowChangeEventHandler(ByVal sender As Object, ByVal e As CallTransactionRowChangeEvent)
    
End Class
