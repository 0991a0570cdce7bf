Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Xml.Schema

''' <summary>
''' Typed DataSet that owns a single table named "Log". Every constructor, clone and deserialization
''' path ends by pointing tableLog at that table, either by creating it in InitClass or by rebinding
''' it in InitVars.
''' </summary>
<System.Serializable(), _
 System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class LogDataSet
    Inherits DataSet

    ''' <summary>
    ''' Points at the typed "Log" table inside Tables. It is Nothing when a deserialized schema had
    ''' no "Log" table. Code that replaces or removes tables must call InitVars again, or this field
    ''' keeps pointing at a table the set no longer holds.
    ''' </summary>
    Public tableLog As LogDataTable

#Region "Constructor"
    ''' <summary>
    ''' Creates an empty set with the full schema. InitClass builds the table and its columns, so no
    ''' InitVars call is needed here.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub
#End Region

#Region "Serialization"
    ' required when Serializable as the schema of this DataSet is dynamic
    Protected Overrides Function GetSchemaSerializable() As Xml.Schema.XmlSchema
        ' Writes the set's own schema into memory and parses it back into an XmlSchema object. The
        ' stream has to be rewound in between.
        Dim stream As New IO.MemoryStream
        MyBase.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' Without rewinding to position 0, the reader would start at the end of what was just
        ' written and find no schema to read.
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ' required when Serializable as the schema of this DataSet is dynamic
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset drops the tables and relations that InitClass built, so the incoming XML defines
        ' the whole schema. Otherwise a second "Log" table name would collide.
        MyBase.Reset()
        Dim ds As New DataSet
        ' Reads the XML into a plain DataSet first, so the data and schema can be inspected before
        ' the typed table exists.
        ds.ReadXml(reader)

        ' Only a table named exactly "Log" becomes typed. Any other tables in the XML are added
        ' later by Merge as plain DataTables.
        If (ds.Tables("Log") IsNot Nothing) Then
            ' The typed table is added empty, with only its settings copied. It is added before
            ' Merge so that Merge fills this LogDataTable instead of creating a plain table of the
            ' same name.
            Me.Tables.Add(New LogDataTable(ds.Tables("Log")))
        End If

        ' Copies the set-level settings from the XML before merging, so the merged data is
        ' compared and stored under the same locale and case rules.
        MyBase.DataSetName = ds.DataSetName
        MyBase.Prefix = ds.Prefix
        MyBase.Namespace = ds.Namespace
        MyBase.Locale = ds.Locale
        MyBase.CaseSensitive = ds.CaseSensitive
        MyBase.EnforceConstraints = ds.EnforceConstraints
        ' Passing preserveChanges False lets incoming values overwrite existing ones.
        ' MissingSchemaAction.Add creates the columns the typed table does not have yet, which is
        ' why the table can start without columns.
        MyBase.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' InitVars must come after Merge, because the columns the typed fields bind to exist only
        ' once Merge has added them.
        Me.InitVars()
    End Sub

    ' required when Serializable as the schema of this DataSet is dynamic
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
        ByVal context As System.Runtime.Serialization.StreamingContext)
        ' Runtime serialization constructor. The schema arrives as an XML string under
        ' "XmlSchema", and the row data is restored afterwards by GetSerializationData.
        MyBase.New()


        ' When the serialized data has no "XmlSchema" entry, this is Nothing and the set falls
        ' back to the built-in schema in the Else branch.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If (Not (strSchema) Is Nothing) Then
            Dim ds As New DataSet
            Dim schemaReader As New XmlTextReader(New System.IO.StringReader(strSchema))
            ' The schema text is parsed with DTD processing forbidden and no resolver. Reading it
            ' therefore never expands DTDs or loads external documents.
            schemaReader.DtdProcessing = DtdProcessing.Prohibit
            schemaReader.XmlResolver = Nothing
            ds.ReadXmlSchema(schemaReader)

            ' Same rule as in ReadXmlSerializable: only a "Log" table becomes typed, and it is
            ' added empty before Merge brings in its columns.
            If (Not (ds.Tables("Log")) Is Nothing) Then
                Me.Tables.Add(New LogDataTable(ds.Tables("Log")))
            End If

            MyBase.DataSetName = ds.DataSetName
            MyBase.Prefix = ds.Prefix
            MyBase.Namespace = ds.Namespace
            MyBase.Locale = ds.Locale
            MyBase.CaseSensitive = ds.CaseSensitive
            MyBase.EnforceConstraints = ds.EnforceConstraints
            ' Merges only the schema here, because ds holds no rows yet. The rows are loaded by
            ' GetSerializationData at the end of this constructor.
            MyBase.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' Binds tableLog and its column fields to the columns Merge just created.
            Me.InitVars()
        Else
            ' No schema was sent, so the set is built from its own definition, exactly as the
            ' public constructor does.
            Me.InitClass()
        End If

        ' Runs on both branches, filling the tables that now exist from the serialized data.
        Me.GetSerializationData(info, context)
    End Sub
#End Region

    ''' <summary>
    ''' Builds the fixed schema: one typed "Log" table plus descriptive extended properties. Those
    ''' properties are stored with the set but not acted on by any code shown here.
    ''' </summary>
    Private Sub InitClass()
        MyBase.DataSetName = "LogDataSet"
        MyBase.Namespace = "http://www.tempuri.org/Log"

        ' The table constructor builds all eight columns and the primary key, so the column fields
        ' are bound without an InitVars call.
        Me.tableLog = New LogDataTable
        MyBase.Tables.Add(Me.tableLog)

        'Extended Properties
        Me.ExtendedProperties.Add("DataAdapterName", "LogDataAdapter")
        ' These entries are plain string metadata. The DataSet neither validates nor enforces
        ' them; they travel with the set's extended properties.
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2090")
        Me.ExtendedProperties.Add("DataSetName", "LogDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ILogDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "Log")
        Me.ExtendedProperties.Add("ObjectDescription", "Log")
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")

    End Sub

    ''' <summary>
    ''' DataSet.Clone copies only the schema, not the rows. InitVars then repoints tableLog at the
    ''' clone's own "Log" table, so the Log property of the copy never reaches back into the source
    ''' set.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim clone1 As LogDataSet
        clone1 = CType(MyBase.Clone, LogDataSet)
        clone1.InitVars()
        Return clone1
    End Function


    ''' <summary>
    ''' Rebinds tableLog by name after any step that rebuilt the tables. CType throws
    ''' InvalidCastException if a table called "Log" exists but is a plain DataTable rather than a
    ''' LogDataTable.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableLog = CType(Me.Tables("Log"), LogDataTable)
        If (Not (Me.tableLog) Is Nothing) Then
            ' Also rebinds the table's column fields, which the typed row properties read on every
            ' access.
            Me.tableLog.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False keeps component serialization from writing the Tables collection item by
    ''' item. The schema is instead carried as XML by GetSchemaSerializable.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Same as ShouldSerializeTables, for Relations. This set defines no relations of its own.
    ''' </summary>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' ShouldSerialize followed by a property name is the component-model pattern that tells
    ''' designers whether to persist that property. Here the Log property is never persisted on its
    ''' own.
    ''' </summary>
    Private Function ShouldSerializeLog() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Content visibility makes a designer serialize the contents of the returned table rather than
    ''' the reference to it.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Log() As LogDataTable
        Get
            ' Returns Nothing when the set was deserialized from a schema without a "Log" table.
            Return Me.tableLog
        End Get
    End Property


#Region "LogDataTable"

    ''' <summary>
    ''' Typed DataTable for log entries. InitClass or InitVars binds each public column field to its
    ''' column, and NewRowFromBuilder makes every row a LogRow. Enumerating the table walks its
    ''' Rows.
    ''' </summary>
    <System.Serializable()> Public Class LogDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' These column fields are filled by InitClass or InitVars and are Nothing before either
        ''' runs. LogRow reads them on every property access.
        ''' </summary>
        Public columnfldLogID As DataColumn
        Public columnfldLogDateTime As DataColumn
        Public columnfldLogTypeID As DataColumn
        Public columnfldLogTypeDescription As DataColumn
        Public columnfldLogDescription As DataColumn
        Public columnEmployeeID As DataColumn
        Public columnEmployeeFirstName As DataColumn
        Public columnEmployeeLastName As DataColumn

