Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.ComponentModel
Imports System.Runtime.Serialization

''' <summary>
''' Defines a typed ADO.NET DataSet that holds one table of company contact rows, with the typed
''' table, typed row, typed event data and handler delegate all nested inside it. The DataSet gets
''' its structure in one of three ways: InitClass for a new instance, ReadXmlSerializable for XML
''' input, or the deserialization constructor for binary input. The last two first add an empty
''' typed table shell, then merge the incoming schema or data into it, and finally call InitVars.
''' InitVars is the shared step that rebinds the cached table and column fields by name, and Clone
''' at both levels also ends with it, so each path leaves those fields pointing at the instance's
''' own objects. Rows are always CompanyContactRow because the table overrides NewRowFromBuilder.
''' Their properties index the row through the table's cached column fields, and the table's
''' overridden change hooks re-raise each base row event as a typed event.
''' </summary>
<Serializable(), _
 System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class CompanyContactDataSet
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the typed table. InitClass sets it for a new instance, and InitVars
    ''' re-reads it by name after XML loading, deserialization or cloning. It becomes Nothing when
    ''' the XML or schema read by those paths has no table named CompanyContact, and any access
    ''' through the CompanyContact property then fails with a NullReferenceException.
    ''' </summary>
    Public tableCompanyContact As CompanyContactDataTable

    ''' <summary>
    ''' Content visibility makes the designer serialize the table's contents rather than assign the
    ''' property, which it could not do anyway because the property has no setter.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property CompanyContact() As CompanyContactDataTable
        Get
            ' Returns the cached field instead of looking the table up in Tables, so the result is
            ' only as current as the last InitClass or InitVars call.
            Return tableCompanyContact
        End Get
    End Property

    ''' <summary>
    ''' A new instance gets its whole schema from InitClass, which must run exactly once per
    ''' instance: a second run would fail when adding a table or extended property whose name
    ''' already exists.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    ''' <summary>
    ''' Produces the schema that XML serialization publishes for this type. It writes the DataSet's
    ''' own schema into memory and parses it back into an XmlSchema object.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream
        ' Passing Nothing as the encoding lets the XmlTextWriter fall back to its UTF-8 default.
        Me.WriteXmlSchema(New Xml.XmlTextWriter(stream, Nothing))
        ' Rewinding is required because the writer leaves the position at the end of the stream;
        ' reading from there would find no schema at all.
        stream.Position = 0
        ' With a Nothing validation handler, schema errors are thrown as exceptions from Read
        ' instead of being passed to a callback.
        Return Xml.Schema.XmlSchema.Read(New Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Rebuilds this instance from XML supplied by the XML serializer. Everything is first read
    ''' into a plain DataSet and then copied into the typed structure, so that the typed table
    ''' class, and not a plain DataTable, receives the columns and rows.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset drops every table, relation and setting, so the cached table and column fields are
        ' stale from here until the InitVars call at the end.
        Me.Reset()
        Dim ds As New DataSet()
        ' ReadXml reads or infers the schema together with the data, so ds may hold tables other
        ' than CompanyContact. The Merge below adds those too, as plain DataTables.
        ds.ReadXml(reader)
        ' Adding the typed shell before Merge is what makes the merge fill a
        ' CompanyContactDataTable. The shell copies only table-level settings, so its columns come
        ' from the merge. When the XML has no such table, nothing is added here and InitVars later
        ' leaves the field Nothing.
        If (Not (ds.Tables("CompanyContact")) Is Nothing) Then
            Me.Tables.Add(New CompanyContactDataTable(ds.Tables("CompanyContact")))
        End If
        ' Dataset-level settings are copied before merging, so the typed shell, which kept only
        ' settings that differed from its source DataSet, inherits the incoming case sensitivity,
        ' locale and namespace rather than this instance's defaults.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        ' Copying EnforceConstraints makes this instance keep the incoming XML's choice of whether
        ' unique and non-null rules apply to the loaded rows.
        Me.EnforceConstraints = ds.EnforceConstraints
        ' With preserveChanges set to False, incoming values overwrite existing ones.
        ' MissingSchemaAction.Add creates every column the typed shell lacks, which is all of
        ' them, plus any other tables and columns found in the XML.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Must come after Merge, because only then do the typed table's columns exist for InitVars
        ' to bind its column fields to.
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Deserialization constructor for binary serialization. It rebuilds the structure from a
    ''' stored XML schema string and then loads the data through GetSerializationData.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' GetValue throws when there is no XmlSchema entry at all, so the Else branch below runs
        ' only when the stored entry is Nothing.
        Dim strSchema As String = CStr(info.GetValue("XmlSchema", GetType(System.String)))
        If (Not (strSchema) Is Nothing) Then
            Dim ds As New DataSet()
            ' Only the schema is read here, so the typed shell added below gets columns but no
            ' rows from the Merge. The rows come later from GetSerializationData.
            ds.ReadXmlSchema(New Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            ' This is the same typed-shell step as in ReadXmlSerializable: the shell must be in
            ' Tables before Merge so that the schema merge fills the typed class.
            If (Not (ds.Tables("CompanyContact")) Is Nothing) Then
                Me.Tables.Add(New CompanyContactDataTable(ds.Tables("CompanyContact")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merging the schema-only DataSet gives the typed table its columns and constraints.
            ' InitVars then binds the table and column fields to them.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' When no schema was stored, the instance falls back to the fixed schema that
            ' InitClass builds.
            Me.InitClass()
        End If

        ' Runs last on both branches because it loads the serialized rows into tables that must
        ' already exist with the right type and columns.
        Me.GetSerializationData(info, context)
    End Sub

    ''' <summary>
    ''' Builds the schema for a new instance: one CompanyContactDataTable plus dataset-level
    ''' extended properties. Every Add throws if the name already exists, so this runs only once per
    ''' instance and never after another path has populated Tables.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "CompanyContactDataSet"
        ' The namespace is written into the XML and schema output this DataSet produces, and it is
        ' what an XML reader must match.
        Me.Namespace = "http://www.tempuri.org/CompanyContact"

        ' The table's parameterless constructor runs the table's own InitClass, so the table
        ' already has all its columns and its primary key when it joins Tables.
        tableCompanyContact = New CompanyContactDataTable
        Me.Tables.Add(tableCompanyContact)
        ' These extended properties are plain string metadata that travel with the schema. Nothing
        ' in this class reads them, and they constrain no data.
        Me.ExtendedProperties.Add("DataAdapterName", "CompanyContactDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2022")
        Me.ExtendedProperties.Add("DataSetName", "CompanyContactDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ICompanyContactDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "CompanyContact")
        Me.ExtendedProperties.Add("ObjectDescription", "CompanyContact")
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub

    ''' <summary>
    ''' Copies the schema without rows. The base Clone creates an instance of this type and copies
    ''' tables into it, so the clone's cached table field has to be re-read from the clone's own
    ''' Tables.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As CompanyContactDataSet = CType(MyBase.Clone, CompanyContactDataSet)
        ' Without InitVars, the clone's CompanyContact property could return a table that is not
        ' in the clone's Tables collection, and rows added through it would never appear in the
        ' clone.
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Rebinds the cached table field to the table named CompanyContact, then has that table rebind
    ''' its column fields. The CType throws InvalidCastException if a plain DataTable holds that
    ''' name, which is why the XML and deserialization paths add the typed shell before merging.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableCompanyContact = CType(Me.Tables("CompanyContact"), CompanyContactDataTable)

        ' This guard covers input that has no CompanyContact table. The field is then Nothing and
        ' no column binding is attempted.
        If (Not (Me.tableCompanyContact) Is Nothing) Then
            Me.tableCompanyContact.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False keeps the designer from persisting the Tables collection; the constructor
    ''' builds it again at run time.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Same rule for Relations; this DataSet defines no relations of its own.
    ''' </summary>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Keeps the designer from serializing the value of the CompanyContact property.
    ''' </summary>
    Private Function ShouldSerializeCompanyContact() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Typed table of contact rows. Its column fields are the handles every CompanyContactRow
    ''' property uses, so they must be bound before any row is read or written: InitClass does this
    ''' for a new table, and InitVars for a clone, a deserialized table or a merge. The table
    ''' enumerates its rows and re-raises each base row event as a typed event.
    ''' </summary>
    <Serializable()> _
    Public Class CompanyContactDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Public cached column handles. Each is Nothing until InitClass or InitVars runs, and
        ''' InitVars sets a field to Nothing when the table has no column of that name.
        ''' </summary>
        Public columnCompanyContactID As DataColumn
        Public columnCompanyID As DataColumn
        Public columnCompanyContactFirstName As DataColumn
        Public columnCompanyContactLastName As DataColumn
        Public columnCompanyContactNo As DataColumn
        Public columnCompanyFaxNo As DataColumn
        Public columnCompanyContactMobile As DataColumn
        Public columnCompanyEmail As DataColumn
        Public columnCompanyContactInactive As DataColumn
        Public columnCompanyContactSunday As DataColumn
        Public columnCompanyContactMonday As DataColumn
        Public columnCompanyContactTuesday As DataColumn
        Public columnCompanyContactWednesday As DataColumn
        Public columnCompanyContactThursday As DataColumn
        Public columnCompanyContactFriday As DataColumn
        Public columnCompanyContactSaturday As DataColumn
        Public columnCompanyContactCallTime As DataColumn
        Public columnCompanyContactAnotherCallDateTime As DataColumn
        Public columnCompanyContactCompleted As DataColumn

        ''' <summary>
        ''' Creates a fully built table named CompanyContact. Its Friend scope means code outside
        ''' the assembly cannot call it directly.
        ''' </summary>
        Friend Sub New()
            MyBase.New("CompanyContact")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Binary deserialization constructor. The base restores the columns and rows, and InitVars
        ''' then binds the column fields to the restored columns.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Builds an empty typed shell that copies table-level settings from a plain table but
        ''' takes no columns, constraints or rows. Callers merge those in afterwards and then call
        ''' InitVars.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrode
            ' its DataSet's value; otherwise this table inherits them from the DataSet it joins.
            ' table.DataSet must not be Nothing, and both callers pass a table that is still in
            ' its DataSet.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture name strings, so two CultureInfo objects for
            ' the same culture count as equal.
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix, MinimumCapacity and DisplayExpression are copied unconditionally, unlike the
            ' three inherited settings above.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Same value as Rows.Count, so rows marked Deleted but not yet accepted are still counted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Like every column accessor below, this returns the cached field rather than looking the
        ''' name up in Columns, so it reflects the last InitClass or InitVars call.
        ''' </summary>
        Public ReadOnly Property CompanyContactIDColumn() As DataColumn
            Get
                Return columnCompanyContactID
            End Get
        End Property

        Public ReadOnly Property CompanyIDColumn() As DataColumn
            Get
                Return columnCompanyID
            End Get
        End Property

        Public ReadOnly Property CompanyContactFirstNameColumn() As DataColumn
            Get
                Return columnCompanyContactFirstName
            End Get
        End Property

        Public ReadOnly Property CompanyContactLastNameColumn() As DataColumn
            Get
                Return columnCompanyContactLastName
            End Get
        End Property

        Public ReadOnly Property CompanyContactNoColumn() As DataColumn
            Get
                Return columnCompanyContactNo
            End Get
        End Property

        Public ReadOnly Property CompanyFaxNoColumn() As DataColumn
            Get
                Return columnCompanyFaxNo
            End Get
        End Property

        Public ReadOnly Property CompanyContactMobileColumn() As DataColumn
            Get
                Return columnCompanyContactMobile
            End Get
        End Property

        Public ReadOnly Property CompanyEmailColumn() As DataColumn
            Get
                Return columnCompanyEmail
            End Get
        End Property

        ''' <summary>
        ''' The inactive flag's handle; a Boolean column with a False default, like the seven
        ''' weekday columns that follow.
        ''' </summary>
        Public ReadOnly Property CompanyContactInactiveColumn() As DataColumn
            Get
                Return columnCompanyContactInactive
            End Get
        End Property

        Public ReadOnly Property CompanyContactSundayColumn() As DataColumn
            Get
                Return columnCompanyContactSunday
            End Get
        End Property

        Public ReadOnly Property CompanyContactMondayColumn() As DataColumn
            Get
                Return columnCompanyContactMonday
            End Get
        End Property

        Public ReadOnly Property CompanyContactTuesdayColumn() As DataColumn
            Get
                Return columnCompanyContactTuesday
            End Get
        End Property

        Public ReadOnly Property CompanyContactWednesdayColumn() As DataColumn
            Get
                Return columnCompanyContactWednesday
            End Get
        End Property

        Public ReadOnly Property CompanyContactThursdayColumn() As DataColumn
            Get
                Return columnCompanyContactThursday
            End Get
        End Property

        Public ReadOnly Property CompanyContactFridayColumn() As DataColumn
            Get
                Return columnCompanyContactFriday
            End Get
        End Property

        Public ReadOnly Property CompanyContactSaturdayColumn() As DataColumn
            Get
                Return columnCompanyContactSaturday
            End Get
        End Property

        Public ReadOnly Property CompanyContactCallTimeColumn() As DataColumn
            Get
                Return columnCompanyContactCallTime
            End Get
        End Property

        ''' <summary>
        ''' Handle for the only DateTime column, which accepts DBNull just as the mobile number
        ''' column does.
        ''' </summary>
        Public ReadOnly Property CompanyContactAnotherCallDateTimeColumn() As DataColumn
            Get
                Return columnCompanyContactAnotherCallDateTime
            End Get
        End Property

        Public ReadOnly Property CompanyContactCompletedColumn() As DataColumn
            Get
                Return columnCompanyContactCompleted
            End Get
        End Property

        ''' <summary>
        ''' Positional access to Rows with a cast. The cast succeeds because NewRowFromBuilder
        ''' creates every row. An index outside 0 to Count-1 throws IndexOutOfRangeException, and
        ''' deleted rows still hold positions.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As CompanyContactRow
            Get
                Return CType(Me.Rows(index), CompanyContactRow)
            End Get
        End Property

        ''' <summary>
        ''' Typed counterparts of the base RowChanged, RowChanging, RowDeleted and RowDeleting
        ''' events. The overridden On methods below raise them after the base event.
        ''' </summary>
        Public Event CompanyContactRowChanged As CompanyContactRowChangeEventHandler

        ''' <summary>
        ''' Handlers of this changing event run before the change is committed, so an exception
        ''' thrown by one cancels the change.
        ''' </summary>
        Public Event CompanyContactRowChanging As CompanyContactRowChangeEventHandler

        Public Event CompanyContactRowDeleted As CompanyContactRowChangeEventHandler

        Public Event CompanyContactRowDeleting As CompanyContactRowChangeEventHandler

        ''' <summary>
        ''' Adds a row made by NewCompanyContactRow or NewRow of this table. Rows.Add rejects a row
        ''' that belongs to another table, one that is already added, or one whose non-nullable
        ''' column still holds DBNull.
        ''' </summary>
        Public Overloads Sub AddCompanyContactRow(ByVal row As CompanyContactRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one call. CompanyContactID is not a parameter because
        ''' NewRow has already given the row the next auto-increment value, so in a fresh table the
        ''' first row created gets -1 and the second -2. The call-date parameter is a Date, so rows
        ''' added this way always have a call date; NewCompanyContactRow leaves it DBNull.
        ''' </summary>
        Public Overloads Function AddCompanyContactRow(ByVal companyID As Integer, ByVal companyContactFirstName As String, ByVal companyContactLastName As String, ByVal companyContactNo As String, ByVal companyFaxNo As String, ByVal companyContactMobile As String, ByVal companyEmail As String, ByVal companyContactInactive As Boolean, ByVal companyContactSunday As Boolean, ByVal companyContactMonday As Boolean, ByVal companyContactTuesday As Boolean, ByVal companyContactWednesday As Boolean, ByVal companyContactThursday As Boolean, ByVal companyContactFriday As Boolean, ByVal companyContactSaturday As Boolean, ByVal companyContactCallTime As String, ByVal companyContactAnotherCallDateTime As Date, ByVal companyContactCompleted As Boolean) As CompanyContactRow
            Dim rowCompanyContactRow As CompanyContactRow = CType(Me.NewRow, CompanyContactRow)
            ' Values are assigned by column name rather than through the cached fields. A string
            ' longer than the column's MaxLength (50 for names and e-mail, 15 for the phone
            ' numbers, 10 for call time) throws ArgumentException at that assignment, before the
            ' row is added.
            rowCompanyContactRow("CompanyID") = companyID
            rowCompanyContactRow("CompanyContactFirstName") = companyContactFirstName
            rowCompanyContactRow("CompanyContactLastName") = companyContactLastName
            rowCompanyContactRow("CompanyContactNo") = companyContactNo
            rowCompanyContactRow("CompanyFaxNo") = companyFaxNo
            rowCompanyContactRow("CompanyContactMobile") = companyContactMobile
            rowCompanyContactRow("CompanyEmail") = companyEmail
            rowCompanyContactRow("CompanyContactInactive") = companyContactInactive
            rowCompanyContactRow("CompanyContactSunday") = companyContactSunday
            rowCompanyContactRow("CompanyContactMonday") = companyContactMonday
            rowCompanyContactRow("CompanyContactTuesday") = companyContactTuesday
            rowCompanyContactRow("CompanyContactWednesday") = companyContactWednesday
            rowCompanyContactRow("CompanyContactThursday") = companyContactThursday
            rowCompanyContactRow("CompanyContactFriday") = companyContactFriday
            rowCompanyContactRow("CompanyContactSaturday") = companyContactSaturday
            rowCompanyContactRow("CompanyContactCallTime") = companyContactCallTime
            rowCompanyContactRow("CompanyContactAnotherCallDateTime") = companyContactAnotherCallDateTime
            rowCompanyContactRow("CompanyContactCompleted") = companyContactCompleted
            ' Rows.Add raises the changing and changed events with action Add, and throws
            ' ConstraintException if the ID duplicates an existing key.
            Me.Rows.Add(rowCompanyContactRow)
            Return rowCompanyContactRow
        End Function

        ''' <summary>
        ''' Looks the row up through the primary key on CompanyContactID and returns Nothing when no
        ''' row has that key. Rows created by this table carry negative IDs (-1, -2, ...), so they
        ''' are found by their negative value.
        ''' </summary>
        Public Function FindByCompanyContactID(ByVal companyContactID As Integer) As CompanyContactRow
            Return CType(Me.Rows.Find(New Object() {companyContactID}), CompanyContactRow)
        End Function

        ''' <summary>
        ''' Enumerates Rows directly. A For Each therefore also sees deleted rows and must cast each
        ''' item to CompanyContactRow, and adding or removing rows during the loop invalidates the
        ''' enumerator.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Copies columns and constraints without rows. InitVars then binds the clone's column
        ''' fields to the clone's own columns; otherwise they would still point at this table's
        ''' columns, and every row property of the clone would index a foreign column and throw.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As CompanyContactDataTable = CType(MyBase.Clone, CompanyContactDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Re-reads every column field by name. The Columns string indexer returns Nothing for an
        ''' absent name, so a schema missing a column leaves that field Nothing, and the matching
        ''' row property then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnCompanyContactID = MyBase.Columns("CompanyContactID")
            Me.columnCompanyID = MyBase.Columns("CompanyID")
            Me.columnCompanyContactFirstName = MyBase.Columns("CompanyContactFirstName")
            Me.columnCompanyContactLastName = MyBase.Columns("CompanyContactLastName")
            Me.columnCompanyContactNo = MyBase.Columns("CompanyContactNo")
            Me.columnCompanyFaxNo = MyBase.Columns("CompanyFaxNo")
            Me.columnCompanyContactMobile = MyBase.Columns("CompanyContactMobile")
            Me.columnCompanyEmail = MyBase.Columns("CompanyEmail")
            Me.columnCompanyContactInactive = MyBase.Columns("CompanyContactInactive")
            Me.columnCompanyContactSunday = MyBase.Columns("CompanyContactSunday")
            Me.columnCompanyContactMonday = MyBase.Columns("CompanyContactMonday")
            Me.columnCompanyContactTuesday = MyBase.Columns("CompanyContactTuesday")
            Me.columnCompanyContactWednesday = MyBase.Columns("CompanyContactWednesday")
            Me.columnCompanyContactThursday = MyBase.Columns("CompanyContactThursday")
            Me.columnCompanyContactFriday = MyBase.Columns("CompanyContactFriday")
            Me.columnCompanyContactSaturday = MyBase.Columns("CompanyContactSaturday")
            Me.columnCompanyContactCallTime = MyBase.Columns("CompanyContactCallTime")
            Me.columnCompanyContactAnotherCallDateTime = MyBase.Columns("CompanyContactAnotherCallDateTime")
            Me.columnCompanyContactCompleted = MyBase.Columns("CompanyContactCompleted")
        End Sub

        ''' <summary>
        ''' Builds the fixed schema: nineteen columns added in this order, which sets their ordinals
        ''' and their element order in written XML, then the primary key. Columns are added by name,
        ''' so running this on a table that already has them throws DuplicateNameException; only the
        ''' parameterless constructor calls it here.
        ''' </summary>
        Public Sub InitClass()
            ' Key column: Int32, required and unique. The empty expression makes it a stored
            ' column rather than a computed one, as for every column below, and
            ' MappingType.Element writes it as a child element in XML.
            Me.columnCompanyContactID = New DataColumn("CompanyContactID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCompanyContactID.AllowDBNull = False
            Me.columnCompanyContactID.Caption = "Company Contact ID"
            Me.columnCompanyContactID.Unique = True
            ' With seed -1 and step -1, auto-increment numbers the rows created in this table -1,
            ' -2, -3 and so on. Locally created keys therefore stay negative and never meet
            ' positive keys loaded into the table.
            Me.columnCompanyContactID.AutoIncrement = True
            Me.columnCompanyContactID.AutoIncrementSeed = -1
            Me.columnCompanyContactID.AutoIncrementStep = -1
            ' Extended properties on each column are descriptive strings stored with the schema.
            ' The DataColumn settings above them are what the table actually enforces, not these
            ' strings.
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("IsKey", "true")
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
            MyBase.Columns.Add(Me.columnCompanyContactID)

            ' CompanyID is required but defaults to DBNull, so a row from NewCompanyContactRow
            ' must have CompanyID set before Rows.Add, or the add throws NoNullAllowedException.
            ' No relation ties it to another table here, so any integer is accepted.
            Me.columnCompanyID = New DataColumn("CompanyID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCompanyID.AllowDBNull = False
            Me.columnCompanyID.Caption = "Company ID"
            Me.columnCompanyID.DefaultValue = System.Convert.DBNull
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyID.ExtendedProperties.Add("Description", "Company ID")
            Me.columnCompanyID.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
            MyBase.Columns.Add(Me.columnCompanyID)

            ' First name: a required string of at most 50 characters that defaults to DBNull, so
            ' like CompanyID it must be assigned before the row is added.
            Me.columnCompanyContactFirstName = New DataColumn("CompanyContactFirstName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactFirstName.AllowDBNull = False
            Me.columnCompanyContactFirstName.Caption = "Company Contact First Name"
            Me.columnCompanyContactFirstName.MaxLength = 50
            Me.columnCompanyContactFirstName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Description", "Company Contact First Name")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactFirstName")
            MyBase.Columns.Add(Me.columnCompanyContactFirstName)

            ' Last name follows the same rules as the first name: required, at most 50 characters,
            ' and DBNull until assigned.
            Me.columnCompanyContactLastName = New DataColumn("CompanyContactLastName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactLastName.AllowDBNull = False
            Me.columnCompanyContactLastName.Caption = "Company Contact Last Name"
            Me.columnCompanyContactLastName.MaxLength = 50
            Me.columnCompanyContactLastName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Description", "Company Contact Last Name")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactLastName")
            MyBase.Columns.Add(Me.columnCompanyContactLastName)

            ' Phone number: a required string of at most 15 characters. A 16-character value is
            ' rejected with ArgumentException when it is assigned.
            Me.columnCompanyContactNo = New DataColumn("CompanyContactNo", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactNo.AllowDBNull = False
            Me.columnCompanyContactNo.Caption = "Company Contact No"
            Me.columnCompanyContactNo.MaxLength = 15
            Me.columnCompanyContactNo.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactNo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactNo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Description", "Company Contact No")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Length", "15")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactNo.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactNo.ExtendedProperties.Add("DomainType", "TeleNoType")
            Me.columnCompanyContactNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactNo")
            MyBase.Columns.Add(Me.columnCompanyContactNo)

            ' Fax number: required like the phone number and capped at 15 characters, so even a
            ' row with no fax needs some non-DBNull value before it is added.
            Me.columnCompanyFaxNo = New DataColumn("CompanyFaxNo", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyFaxNo.AllowDBNull = False
            Me.columnCompanyFaxNo.Caption = "Company Fax No"
            Me.columnCompanyFaxNo.MaxLength = 15
            Me.columnCompanyFaxNo.DefaultValue = System.Convert.DBNull
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Description", "Company Fax No")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Length", "15")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("DomainType", "TeleNoType")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyFaxNo")
            MyBase.Columns.Add(Me.columnCompanyFaxNo)

            ' Mobile number is the only string column that allows DBNull, so rows may leave it
            ' unset. Its row getter still throws when it is read while null.
            Me.columnCompanyContactMobile = New DataColumn("CompanyContactMobile", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactMobile.AllowDBNull = True
            Me.columnCompanyContactMobile.Caption = "Company Contact Mobile"
            Me.columnCompanyContactMobile.MaxLength = 15
            Me.columnCompanyContactMobile.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Description", "Company Contact Mobile")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Length", "15")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("DomainType", "TeleNoType")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactMobile.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactMobile")
            MyBase.Columns.Add(Me.columnCompanyContactMobile)

            ' E-mail: required, at most 50 characters. The column checks only null and length, not
            ' the address format.
            Me.columnCompanyEmail = New DataColumn("CompanyEmail", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyEmail.AllowDBNull = False
            Me.columnCompanyEmail.Caption = "Company Email"
            Me.columnCompanyEmail.MaxLength = 50
            Me.columnCompanyEmail.DefaultValue = System.Convert.DBNull
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyEmail.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyEmail.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyEmail.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyEmail.ExtendedProperties.Add("Description", "Company Email")
            Me.columnCompanyEmail.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyEmail.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyEmail.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyEmail.ExtendedProperties.Add("DomainType", "EmailType")
            Me.columnCompanyEmail.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyEmail.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.InternalName", "CompanyEmail")
            MyBase.Columns.Add(Me.columnCompanyEmail)

            ' Inactive flag: a required Boolean with a False default, so a new row passes the
            ' non-null check without being set.
            Me.columnCompanyContactInactive = New DataColumn("CompanyContactInactive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactInactive.AllowDBNull = False
            Me.columnCompanyContactInactive.Caption = "Company Contact Inactive"
            Me.columnCompanyContactInactive.DefaultValue = False
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Description", "Company Contact Inactive")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactInactive")
            MyBase.Columns.Add(Me.columnCompanyContactInactive)

            ' Sunday flag, the first of seven weekday Boolean columns. Each one is required and
            ' defaults to False, so a new row starts with no days marked.
            Me.columnCompanyContactSunday = New DataColumn("CompanyContactSunday", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactSunday.AllowDBNull = False
            Me.columnCompanyContactSunday.Caption = "Company Contact Sunday"
            Me.columnCompanyContactSunday.DefaultValue = False
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Description", "Company Contact Sunday")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("DomainType", "CheckDateType")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactSunday.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactSunday")
            MyBase.Columns.Add(Me.columnCompanyContactSunday)

            ' Monday flag, with the same rules as Sunday: required, False by default.
            Me.columnCompanyContactMonday = New DataColumn("CompanyContactMonday", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactMonday.AllowDBNull = False
            Me.columnCompanyContactMonday.Caption = "Company Contact Monday"
            Me.columnCompanyContactMonday.DefaultValue = False
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Description", "Company Contact Monday")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("DomainType", "CheckDateType")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactMonday.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactMonday")
            MyBase.Columns.Add(Me.columnCompanyContactMonday)

            ' Tuesday flag, again required with a False default.
            Me.columnCompanyContactTuesday = New DataColumn("CompanyContactTuesday", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactTuesday.AllowDBNull = False
            Me.columnCompanyContactTuesday.Caption = "Company Contact Tuesday"
            Me.columnCompanyContactTuesday.DefaultValue = False
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Description", "Company Contact Tuesday")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("DomainType", "CheckDateType")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactTuesday.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactTuesday")
            MyBase.Columns.Add(Me.columnCompanyContactTuesday)

            ' Wednesday flag, required with a False default.
            Me.columnCompanyContactWednesday = New DataColumn("CompanyContactWednesday", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactWednesday.AllowDBNull = False
            Me.columnCompanyContactWednesday.Caption = "Company Contact Wednesday"
            Me.columnCompanyContactWednesday.DefaultValue = False
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Description", "Company Contact Wednesday")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("DomainType", "CheckDateType")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactWednesday.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactWednesday")
            MyBase.Columns.Add(Me.columnCompanyContactWednesday)

            ' Thursday flag, required with a False default.
            Me.columnCompanyContactThursday = New DataColumn("CompanyContactThursday", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactThursday.AllowDBNull = False
            Me.columnCompanyContactThursday.Caption = "Company Contact Thursday"
            Me.columnCompanyContactThursday.DefaultValue = False
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Description", "Company Contact Thursday")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("DomainType", "CheckDateType")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactThursday.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactThursday")
            MyBase.Columns.Add(Me.columnCompanyContactThursday)

            ' Friday flag, required with a False default.
            Me.columnCompanyContactFriday = New DataColumn("CompanyContactFriday", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactFriday.AllowDBNull = False
            Me.columnCompanyContactFriday.Caption = "Company Contact Friday"
            Me.columnCompanyContactFriday.DefaultValue = False
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Description", "Company Contact Friday")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("DomainType", "CheckDateType")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactFriday.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactFriday")
            MyBase.Columns.Add(Me.columnCompanyContactFriday)

            ' Saturday flag completes the weekday set. Together the seven columns let a row mark
            ' any combination of days, from none (all False, the default) to all seven.
            Me.columnCompanyContactSaturday = New DataColumn("CompanyContactSaturday", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactSaturday.AllowDBNull = False
            Me.columnCompanyContactSaturday.Caption = "Company Contact Saturday"
            Me.columnCompanyContactSaturday.DefaultValue = False
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Description", "Company Contact Saturday")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("DomainType", "CheckDateType")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactSaturday.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactSaturday")
            MyBase.Columns.Add(Me.columnCompanyContactSaturday)

            ' Call time is stored as text of at most 10 characters rather than as a date or time
            ' value, so nothing here checks its format. It is required and defaults to DBNull, so
            ' it must be set before the row is added.
            Me.columnCompanyContactCallTime = New DataColumn("CompanyContactCallTime", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactCallTime.AllowDBNull = False
            Me.columnCompanyContactCallTime.Caption = "Company Contact Call Time"
            Me.columnCompanyContactCallTime.MaxLength = 10
            Me.columnCompanyContactCallTime.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Description", "Company Contact Call Time")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Length", "10")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactCallTime.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactCallTime")
            MyBase.Columns.Add(Me.columnCompanyContactCallTime)

            ' Next call date: the only DateTime column. It is nullable and defaults to DBNull, so
            ' a row created with NewCompanyContactRow has no date until one is assigned.
            Me.columnCompanyContactAnotherCallDateTime = New DataColumn("CompanyContactAnotherCallDateTime", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnCompanyContactAnotherCallDateTime.AllowDBNull = True
            Me.columnCompanyContactAnotherCallDateTime.Caption = "Company Contact Another Date"
            Me.columnCompanyContactAnotherCallDateTime.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Description", "Company Contact Another Call Date")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Length", "7")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Decimals", "5")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactAnotherCallDateTime.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactAnotherCallDateTime")
            MyBase.Columns.Add(Me.columnCompanyContactAnotherCallDateTime)

            ' Completed flag: a required Boolean with a False default, like the other flags.
            Me.columnCompanyContactCompleted = New DataColumn("CompanyContactCompleted", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactCompleted.AllowDBNull = False
            Me.columnCompanyContactCompleted.Caption = "Company Contact Completed"
            Me.columnCompanyContactCompleted.DefaultValue = False
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Description", "Company Contact Completed")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContactCompleted.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContactCompleted")
            MyBase.Columns.Add(Me.columnCompanyContactCompleted)

            ' The primary key is what lets Rows.Find work in FindByCompanyContactID; without it,
            ' Find would throw MissingPrimaryKeyException. It also adds a unique constraint over
            ' the ID.
            Me.PrimaryKey = New DataColumn() {Me.columnCompanyContactID}
            ' Table-level extended properties are descriptive strings, like the column ones, and
            ' constrain nothing.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "CompanyContact")
            Me.ExtendedProperties.Add("Description", "CompanyContact")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")

        End Sub

        ''' <summary>
        ''' Returns a detached row that has the next auto-increment ID, False in every Boolean
        ''' column and DBNull everywhere else. The row joins the table only through
        ''' AddCompanyContactRow(row), and CompanyID and the required string columns must be set
        ''' first.
        ''' </summary>
        Public Function NewCompanyContactRow() As CompanyContactRow

            Return CType(Me.NewRow, CompanyContactRow)

        End Function

        ''' <summary>
        ''' Every row this table creates, whether through NewRow, a merge, a load or
        ''' deserialization, is built here as a CompanyContactRow. That is what makes the casts in
        ''' Item, the events and the Add methods succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CompanyContactRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base class the row type, which it uses when building typed row arrays such as
        ''' the results of Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CompanyContactRow)
        End Function


        ''' <summary>
        ''' Each override calls the base first, so untyped RowChanged handlers run before the typed
        ''' handler. The typed event carries the same row and action, with the row cast to
        ''' CompanyContactRow.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent CompanyContactRowChanged(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
        End Sub

        ''' <summary>
        ''' Changing fires before the proposed value is committed. A typed handler that throws stops
        ''' the change, after the base handlers have already seen it.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent CompanyContactRowChanging(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
        End Sub

        ''' <summary>
        ''' Deleted fires once the row's state is Deleted. Reading a column of that row through its
        ''' properties then throws DeletedRowInaccessibleException.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent CompanyContactRowDeleted(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
        End Sub

        ''' <summary>
        ''' Deleting fires before the delete takes effect; throwing here leaves the row unchanged.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent CompanyContactRowDeleting(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes and accepts in one step, so the row leaves the table with no Deleted
        ''' state behind for a later update to act on. A row's own Delete method keeps a pending
        ''' deletion instead.
        ''' </summary>
        Public Sub RemoveCompanyContactRow(ByVal row As CompanyContactRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    ''' <summary>
    ''' Typed row. Each property reads or writes one column through the owning table's cached column
    ''' field, and the getters throw StrongTypingException rather than returning DBNull.
    ''' </summary>
    Public Class CompanyContactRow
        Inherits DataRow

        ''' <summary>
        ''' Owning table, cast once at construction. A row never moves to another table, so this
        ''' reference stays valid, but the table's column fields must be bound before the properties
        ''' are used.
        ''' </summary>
        Public tableCompanyContact As CompanyContactDataSet.CompanyContactDataTable

        ''' <summary>
        ''' Reached through NewRowFromBuilder; the builder has already set Me.Table, so the cast
        ''' succeeds for rows of CompanyContactDataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableCompanyContact = CType(Me.Table, CompanyContactDataSet.CompanyContactDataTable)
        End Sub

        ''' <summary>
        ''' The key getter has no Try block, so a DBNull here surfaces as a raw
        ''' InvalidCastException. The column forbids nulls and auto-increments, so rows created by
        ''' this table start with a value.
        ''' </summary>
        Public Property CompanyContactID() As Integer
            Get
                Return CType(Me(tableCompanyContact.CompanyContactIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Setting the key re-checks uniqueness, so assigning an ID another row already
                ' holds throws ConstraintException once the row is in a table that enforces
                ' constraints.
                Me(tableCompanyContact.CompanyContactIDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns True only for a DBNull key, which rows created by this table do not start with.
        ''' </summary>
        Public Function IsCompanyContactIDNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactIDColumn)
        End Function

        ''' <summary>
        ''' The getter turns a DBNull into a StrongTypingException that keeps the cast error as its
        ''' inner exception. Call IsCompanyIDNull first when the value may be missing, for example
        ''' on a fresh row from NewCompanyContactRow.
        ''' </summary>
        Public Property CompanyID() As Integer
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                ' Assigning through the indexer raises RowChanging and RowChanged on an attached
                ' row; inside BeginEdit those events wait until EndEdit.
                Me(tableCompanyContact.CompanyIDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' IsNull reads the current version of the row, so on a row marked Deleted it throws
        ''' instead of answering.
        ''' </summary>
        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyIDColumn)
        End Function

        ''' <summary>
        ''' DBNull in this required column is accepted while the row is detached, but it is refused
        ''' with NoNullAllowedException once it is committed to a table that enforces constraints.
        ''' </summary>
        Public Sub SetCompanyIDNull()
            Me(tableCompanyContact.CompanyIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' For a stored String, CType returns the value unchanged; only DBNull fails the cast and
        ''' becomes a StrongTypingException.
        ''' </summary>
        Public Property CompanyContactFirstName() As String
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactFirstNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactFirstName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' Strings longer than 50 characters throw ArgumentException here, because the
                ' column's MaxLength is checked on assignment.
                Me(tableCompanyContact.CompanyContactFirstNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactFirstNameNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactFirstNameColumn)
        End Function

        Public Sub SetCompanyContactFirstNameNull()
            Me(tableCompanyContact.CompanyContactFirstNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same rules as the first name: 50-character limit, required, and the getter throws on
        ''' DBNull.
        ''' </summary>
        Public Property CompanyContactLastName() As String
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactLastNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactLastName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyContact.CompanyContactLastNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactLastNameNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactLastNameColumn)
        End Function

        Public Sub SetCompanyContactLastNameNull()
            Me(tableCompanyContact.CompanyContactLastNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Phone number property; the 15-character limit is enforced when a value is assigned.
        ''' </summary>
        Public Property CompanyContactNo() As String
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyContact.CompanyContactNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactNoNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactNoColumn)
        End Function

        Public Sub SetCompanyContactNoNull()
            Me(tableCompanyContact.CompanyContactNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Fax number property, at most 15 characters. Because the column is required, a null set
        ''' through SetCompanyFaxNoNull holds only while the row is detached.
        ''' </summary>
        Public Property CompanyFaxNo() As String
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyFaxNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyFaxNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyContact.CompanyFaxNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyFaxNoNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyFaxNoColumn)
        End Function

        Public Sub SetCompanyFaxNoNull()
            Me(tableCompanyContact.CompanyFaxNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The mobile column is nullable, so DBNull is a normal state here. Test
        ''' IsCompanyContactMobileNull before reading this property.
        ''' </summary>
        Public Property CompanyContactMobile() As String
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactMobileColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactMobile because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyContact.CompanyContactMobileColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactMobileNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactMobileColumn)
        End Function

        ''' <summary>
        ''' Clearing the mobile number is the only string reset that a table enforcing constraints
        ''' accepts.
        ''' </summary>
        Public Sub SetCompanyContactMobileNull()
            Me(tableCompanyContact.CompanyContactMobileColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' E-mail property, limited to 50 characters and stored exactly as given, with no format
        ''' checks.
        ''' </summary>
        Public Property CompanyEmail() As String
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyEmailColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyEmail because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyContact.CompanyEmailColumn) = Value
            End Set
        End Property

        Public Function IsCompanyEmailNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyEmailColumn)
        End Function

        Public Sub SetCompanyEmailNull()
            Me(tableCompanyContact.CompanyEmailColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' On a row created by this table the value cannot start as DBNull, because Boolean columns
        ''' default to False. The StrongTypingException path still covers a detached row whose flag
        ''' was set to null.
        ''' </summary>
        Public Property CompanyContactInactive() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactInactiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactInactive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactInactiveColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactInactiveNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactInactiveColumn)
        End Function

        Public Sub SetCompanyContactInactiveNull()
            Me(tableCompanyContact.CompanyContactInactiveColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Each weekday property reads and writes its own Boolean column independently of the other
        ''' six; no property combines them.
        ''' </summary>
        Public Property CompanyContactSunday() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactSundayColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactSunday because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactSundayColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactSundayNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactSundayColumn)
        End Function

        Public Sub SetCompanyContactSundayNull()
            Me(tableCompanyContact.CompanyContactSundayColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Monday flag property, with the same DBNull handling as Sunday.
        ''' </summary>
        Public Property CompanyContactMonday() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactMondayColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactMonday because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactMondayColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactMondayNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactMondayColumn)
        End Function

        Public Sub SetCompanyContactMondayNull()
            Me(tableCompanyContact.CompanyContactMondayColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Tuesday flag property, with the same DBNull handling.
        ''' </summary>
        Public Property CompanyContactTuesday() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactTuesdayColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactTuesday because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactTuesdayColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactTuesdayNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactTuesdayColumn)
        End Function

        Public Sub SetCompanyContactTuesdayNull()
            Me(tableCompanyContact.CompanyContactTuesdayColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Wednesday flag property, with the same DBNull handling.
        ''' </summary>
        Public Property CompanyContactWednesday() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactWednesdayColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactWednesday because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactWednesdayColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactWednesdayNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactWednesdayColumn)
        End Function

        Public Sub SetCompanyContactWednesdayNull()
            Me(tableCompanyContact.CompanyContactWednesdayColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Thursday flag property, with the same DBNull handling.
        ''' </summary>
        Public Property CompanyContactThursday() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactThursdayColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactThursday because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactThursdayColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactThursdayNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactThursdayColumn)
        End Function

        Public Sub SetCompanyContactThursdayNull()
            Me(tableCompanyContact.CompanyContactThursdayColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Friday flag property, with the same DBNull handling.
        ''' </summary>
        Public Property CompanyContactFriday() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactFridayColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactFriday because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactFridayColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactFridayNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactFridayColumn)
        End Function

        Public Sub SetCompanyContactFridayNull()
            Me(tableCompanyContact.CompanyContactFridayColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Saturday flag property, the last of the seven weekday properties.
        ''' </summary>
        Public Property CompanyContactSaturday() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactSaturdayColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactSaturday because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactSaturdayColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactSaturdayNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactSaturdayColumn)
        End Function

        Public Sub SetCompanyContactSaturdayNull()
            Me(tableCompanyContact.CompanyContactSaturdayColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Call time is a String of up to 10 characters and is returned exactly as stored; nothing
        ''' converts it to a time value.
        ''' </summary>
        Public Property CompanyContactCallTime() As String
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactCallTimeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactCallTime because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyContact.CompanyContactCallTimeColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactCallTimeNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactCallTimeColumn)
        End Function

        Public Sub SetCompanyContactCallTimeNull()
            Me(tableCompanyContact.CompanyContactCallTimeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The next call date column is nullable, so an unset date makes this getter throw
        ''' StrongTypingException. Call IsCompanyContactAnotherCallDateTimeNull first.
        ''' </summary>
        Public Property CompanyContactAnotherCallDateTime() As Date
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactAnotherCallDateTimeColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactAnotherCallDateTime because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                Me(tableCompanyContact.CompanyContactAnotherCallDateTimeColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactAnotherCallDateTimeNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactAnotherCallDateTimeColumn)
        End Function

        ''' <summary>
        ''' Clearing the date works on an attached row too, since this column permits DBNull.
        ''' </summary>
        Public Sub SetCompanyContactAnotherCallDateTimeNull()
            Me(tableCompanyContact.CompanyContactAnotherCallDateTimeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Completed flag property: a required Boolean that defaults to False, like the weekday and
        ''' inactive flags.
        ''' </summary>
        Public Property CompanyContactCompleted() As Boolean
            Get
                Try
                    Return CType(Me(tableCompanyContact.CompanyContactCompletedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactCompleted because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyContact.CompanyContactCompletedColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactCompletedNull() As Boolean
            Return Me.IsNull(tableCompanyContact.CompanyContactCompletedColumn)
        End Function

        Public Sub SetCompanyContactCompletedNull()
            Me(tableCompanyContact.CompanyContactCompletedColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event data for the typed row events: the row cast to CompanyContactRow and the DataRowAction
    ''' copied from the base event, for example Add for Rows.Add, Change for a property set and
    ''' Delete for Delete.
    ''' </summary>
    Public Class CompanyContactRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Public fields behind the read-only properties below; the table fills them once, when it
        ''' raises an event.
        ''' </summary>
        Public eventRow As CompanyContactRow
        Public eventAction As DataRowAction

        Public Sub New(ByVal row As CompanyContactRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As CompanyContactRow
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
    ''' Signature shared by all four typed row events of CompanyContactDataTable, with the table
    ''' itself as sender.
    ''' </summary>
    Public Delegate Sub CompanyContactRowChangeEventHandler(ByVal sender As Object, ByVal e As CompanyContactRowChangeEvent)

End Class
