Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.Serialization

''' <summary>
''' Strongly typed DataSet holding a single CompanyContact table. A caller builds it with New(),
''' fills CompanyContact rows and reads them through CompanyContactRow properties. The serialization
''' members rebuild the same shape from XML or a SerializationInfo, then call InitVars so the cached
''' table field points at the table the DataSet actually holds afterward.
''' </summary>
<Serializable>  _
Public Class CompanyContactViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Cached typed reference to the table inside Tables, a second handle on the same object. Every
    ''' path that replaces Tables (ReadXmlSerializable, the serialization constructor, Clone) must
    ''' end with InitVars, or this field keeps pointing at a table the DataSet no longer owns.
    ''' </summary>
    Private tableCompanyContact As CompanyContactDataTable

#Region " Public Properties"
    ''' <summary>
    ''' Content visibility makes the designer serialize the table's contents rather than assign the
    ''' property, which it could not do because there is no setter. Returns Nothing when the DataSet
    ''' was loaded from XML or a schema lacking a CompanyContact table, since InitVars then finds no
    ''' table.
    ''' </summary>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>  _
Public ReadOnly Property CompanyContact() As CompanyContactDataTable
        Get
            Return Me.tableCompanyContact
        End Get
    End Property

#End Region


#Region " Construct Methods "
    ''' <summary>
    ''' The base DataSet starts empty and InitClass adds the one table with all nine columns, so a
    ''' new instance is ready for rows at once.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