#Region "Constructor"


        ''' <summary>
        ''' Builds a complete table named "Log" with all columns, constraints and metadata.
        ''' </summary>
        Friend Sub New()
            MyBase.New("Log")
            Me.InitClass()
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As System.Runtime.Serialization.StreamingContext)
            ' The base constructor restores the columns from the serialized data, and InitVars
            ' then binds the typed fields to them by name.
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Copies only the table-level settings of an untyped "Log" table, not its columns or rows.
        ''' Those arrive later through Merge. table.DataSet must not be Nothing, because each
        ''' comparison reads it.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' CaseSensitive is set only when it differs from the set's value. An unset value keeps
            ' following whichever set this table joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                MyBase.CaseSensitive = table.CaseSensitive
            End If

            ' Cultures are compared by their names, so two different CultureInfo objects for the
            ' same culture count as equal and Locale is left inherited.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                MyBase.Locale = table.Locale
            End If

            ' Namespace, like CaseSensitive and Locale, stays inherited from the owning set unless
            ' the source table overrode it.
            If (table.Namespace <> table.DataSet.Namespace) Then
                MyBase.Namespace = table.Namespace
            End If

            ' Prefix, MinimumCapacity and DisplayExpression are copied unconditionally, because
            ' they are not inherited from the set.
            MyBase.Prefix = table.Prefix
            MyBase.MinimumCapacity = table.MinimumCapacity
            MyBase.DisplayExpression = table.DisplayExpression

        End Sub

#End Region


#Region "Properties"

#Region "General"

        ''' <summary>
        ''' Counts every row in Rows, including rows marked Deleted that are still held until their
        ''' changes are accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return MyBase.Rows.Count
            End Get
        End Property

        Public ReadOnly Property fldLogIDColumn() As DataColumn
            Get
                Return Me.columnfldLogID
            End Get
        End Property

        Public ReadOnly Property fldLogDateTimeColumn() As DataColumn
            Get
                Return Me.columnfldLogDateTime
            End Get
        End Property

        Public ReadOnly Property fldLogTypeIDColumn() As DataColumn
            Get
                Return Me.columnfldLogTypeID
            End Get
        End Property

        Public ReadOnly Property fldLogTypeDescriptionColumn() As DataColumn
            Get
                Return Me.columnfldLogTypeDescription
            End Get
        End Property

        Public ReadOnly Property fldLogDescriptionColumn() As DataColumn
            Get
                Return Me.columnfldLogDescription
            End Get
        End Property

        Public ReadOnly Property EmployeeIDColumn() As DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property

        Public ReadOnly Property EmployeeFirstNameColumn() As DataColumn
            Get
                Return Me.columnEmployeeFirstName
            End Get
        End Property

        Public ReadOnly Property EmployeeLastNameColumn() As DataColumn
            Get
                Return Me.columnEmployeeLastName
            End Get
        End Property

        ''' <summary>
        ''' Indexes by position in Rows, not by fldLogID. An index outside 0 to Count - 1 throws.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As LogRow
            Get
                Return CType(Me.Rows(index), LogRow)
            End Get
        End Property

#End Region

#End Region

#Region "Events"

        ''' <summary>
        ''' The four events below mirror the DataTable row events but pass the row already cast to
        ''' LogRow, together with the DataRowAction.
        ''' </summary>
        Public Event LogRowChanged As LogRowChangeEventHandler
        Public Event LogRowChanging As LogRowChangeEventHandler
        Public Event LogRowDeleted As LogRowChangeEventHandler
        Public Event LogRowDeleting As LogRowChangeEventHandler

#End Region

#Region "Methods"

        ''' <summary>
        ''' Adds a row that must have been created by this table, such as one from NewLogRow. Null
        ''' and constraint checks run here, and a failure leaves the row out of the table.
        ''' </summary>
        Public Overloads Sub AddLogRow(ByVal row As LogRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates and adds a row in one step. Only the four writable values are set; fldLogID
        ''' comes from auto-increment, and the type description and employee names stay DBNull.
        ''' </summary>
        Public Overloads Function AddLogRow( _
            ByVal fldLogDateTime As DateTime, _
            ByVal fldLogTypeID As Integer, _
            ByVal fldLogDescription As String, _
            ByVal employeeID As Integer) As LogRow
            ' The row comes from NewRow, so it is already a LogRow, and its fldLogID is assigned
            ' at this point. In a fresh table the first row gets -1 and the next -2.
            Dim rowLogRow As LogRow = CType(Me.NewRow, LogRow)
            rowLogRow("fldLogDateTime") = fldLogDateTime
            rowLogRow("fldLogTypeID") = fldLogTypeID
            rowLogRow("fldLogDescription") = fldLogDescription
            rowLogRow("EmployeeID") = employeeID
            ' If an argument has already been rejected by the column type, this line is never
            ' reached and no row is added. A null fldLogDescription fails the non-null rule here.
            Me.Rows.Add(rowLogRow)
            Return rowLogRow
        End Function

        ''' <summary>
        ''' Looks up the row through the single-column primary key set in InitClass. It returns
        ''' Nothing when no row has that fldLogID.
        ''' </summary>
        Public Function FindByfldLogID(ByVal fldLogID As Int64) As LogRow
            Return CType(Me.Rows.Find(New Object() {fldLogID}), LogRow)
        End Function

        ''' <summary>
        ''' Lets For Each run over the table directly, yielding the members of Rows as Object.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Public Overrides Function Clone() As DataTable
            ' The base Clone copies the columns but not the rows. InitVars binds the copy's column
            ' fields to its own columns rather than the source's.
            Dim cln As LogDataTable = CType(MyBase.Clone, LogDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Looks up each column by name. A column missing from the schema leaves its field as
        ''' Nothing, and any LogRow property using that field then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnfldLogID = MyBase.Columns("fldLogID")
            Me.columnfldLogDateTime = MyBase.Columns("fldLogDateTime")
            Me.columnfldLogTypeID = MyBase.Columns("fldLogTypeID")
            Me.columnfldLogTypeDescription = MyBase.Columns("fldLogTypeDescription")
            Me.columnfldLogDescription = MyBase.Columns("fldLogDescription")
            Me.columnEmployeeID = MyBase.Columns("EmployeeID")
            Me.columnEmployeeFirstName = MyBase.Columns("EmployeeFirstName")
            Me.columnEmployeeLastName = MyBase.Columns("EmployeeLastName")

        End Sub

        ''' <summary>
        ''' Defines the eight columns, their null rules, lengths and defaults, plus the primary key.
        ''' Each column is configured fully before it is added to Columns.
        ''' </summary>
        Public Sub InitClass()

            Me.columnfldLogID = New DataColumn("fldLogID", GetType(System.Int64), "", System.Data.MappingType.Element)
            Me.columnfldLogID.AllowDBNull = False
            Me.columnfldLogID.Caption = "fld Log ID"
            Me.columnfldLogID.Unique = True
            ' The IDs count downward: seed -1 and step -1 give -1, -2, -3. This keeps locally
            ' created rows apart from the positive numbers a store would typically assign.
            Me.columnfldLogID.AutoIncrement = True
            Me.columnfldLogID.AutoIncrementSeed = -1
            Me.columnfldLogID.AutoIncrementStep = -1

            ' These extended properties are descriptive strings only. For example, "AutoNumber"
            ' and "IsKey" change nothing by themselves; the behaviour comes from the real settings
            ' above and the PrimaryKey below.
            Me.columnfldLogID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnfldLogID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnfldLogID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnfldLogID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnfldLogID.ExtendedProperties.Add("IsKey", "true")
            Me.columnfldLogID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnfldLogID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnfldLogID.ExtendedProperties.Add("Description", "Log ID")
            Me.columnfldLogID.ExtendedProperties.Add("Length", "12")
            Me.columnfldLogID.ExtendedProperties.Add("Decimals", "0")
            Me.columnfldLogID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnfldLogID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnfldLogID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnfldLogID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnfldLogID.ExtendedProperties.Add("Deklarit.InternalName", "fldLogID")
            ' Columns are added in this order, which fixes their ordinal positions in the row.
            MyBase.Columns.Add(Me.columnfldLogID)
            Me.columnfldLogDateTime = New DataColumn("fldLogDateTime", GetType(System.DateTime), "", System.Data.MappingType.Element)
            ' The column rejects DBNull but its default is DBNull, so a row whose timestamp was
            ' never set fails with NoNullAllowedException when it is added to the table.
            Me.columnfldLogDateTime.AllowDBNull = False
            Me.columnfldLogDateTime.Caption = "fld Log Date Time"
            Me.columnfldLogDateTime.DefaultValue = System.Convert.DBNull

            Me.columnfldLogDateTime.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnfldLogDateTime.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnfldLogDateTime.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnfldLogDateTime.ExtendedProperties.Add("IsKey", "false")
            Me.columnfldLogDateTime.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnfldLogDateTime.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnfldLogDateTime.ExtendedProperties.Add("Description", "Log Date Time")
            Me.columnfldLogDateTime.ExtendedProperties.Add("Length", "7")
            ' This metadata is not a DataColumn setting. DateTime values in the column keep full
            ' precision whatever it says.
            Me.columnfldLogDateTime.ExtendedProperties.Add("Decimals", "5")
            Me.columnfldLogDateTime.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnfldLogDateTime.ExtendedProperties.Add("IsInReader", "true")
            Me.columnfldLogDateTime.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnfldLogDateTime.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnfldLogDateTime.ExtendedProperties.Add("Deklarit.InternalName", "fldLogDateTime")
            MyBase.Columns.Add(Me.columnfldLogDateTime)
            Me.columnfldLogTypeID = New DataColumn("fldLogTypeID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnfldLogTypeID.AllowDBNull = False
            Me.columnfldLogTypeID.Caption = "fld Log Type ID"
            ' The log type has to be set explicitly before the row is added, because the DBNull
            ' default cannot satisfy AllowDBNull False.
            Me.columnfldLogTypeID.DefaultValue = System.Convert.DBNull

            Me.columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnfldLogTypeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnfldLogTypeID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnfldLogTypeID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Description", "Log Type ID")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Length", "5")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Decimals", "0")
            Me.columnfldLogTypeID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnfldLogTypeID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnfldLogTypeID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnfldLogTypeID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnfldLogTypeID.ExtendedProperties.Add("Deklarit.InternalName", "fldLogTypeID")
            MyBase.Columns.Add(Me.columnfldLogTypeID)
            Me.columnfldLogTypeDescription = New DataColumn("fldLogTypeDescription", GetType(System.String), "", System.Data.MappingType.Element)
            ' The type description may stay DBNull. AddLogRow never sets it, and only whatever
            ' fills this table supplies it.
            Me.columnfldLogTypeDescription.AllowDBNull = True
            Me.columnfldLogTypeDescription.Caption = "fld Log Type Description"
            ' MaxLength makes the table reject strings longer than 50 characters with an
            ' ArgumentException when the value is assigned.
            Me.columnfldLogTypeDescription.MaxLength = 50
            Me.columnfldLogTypeDescription.DefaultValue = System.Convert.DBNull

            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("IsKey", "false")
            ' The "ReadOnly" entry is metadata only. DataColumn.ReadOnly is not set, so the column
            ' can still be written through the typed setter.
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Description", "Log Type Description")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Length", "50")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.InternalName", "fldLogTypeDescription")
            MyBase.Columns.Add(Me.columnfldLogTypeDescription)
            Me.columnfldLogDescription = New DataColumn("fldLogDescription", GetType(System.String), "", System.Data.MappingType.Element)
            ' Required text with no MaxLength set, so the table enforces no length. The "Length"
            ' entry of 1000 below is metadata only.
            Me.columnfldLogDescription.AllowDBNull = False
            Me.columnfldLogDescription.Caption = "fld Log Description"
            Me.columnfldLogDescription.DefaultValue = System.Convert.DBNull

            Me.columnfldLogDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnfldLogDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnfldLogDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnfldLogDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnfldLogDescription.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnfldLogDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnfldLogDescription.ExtendedProperties.Add("Description", "Log Description")
            Me.columnfldLogDescription.ExtendedProperties.Add("Length", "1000")
            Me.columnfldLogDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnfldLogDescription.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnfldLogDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnfldLogDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnfldLogDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnfldLogDescription.ExtendedProperties.Add("Deklarit.InternalName", "fldLogDescription")
            MyBase.Columns.Add(Me.columnfldLogDescription)
            Me.columnEmployeeID = New DataColumn("EmployeeID", GetType(System.Int32), "", System.Data.MappingType.Element)
            ' EmployeeID is required, while the employee's first and last names that follow may
            ' stay DBNull.
            Me.columnEmployeeID.AllowDBNull = False
            Me.columnEmployeeID.Caption = "Employee ID"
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
            MyBase.Columns.Add(Me.columnEmployeeID)
            Me.columnEmployeeFirstName = New DataColumn("EmployeeFirstName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnEmployeeFirstName.AllowDBNull = True
            Me.columnEmployeeFirstName.Caption = "Employee First Name"
            ' Names longer than 50 characters are rejected when assigned, the same limit as the
            ' type description.
            Me.columnEmployeeFirstName.MaxLength = 50
            Me.columnEmployeeFirstName.DefaultValue = System.Convert.DBNull

            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("IsKey", "false")
            ' Marked read-only in metadata only. The EmployeeFirstName setter still writes to this
            ' column.
            Me.columnEmployeeFirstName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Description", "Employee First Name")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Length", "50")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Decimals", "0")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.InternalName", "EmployeeFirstName")
            MyBase.Columns.Add(Me.columnEmployeeFirstName)
            Me.columnEmployeeLastName = New DataColumn("EmployeeLastName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnEmployeeLastName.AllowDBNull = True
            Me.columnEmployeeLastName.Caption = "Employee Last Name"
            ' Same 50-character limit enforced by the table as for the first name.
            Me.columnEmployeeLastName.MaxLength = 50
            Me.columnEmployeeLastName.DefaultValue = System.Convert.DBNull

            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("IsKey", "false")
            Me.columnEmployeeLastName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Description", "Employee Last Name")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Length", "50")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Decimals", "0")
            Me.columnEmployeeLastName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnEmployeeLastName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.InternalName", "EmployeeLastName")
            MyBase.Columns.Add(Me.columnEmployeeLastName)

            ' The primary key enables Rows.Find and FindByfldLogID. It also rejects a duplicate
            ' fldLogID with a ConstraintException when a row is added or changed.
            Me.PrimaryKey = New DataColumn() {Me.columnfldLogID}


            'Extended Properties
            Me.ExtendedProperties.Add("ParentLvl", "")
            ' Table-level metadata read by no code shown here. "ParentLvl" is left empty.
            Me.ExtendedProperties.Add("LevelName", "Log")
            Me.ExtendedProperties.Add("Description", "Log")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")

        End Sub

        ''' <summary>
        ''' Returns a detached LogRow with a fresh auto-increment ID. It is not in Rows until
        ''' AddLogRow or Rows.Add is called.
        ''' </summary>
        Public Function NewLogRow() As LogRow

            Return CType(Me.NewRow, LogRow)

        End Function

        ''' <summary>
        ''' The table calls this to make each new row, which is why every row of the table can be
        ''' cast to LogRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New LogRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to create, for example when it builds rows
        ''' internally.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LogRow)
        End Function

        ''' <summary>
        ''' The base handler runs first, so plain RowChanged subscribers see the change before the
        ''' typed LogRowChanged subscribers.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' The cast cannot fail, because NewRowFromBuilder is the only way this table makes
            ' rows.
            RaiseEvent LogRowChanged(Me, New LogRowChangeEvent(CType(e.Row, LogRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            ' Raised before the change is committed, so a subscriber that throws here can stop the
            ' change.
            RaiseEvent LogRowChanging(Me, New LogRowChangeEvent(CType(e.Row, LogRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            ' The row passed here is already in Deleted state, so reading its current values
            ' throws DeletedRowInaccessibleException.
            RaiseEvent LogRowDeleted(Me, New LogRowChangeEvent(CType(e.Row, LogRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            ' Raised before the delete, while the row's values can still be read.
            RaiseEvent LogRowDeleting(Me, New LogRowChangeEvent(CType(e.Row, LogRow), e.Action))
        End Sub

        Public Sub RemoveLogRow(ByVal row As LogRow)
            ' Rows.Remove takes the row out of the table entirely. Unlike row.Delete, it leaves no
            ' Deleted row behind for later change tracking.
            Me.Rows.Remove(row)
        End Sub

#End Region

    End Class

#End Region

#Region "LogRow"

    ''' <summary>
    ''' Typed row for a log entry. Each column has a typed property, and the nullable ones also get
    ''' Is...Null and Set...Null helpers that go through the owning table's column fields.
    ''' </summary>
    Public Class LogRow
        Inherits DataRow

        ''' <summary>
        ''' Cached once at construction, so the properties reach the column fields without casting
        ''' Table on every call.
        ''' </summary>
        Public tableLog As LogDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The table's column fields must already be bound when a property is used. Otherwise
            ' the properties pass Nothing as the column and fail.
            Me.tableLog = CType(Me.Table, LogDataTable)
        End Sub


#Region "Properties"

        Public Property fldLogID() As Int64
            Get
                ' Unlike the other getters, this cast is not wrapped, so a DBNull value surfaces
                ' as a plain InvalidCastException. Rows from this table get an auto-increment
                ' value at creation.
                Return CType(Me(Me.tableLog.fldLogIDColumn), Int64)
            End Get
            Set(ByVal Value As Int64)
                ' Overrides the auto-increment value. Once the row is in the table, a value
                ' another row already holds raises a ConstraintException.
                Me(Me.tableLog.fldLogIDColumn) = Value
            End Set
        End Property

        Public Function IsfldLogIDNull() As Boolean
            Return Me.IsNull(Me.tableLog.fldLogIDColumn)
        End Function

        Public Property fldLogDateTime() As Date
            Get
                Try
                    ' The cast fails only when the cell holds DBNull, for instance on a detached
                    ' row from NewLogRow whose timestamp was never set.
                    Return CType(Me(Me.tableLog.fldLogDateTimeColumn), DateTime)
                Catch e As InvalidCastException
                    ' Rethrows as StrongTypingException with the original cast error attached, so
                    ' callers can check IsfldLogDateTimeNull first instead of catching this.
                    Throw New StrongTypingException("Cannot get value fldLogDateTime because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                Me(Me.tableLog.fldLogDateTimeColumn) = Value
            End Set
        End Property

        Public Function IsfldLogDateTimeNull() As Boolean
            Return Me.IsNull(Me.tableLog.fldLogDateTimeColumn)
        End Function

        Public Sub SetfldLogDateTimeNull()
            ' Setting DBNull on a row in the table throws NoNullAllowedException, because the
            ' column disallows nulls. On a detached row the check waits until the row is added.
            Me(Me.tableLog.fldLogDateTimeColumn) = System.Convert.DBNull
        End Sub

        Public Property fldLogTypeID() As Int32
            Get
                Try
                    ' Same DBNull-to-StrongTypingException wrapping as fldLogDateTime.
                    Return CType(Me(Me.tableLog.fldLogTypeIDColumn), Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value fldLogTypeID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Int32)
                Me(Me.tableLog.fldLogTypeIDColumn) = Value
            End Set
        End Property

        Public Function IsfldLogTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableLog.fldLogTypeIDColumn)
        End Function

        Public Sub SetfldLogTypeIDNull()
            ' Like SetfldLogDateTimeNull, this is rejected once the row is in the table, because
            ' the column is required.
            Me(Me.tableLog.fldLogTypeIDColumn) = System.Convert.DBNull
        End Sub


        Public Property fldLogTypeDescription() As String
            Get
                Try
                    ' This column allows DBNull, so callers should test
                    ' IsfldLogTypeDescriptionNull before reading, or be ready to catch
                    ' StrongTypingException.
                    Return CType(Me(Me.tableLog.fldLogTypeDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value fldLogTypeDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' A value over 50 characters is rejected by the column's MaxLength.
                Me(Me.tableLog.fldLogTypeDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsfldLogTypeDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableLog.fldLogTypeDescriptionColumn)
        End Function

        Public Sub SetfldLogTypeDescriptionNull()
            ' Allowed at any time, since this column accepts DBNull.
            Me(Me.tableLog.fldLogTypeDescriptionColumn) = System.Convert.DBNull
        End Sub


        Public Property fldLogDescription() As String
            Get
                Try
                    ' The column is required, so this throws only on a detached row whose
                    ' description was never set.
                    Return CType(Me(Me.tableLog.fldLogDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value fldLogDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableLog.fldLogDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsfldLogDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableLog.fldLogDescriptionColumn)
        End Function

        Public Sub SetfldLogDescriptionNull()
            Me(Me.tableLog.fldLogDescriptionColumn) = System.Convert.DBNull
        End Sub


        ''' <summary>
        ''' Required, like fldLogTypeID. Setting it to null is refused once the row is part of the
        ''' table.
        ''' </summary>
        Public Property EmployeeID() As Int32
            Get
                Try
                    Return CType(Me(Me.tableLog.EmployeeIDColumn), Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value EmployeeID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Int32)
                Me(Me.tableLog.EmployeeIDColumn) = Value
            End Set
        End Property

        Public Function IsEmployeeIDNull() As Boolean
            Return Me.IsNull(Me.tableLog.EmployeeIDColumn)
        End Function

        Public Sub SetEmployeeIDNull()
            Me(Me.tableLog.EmployeeIDColumn) = System.Convert.DBNull
        End Sub


        Public Property EmployeeFirstName() As String
            Get
                Try
                    ' First names may be DBNull, for instance after AddLogRow, so this getter is
                    ' the one most likely to throw StrongTypingException.
                    Return CType(Me(Me.tableLog.EmployeeFirstNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value EmployeeFirstName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' Subject to the 50-character MaxLength of the column.
                Me(Me.tableLog.EmployeeFirstNameColumn) = Value
            End Set
        End Property

        Public Function IsEmployeeFirstNameNull() As Boolean
            Return Me.IsNull(Me.tableLog.EmployeeFirstNameColumn)
        End Function

        Public Sub SetEmployeeFirstNameNull()
            Me(Me.tableLog.EmployeeFirstNameColumn) = System.Convert.DBNull
        End Sub


        Public Property EmployeeLastName() As String
            Get
                Try
                    ' Same nullable handling as EmployeeFirstName.
                    Return CType(Me(Me.tableLog.EmployeeLastNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value EmployeeLastName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableLog.EmployeeLastNameColumn) = Value
            End Set
        End Property

        Public Function IsEmployeeLastNameNull() As Boolean
            Return Me.IsNull(Me.tableLog.EmployeeLastNameColumn)
        End Function

        Public Sub SetEmployeeLastNameNull()
            ' Allowed at any time, because the column accepts DBNull.
            Me(Me.tableLog.EmployeeLastNameColumn) = System.Convert.DBNull
        End Sub

#End Region

    End Class

#End Region

    ''' <summary>
    ''' Event data for the four typed row events, carrying the affected row and the DataRowAction
    ''' that the base DataTable reported.
    ''' </summary>
    Public Class LogRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Public fields that hold the same values the read-only Row and Action properties return.
        ''' </summary>
        Public eventRow As LogRow
        Public eventAction As DataRowAction

        Public Sub New(ByVal row As LogRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As LogRow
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
    ''' Signature shared by LogRowChanged, LogRowChanging, LogRowDeleted and LogRowDeleting, with
    ''' the LogDataTable as sender.
    ''' </summary>
    Public Delegate Sub LogRowChangeEventHandler(ByVal sender As Object, ByVal e As LogRowChangeEvent)

End Class