#Region "Serialisation / Desararisation"
    ''' <summary>
    ''' Produces the schema used when the DataSet is serialized as XML. The base writes its schema
    ''' into an in-memory stream, and the stream is parsed back into an XmlSchema object. Passing
    ''' Nothing as the encoding makes XmlTextWriter write UTF-8.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream
        MyBase.WriteXmlSchema(New Xml.XmlTextWriter(stream, Nothing))
        ' Rewind to the start, because the writer left the position at the end of the stream and
        ' reading from there would find no document.
        stream.Position = 0
        Return Xml.Schema.XmlSchema.Read(New Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Rebuilds the DataSet from XML, and the order matters. Reset clears the table built by the
    ''' constructor. The XML is parsed into a plain DataSet, an empty typed shell with the same
    ''' table name is added, the DataSet-level settings are copied, and Merge then adds the columns
    ''' and rows into that shell. Without the shell, Merge would create a plain DataTable and its
    ''' rows would not be CompanyContactRow.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        Me.Reset()
        Dim ds As New DataSet()
        ds.ReadXml(reader)
        ' The table is optional in the XML. If it is absent, nothing is added and InitVars leaves
        ' the cached field Nothing.
        If Not (ds.Tables("CompanyContact") Is Nothing) Then
            Me.Tables.Add(New CompanyContactDataTable(ds.Tables("CompanyContact")))
        End If
        ' Copies the source's name, namespace and comparison settings onto this instance. The
        ' shell left its own CaseSensitive, Locale and Namespace unset where they matched the
        ' source DataSet, so it follows these values.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' preserveChanges False takes incoming values as read. MissingSchemaAction.Add lets Merge
        ' create the nine columns in the shell, since the table constructor used above copies no
        ' columns.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Binds the DataSet field and the table's column fields to the objects Merge just created.
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Deserialization constructor. When the stream carries an XmlSchema string, the table shell
    ''' and DataSet settings are rebuilt from that schema the same way ReadXmlSerializable does from
    ''' XML, with Merge bringing in the columns. Otherwise InitClass builds the default shape.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If Not (strSchema Is Nothing) Then
            Dim ds As New DataSet()
            ' Only the schema is read here, so the merge below adds columns but no rows.
            ds.ReadXmlSchema(New Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If Not (ds.Tables("CompanyContact") Is Nothing) Then
                Me.Tables.Add(New CompanyContactDataTable(ds.Tables("CompanyContact")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' No schema in the stream, so fall back to the shape the public constructor builds.
            Me.InitClass()
        End If
        ' Loads the row data from info into the tables prepared above, so it has to run after they
        ' exist.
        Me.GetSerializationData(info, context)
    End Sub
#End Region


    ''' <summary>
    ''' Defines the default shape: DataSet name, namespace, the CompanyContact table and a set of
    ''' string-valued extended properties. Nothing in this class reads those properties back; they
    ''' only travel with the DataSet as metadata.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "CompanyContactViewDataSet"
        Me.Namespace = "http://www.tempuri.org/CompanyContactView"
        ' The table must be created and added before anything reads CompanyContact, which returns
        ' this same field.
        Me.tableCompanyContact = New CompanyContactDataTable
        Me.Tables.Add(Me.tableCompanyContact)
        ' ExtendedProperties rejects a key that is already present, so running InitClass a second
        ' time on the same instance would throw on the first Add.
        Me.ExtendedProperties.Add("DataAdapterName", "CompanyContactViewDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2024")
        Me.ExtendedProperties.Add("DataSetName", "CompanyContactViewDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ICompanyContactViewDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "CompanyContactView")
        Me.ExtendedProperties.Add("ObjectDescription", "CompanyContactView")
        Me.ExtendedProperties.Add("ObjectType", "DataProvider")
        Me.ExtendedProperties.Add("ObjectPath", "\DataProviders")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("DefaultBusinessComponent", "CompanyContact")
        Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub

#End Region

#Region " Overridden Methods "
    ''' <summary>
    ''' The base copies the schema into a new instance of this class. InitVars then rebinds the
    ''' clone's cached table field so it refers to the table the clone actually holds.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As CompanyContactViewDataSet = CType(MyBase.Clone, CompanyContactViewDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Looks the table up by name and reassigns the cached field. The lookup yields Nothing when
    ''' there is no such table, and the guard then skips the column rebinding.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableCompanyContact = CType(Me.Tables("CompanyContact"), CompanyContactDataTable)
        If Not Me.tableCompanyContact Is Nothing Then
            Me.tableCompanyContact.InitVars()
        End If
    End Sub

#End Region

#Region "Custom Serialization"
    ''' <summary>
    ''' Returning False tells the designer not to persist the Tables and Relations collections,
    ''' because the constructors rebuild them.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Found by name through the ShouldSerialize convention of System.ComponentModel for the
    ''' CompanyContact property. Returning False keeps the designer from persisting it separately.
    ''' </summary>
    Private Function ShouldSerializeCompanyContact() As Boolean
        Return False
    End Function
#End Region

#Region " Table Definitions "

    ''' <summary>
    ''' The typed table. Its columns come either from InitClass for a new instance or from a Merge
    ''' into an empty shell after deserialization. In both cases the nine column fields must end up
    ''' set, because every CompanyContactRow accessor goes through them.
    ''' </summary>
    <Serializable()>  _
Public Class CompanyContactDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

#Region " Class Level Variables "
        ''' <summary>
        ''' Direct references to the columns, so row accessors avoid a name lookup on each access.
        ''' They are valid only for the columns of this instance.
        ''' </summary>
        Private columnCompanyID As DataColumn
        Private columnCompanyName As DataColumn

        Private columnCompanyContactID As DataColumn
        Private columnCompanyContactFirstName As DataColumn
        Private columnCompanyContactLastName As DataColumn
        Private columnCompanyContactNo As DataColumn

        Private columnCompanyFaxNo As DataColumn
        Private columnCompanyEmail As DataColumn

        Private columnCompanyContactInactive As DataColumn
#End Region

#Region " Construct Methods "
        ''' <summary>
        ''' Used by the DataSet's InitClass. It names the table and builds the full column set.
        ''' </summary>
        Friend Sub New()
            MyBase.New("CompanyContact")
            InitClass()
        End Sub

        ''' <summary>
        ''' The base restores columns and rows from the stream, then InitVars binds the fields to
        ''' the restored columns by name.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Makes an empty shell that copies another table's settings but none of its columns or
        ''' rows. Callers rely on a later Merge to add the columns, followed by InitVars. The source
        ''' table must belong to a DataSet, since its DataSet's settings are read.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrides
            ' its DataSet's value. When they match, the shell leaves them unset so they follow the
            ' new owning DataSet.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name. For example, en-US against en-GB differs and
            ' is copied, while two equal cultures are not.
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
        ''' Includes rows marked Deleted that have not yet been accepted, because it is the Rows
        ''' collection count.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property


#End Region

#Region " Public Properties "

        ''' <summary>
        ''' Column accessors return the fields bound by InitClass or InitVars. A field is Nothing if
        ''' the table was built from a source lacking that column.
        ''' </summary>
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

        Public ReadOnly Property CompanyContactIDColumn() As DataColumn
            Get
                Return Me.columnCompanyContactID
            End Get
        End Property
        Public ReadOnly Property CompanyContactFirstNameColumn() As DataColumn
            Get
                Return Me.columnCompanyContactFirstName
            End Get
        End Property
        Public ReadOnly Property CompanyContactLastNameColumn() As DataColumn
            Get
                Return Me.columnCompanyContactLastName
            End Get
        End Property
        Public ReadOnly Property CompanyContactNoColumn() As DataColumn
            Get
                Return Me.columnCompanyContactNo
            End Get
        End Property

        Public ReadOnly Property CompanyFaxNoColumn() As DataColumn
            Get
                Return Me.columnCompanyFaxNo
            End Get
        End Property
        Public ReadOnly Property CompanyEmailColumn() As DataColumn
            Get
                Return Me.columnCompanyEmail
            End Get
        End Property
        Public ReadOnly Property CompanyContactInactiveColumn() As DataColumn
            Get
                Return Me.columnCompanyContactInactive
            End Get
        End Property

        ''' <summary>
        ''' Positional access for 0 to Count - 1. An index outside that range throws from the Rows
        ''' collection. The cast holds for rows created through NewRowFromBuilder.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As CompanyContactRow
            Get
                Return CType(Me.Rows(index), CompanyContactRow)
            End Get
        End Property
#End Region

#Region " Public Events "
        ''' <summary>
        ''' Typed counterparts of the base row events. They fire from the overrides below, after the
        ''' base events, and carry the same row and action.
        ''' </summary>
        Public Event CompanyContactRowChanged As CompanyContactRowChangeEventHandler
        Public Event CompanyContactRowChanging As CompanyContactRowChangeEventHandler
        Public Event CompanyContactRowDeleted As CompanyContactRowChangeEventHandler
        Public Event CompanyContactRowDeleting As CompanyContactRowChangeEventHandler
#End Region

#Region " Public Methods "
        ''' <summary>
        ''' Adds a row obtained from NewCompanyContactRow. The Rows collection throws for a row that
        ''' is already in a table or that belongs to another table.
        ''' </summary>
        Public Overloads Sub AddCompanyContactRow(ByVal row As CompanyContactRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one step, then returns it. For example, passing 7 and
        ''' 12 as the two IDs yields a row with CompanyID 7 and CompanyContactID 12. A string longer
        ''' than its column's MaxLength (50 for names and email, 15 for phone and fax) is rejected
        ''' with an ArgumentException.
        ''' </summary>
        Public Overloads Function AddCompanyContactRow(ByVal companyID As Int32, ByVal companyName As String, ByVal companyContactID As Int32, ByVal companyContactFirstName As String, ByVal companyContactLastName As String, ByVal companyContactNo As String, ByVal companyFaxNo As String, ByVal companyEmail As String, ByVal companyContactInactive As Boolean) As CompanyContactRow
            Dim rowCompanyContactRow As CompanyContactRow = CType(Me.NewRow, CompanyContactRow)
            With rowCompanyContactRow
                ' Values are assigned by position, so this array's order must match the order in
                ' which InitClass adds the columns. Reordering either side puts values in the
                ' wrong columns or fails the type conversion.
                .ItemArray = New Object() {companyID, companyName, companyContactID, companyContactFirstName, companyContactLastName, companyContactNo, companyFaxNo, companyEmail, companyContactInactive}
            End With
            Me.Rows.Add(rowCompanyContactRow)
            Return rowCompanyContactRow
        End Function

        ''' <summary>
        ''' Lets For Each run over the table directly. Items come out as Object and are the table's
        ''' rows.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Same pattern as the DataSet's Clone: the base copies the structure and InitVars rebinds
        ''' the column fields to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As CompanyContactDataTable = CType(MyBase.Clone, CompanyContactDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Rebinds by column name. A missing name sets that field to Nothing instead of raising an
        ''' error, and the problem only appears when a row accessor uses the field.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnCompanyID = Me.Columns("CompanyID")
            Me.columnCompanyName = Me.Columns("CompanyName")
            Me.columnCompanyContactID = Me.Columns("CompanyContactID")
            Me.columnCompanyContactFirstName = Me.Columns("CompanyContactFirstName")
            Me.columnCompanyContactLastName = Me.Columns("CompanyContactLastName")
            Me.columnCompanyContactNo = Me.Columns("CompanyContactNo")
            Me.columnCompanyFaxNo = Me.Columns("CompanyFaxNo")
            Me.columnCompanyEmail = Me.Columns("CompanyEmail")
            Me.columnCompanyContactInactive = Me.Columns("CompanyContactInactive")

        End Sub

        ''' <summary>
        ''' Builds the nine columns in the fixed order that AddCompanyContactRow depends on. Only
        ''' Caption, MaxLength and DefaultValue affect how the DataTable behaves; the
        ''' ExtendedProperties entries are string metadata. The AllowDBNulls, ReadOnly and
        ''' AutoNumber entries do not set DataColumn.AllowDBNull, ReadOnly or AutoIncrement, so the
        ''' table still accepts DBNull and writes in every column.
        ''' </summary>
        Public Sub InitClass()
            Me.columnCompanyID = New DataColumn("CompanyID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCompanyID.Caption = "Company ID"
            ' A DBNull default means a new row starts with every column null. Reading a typed
            ' property before it is set throws StrongTypingException, so check the matching
            ' IsXxxNull first.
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
            Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
            Me.Columns.Add(Me.columnCompanyID)
            Me.columnCompanyName = New DataColumn("CompanyName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyName.Caption = "Company Name"
            ' The DataColumn enforces MaxLength on string values: a 51-character name is rejected
            ' and a 50-character one is accepted. The Length entry below mirrors this only as
            ' metadata.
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

            ' Like CompanyID, this is an Int32 column whose typed getter fails while the value is
            ' null.
            Me.columnCompanyContactID = New DataColumn("CompanyContactID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCompanyContactID.Caption = "Company Contact ID"
            Me.columnCompanyContactID.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            ' Metadata only. No AutoIncrement is set, so the column gets no generated values and
            ' stays DBNull until it is assigned.
            Me.columnCompanyContactID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnCompanyContactID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactID.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.columnCompanyContactFirstName = New DataColumn("CompanyContactFirstName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactFirstName.Caption = "Company Contact First Name"
            Me.columnCompanyContactFirstName.MaxLength = 50
            Me.columnCompanyContactFirstName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactFirstName.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.Columns.Add(Me.columnCompanyContactFirstName)
            Me.columnCompanyContactLastName = New DataColumn("CompanyContactLastName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactLastName.Caption = "Company Contact Last Name"
            Me.columnCompanyContactLastName.MaxLength = 50
            Me.columnCompanyContactLastName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactLastName.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.Columns.Add(Me.columnCompanyContactLastName)

            Me.columnCompanyContactNo = New DataColumn("CompanyContactNo", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyContactNo.Caption = "Company Contact No"
            ' Phone numbers are limited to 15 characters, and the fax column below uses the same
            ' limit.
            Me.columnCompanyContactNo.MaxLength = 15
            Me.columnCompanyContactNo.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyContactNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactNo.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.Columns.Add(Me.columnCompanyContactNo)

            Me.columnCompanyFaxNo = New DataColumn("CompanyFaxNo", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyFaxNo.Caption = "Company Fax No"
            Me.columnCompanyFaxNo.MaxLength = 15
            Me.columnCompanyFaxNo.DefaultValue = System.Convert.DBNull
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyFaxNo.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.Columns.Add(Me.columnCompanyFaxNo)

            ' The email column is capped at 50 characters by MaxLength.
            Me.columnCompanyEmail = New DataColumn("CompanyEmail", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyEmail.Caption = "Company Email"
            Me.columnCompanyEmail.MaxLength = 50
            Me.columnCompanyEmail.DefaultValue = System.Convert.DBNull
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyEmail.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyEmail.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyEmail.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.Columns.Add(Me.columnCompanyEmail)
            ' Boolean column whose default is DBNull rather than False, so an unset flag reads as
            ' null and not as False.
            Me.columnCompanyContactInactive = New DataColumn("CompanyContactInactive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyContactInactive.Caption = "Company Contact Inactive"
            Me.columnCompanyContactInactive.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContactInactive.ExtendedProperties.Add("ReadOnly", "true")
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
            Me.Columns.Add(Me.columnCompanyContactInactive)
            ' Table-level metadata, which the table itself does not use.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "CompanyContact")
        End Sub

        ''' <summary>
        ''' Creates a detached row with this table's schema and every column DBNull. The row is not
        ''' in Rows until it is passed to AddCompanyContactRow.
        ''' </summary>
        Public Function NewCompanyContactRow() As CompanyContactRow
            Return CType(Me.NewRow, CompanyContactRow)
        End Function

        ''' <summary>
        ''' The base calls this whenever it creates a row, including for NewRow, Rows.Add with
        ''' values and Merge. That is what makes each row a CompanyContactRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CompanyContactRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base which row type to use when it builds arrays of rows, for example from
        ''' Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CompanyContactRow)
        End Function

        ''' <summary>
        ''' Base handlers run first and the typed event follows. The check on the event's hidden
        ''' backing field skips building the event args when nobody has subscribed.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If Not (Me.CompanyContactRowChangedEvent Is Nothing) Then
                RaiseEvent CompanyContactRowChanged(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires before the change is committed. As with the base event, a handler that throws
        ''' stops the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If Not (Me.CompanyContactRowChangingEvent Is Nothing) Then
                RaiseEvent CompanyContactRowChanging(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires after a row is marked deleted. Reading its current values at this point throws,
        ''' because a deleted row has no current version.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If Not (Me.CompanyContactRowDeletedEvent Is Nothing) Then
                RaiseEvent CompanyContactRowDeleted(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires before the delete, while the row's values can still be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If Not (Me.CompanyContactRowDeletingEvent Is Nothing) Then
                RaiseEvent CompanyContactRowDeleting(Me, New CompanyContactRowChangeEvent(CType(e.Row, CompanyContactRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove detaches the row outright instead of only marking it Deleted, so no deleted
        ''' row remains for later change tracking.
        ''' </summary>
        Public Sub RemoveCompanyContactRow(ByVal row As CompanyContactRow)
            Me.Rows.Remove(row)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Typed row with one property per column plus an IsXxxNull and SetXxxNull pair for each. Every
    ''' accessor goes through the column fields of the owning table, so those fields must be bound.
    ''' </summary>
    Public Class CompanyContactRow
        Inherits DataRow
        ''' <summary>
        ''' The owning table, cast once at construction. A row stays tied to the table that created
        ''' it.
        ''' </summary>
        Private tableCompanyContact As CompanyContactDataTable

        ''' <summary>
        ''' Created only through the table's NewRowFromBuilder. The builder has already set
        ''' Me.Table, so the cast finds the typed table.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableCompanyContact = CType(Me.Table, CompanyContactDataTable)
        End Sub

        ''' <summary>
        ''' Reading DBNull fails the Int32 conversion with InvalidCastException, which is rethrown
        ''' as StrongTypingException with the original as the inner exception. For example, on a
        ''' fresh row CompanyID throws while IsCompanyIDNull returns True; after setting CompanyID
        ''' to 5, it returns 5.
        ''' </summary>
        Public Property CompanyID() As Int32
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyIDColumn), Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Int32)
                ' Once the row is in the table, the assignment raises the typed RowChanging and
                ' RowChanged events.
                Me(Me.tableCompanyContact.CompanyIDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' True while the column holds DBNull, including on a fresh row from NewCompanyContactRow.
        ''' </summary>
        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, which the column accepts because DataColumn.AllowDBNull keeps its
        ''' default.
        ''' </summary>
        Public Sub SetCompanyIDNull()
            Me(Me.tableCompanyContact.CompanyIDColumn) = System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' String getters behave the same way. Converting DBNull to String throws, so a null name
        ''' surfaces as StrongTypingException instead of Nothing or an empty string.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' Values over the 50-character MaxLength are rejected by the column.
                Me(Me.tableCompanyContact.CompanyNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyNameColumn)
        End Function

        Public Sub SetCompanyNameNull()
            Me(Me.tableCompanyContact.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Follows the same null rule as CompanyID. No value is generated for it, so it stays null
        ''' until assigned.
        ''' </summary>
        Public Property CompanyContactID() As Int32
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyContactIDColumn), Int32)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Int32)
                Me(Me.tableCompanyContact.CompanyContactIDColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactIDNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyContactIDColumn)
        End Function

        Public Sub SetCompanyContactIDNull()
            Me(Me.tableCompanyContact.CompanyContactIDColumn) = System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' The first name follows the same null rule and 50-character limit as CompanyName.
        ''' </summary>
        Public Property CompanyContactFirstName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyContactFirstNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactFirstName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompanyContact.CompanyContactFirstNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactFirstNameNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyContactFirstNameColumn)
        End Function

        Public Sub SetCompanyContactFirstNameNull()
            Me(Me.tableCompanyContact.CompanyContactFirstNameColumn) = System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' The last name also follows the CompanyName null rule and 50-character limit.
        ''' </summary>
        Public Property CompanyContactLastName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyContactLastNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactLastName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompanyContact.CompanyContactLastNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactLastNameNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyContactLastNameColumn)
        End Function

        Public Sub SetCompanyContactLastNameNull()
            Me(Me.tableCompanyContact.CompanyContactLastNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The phone number is limited to 15 characters, and its getter throws while the value is
        ''' null.
        ''' </summary>
        Public Property CompanyContactNo() As String
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyContactNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompanyContact.CompanyContactNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactNoNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyContactNoColumn)
        End Function

        Public Sub SetCompanyContactNoNull()
            Me(Me.tableCompanyContact.CompanyContactNoColumn) = System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' Same 15-character limit and null behaviour as the phone number.
        ''' </summary>
        Public Property CompanyFaxNo() As String
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyFaxNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyFaxNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompanyContact.CompanyFaxNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyFaxNoNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyFaxNoColumn)
        End Function

        Public Sub SetCompanyFaxNoNull()
            Me(Me.tableCompanyContact.CompanyFaxNoColumn) = System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' Email is limited to 50 characters, and its getter throws while the value is null.
        ''' </summary>
        Public Property CompanyEmail() As String
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyEmailColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyEmail because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompanyContact.CompanyEmailColumn) = Value
            End Set
        End Property

        Public Function IsCompanyEmailNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyEmailColumn)
        End Function

        Public Sub SetCompanyEmailNull()
            Me(Me.tableCompanyContact.CompanyEmailColumn) = System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' A null flag throws StrongTypingException instead of reading as False. Check
        ''' IsCompanyContactInactiveNull first when the value may be unset.
        ''' </summary>
        Public Property CompanyContactInactive() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableCompanyContact.CompanyContactInactiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContactInactive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableCompanyContact.CompanyContactInactiveColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' True on every fresh row, because the column default is DBNull.
        ''' </summary>
        Public Function IsCompanyContactInactiveNull() As Boolean
            Return Me.IsNull(Me.tableCompanyContact.CompanyContactInactiveColumn)
        End Function

        Public Sub SetCompanyContactInactiveNull()
            Me(Me.tableCompanyContact.CompanyContactInactiveColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event data for the four typed row events: the row involved and the DataRowAction reported by
    ''' the base, such as Add, Change or Delete.
    ''' </summary>
    Public Class CompanyContactRowChangeEvent
        Inherits EventArgs

        Private eventRow As CompanyContactRow
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Both values are stored as given and exposed read-only.
        ''' </summary>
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
    ''' Handler signature shared by all four table events. The sender is the CompanyContactDataTable
    ''' that raised the event.
    ''' </summary>
    Public Delegate Sub CompanyContactRowChangeEventHandler(ByVal sender As Object, ByVal e As CompanyContactRowChangeEvent)
#End Region

End Class
