''' <summary>
''' The Serializable attribute lets the runtime serialize this DataSet; deserialization comes back
''' in through the protected constructor that takes SerializationInfo and StreamingContext.
''' </summary>
<System.Serializable()> _
Public Class CompanyViewDataSet
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Content visibility makes a designer serialize the Company table's contents rather than a
    ''' reference to it.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Company() As CompanyDataTable
        Get
            ' This returns the field that InitClass or InitVars last bound. After a
            ' deserialization whose payload had no "Company" table, it is Nothing, so callers must
            ' not assume a table is present.
            Return Me.tableCompany
        End Get
    End Property

    Public Sub New()
        ' The base constructor creates an empty DataSet. InitClass must then run exactly once to
        ' add the typed table and the extended properties. A second run would throw on the
        ' duplicate table name and the duplicate Hashtable keys.
        MyBase.New()

        InitClass()
    End Sub

    ''' <summary>
    ''' XML serialization asks for the schema as an XmlSchema object. The DataSet's own schema is
    ''' written to memory and parsed back from it.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' A MemoryStream is used so that the schema never touches disk, and the same buffer can be
        ' read back straight away.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' WriteXmlSchema leaves the stream positioned at its end. Without this rewind,
        ' XmlSchema.Read would start at the end, find no document and fail.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' This is the XML deserialization path. It loads the payload into a throwaway DataSet, puts a
    ''' typed Company table in place, merges schema and rows into that table, and then rebinds the
    ''' typed fields.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset drops every existing table and relation. After this call the tableCompany field
        ' points at a table that no longer belongs to this DataSet, until InitVars runs at the
        ' end.
        Reset()
        ' The XML is read into an untyped DataSet first. That way, whatever columns and rows the
        ' payload holds can be inspected before anything is added to this instance.
        Dim ds As System.Data.DataSet = New System.Data.DataSet
        ds.ReadXml(reader)
        ' A typed table is added only when the payload contains a table named exactly "Company".
        ' Otherwise this DataSet ends up with no Company table and the Company property returns
        ' Nothing.
        If (Not (ds.Tables("Company")) Is Nothing) Then
            ' The copy constructor brings over only table-level settings and no columns. The table
            ' must still be added before Merge, so that Merge matches "Company" by name and fills
            ' this typed table. New rows then come from NewRowFromBuilder as CompanyRow instances.
            Tables.Add(New CompanyDataTable(ds.Tables("Company")))
        End If
        ' DataSet-level settings are copied before the merge so that the merge works under the
        ' payload's case sensitivity, locale and constraint rules.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' With MissingSchemaAction.Add, the columns that the typed table lacks are added from the
        ' payload, and then the rows are merged in. Passing preserveChanges as False lets incoming
        ' values overwrite any that already match.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' InitVars must come last, because the column fields can only be bound after Merge has
        ' created the columns by name.
        InitVars()
    End Sub

    ''' <summary>
    ''' This is the runtime serialization constructor. It rebuilds the schema from a stored
    ''' "XmlSchema" string when one is present, or else from InitClass. GetSerializationData then
    ''' loads the row data from the same SerializationInfo.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New()
        ' GetValue throws SerializationException when the "XmlSchema" entry is absent. The Nothing
        ' check below only covers an entry that is present but holds a null value.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If (Not (strSchema) Is Nothing) Then
            ' The schema is parsed into a scratch DataSet and then merged. This branch mirrors
            ' ReadXmlSerializable, except that only schema is read here, so the merge brings no
            ' rows.
            Dim ds As System.Data.DataSet = New System.Data.DataSet
            Dim schemaReader As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema))
            ' With DTD processing prohibited, the schema reader throws if the stored string
            ' contains a DTD, instead of processing it.
            schemaReader.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            ' With a Nothing resolver, the reader does not fetch external resources that the
            ' schema text references.
            schemaReader.XmlResolver = Nothing
            ds.ReadXmlSchema(schemaReader)
            ' As in ReadXmlSerializable, the typed table is added only when the stored schema
            ' names a "Company" table. It must be in place before Merge so that the merge targets
            ' the typed instance.
            If (Not (ds.Tables("Company")) Is Nothing) Then
                Tables.Add(New CompanyDataTable(ds.Tables("Company")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' The merge copies the columns into the typed Company table. Because the scratch
            ' DataSet holds no rows, nothing but structure arrives here.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' This binds the column fields to the merged columns before GetSerializationData adds
            ' rows, so that the row accessors work as soon as construction finishes.
            InitVars()
        Else
            ' With no stored schema, the full hand-built schema from InitClass is used instead.
            InitClass()
        End If
        ' GetSerializationData reads the serialized rows into the tables that now exist. The
        ' schema must already be in place, whichever branch above built it.
        GetSerializationData(info, context)

    End Sub

    ''' <summary>
    ''' This builds the schema from scratch: the DataSet name and namespace, one typed table, and
    ''' descriptive extended properties. It is called only from the two constructors, because every
    ''' Add below throws if the key or table name already exists.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "CompanyViewDataSet"
        Me.Namespace = "http://www.tempuri.org/CompanyView"
        ' The CompanyDataTable constructor runs that table's own InitClass, so all fifteen columns
        ' exist before the table is added.
        Me.tableCompany = New CompanyDataTable
        Tables.Add(Me.tableCompany)

        ' ExtendedProperties is a PropertyCollection, which derives from Hashtable, so assigning
        ' it to a Hashtable variable just aliases the same collection.
        Dim tempProperty As System.Collections.Hashtable

        tempProperty = Me.ExtendedProperties
        ' Only string keys and values are stored here. Any code that reads them compares strings,
        ' so the text case of values such as "false" is kept exactly as written.
        tempProperty.Add("DataAdapterName", "CompanyViewDataAdapter")
        tempProperty.Add("Deklarit.PermissionBaseId", "2020")
        tempProperty.Add("DataSetName", "CompanyViewDataSet")
        tempProperty.Add("DataAdapterInterfaceName", "ICompanyViewDataAdapter")
        tempProperty.Add("ObjectName", "CompanyView")
        tempProperty.Add("ObjectDescription", "CompanyView")
        tempProperty.Add("ObjectType", "DataProvider")
        tempProperty.Add("ObjectPath", "\DataProviders")
        tempProperty.Add("NameSpace", "SMS")
        tempProperty.Add("DataChangeFrequency", "PrettyOften")
        tempProperty.Add("CachePriority", "Medium")
        tempProperty.Add("DefaultBusinessComponent", "Company")
        tempProperty.Add("Deklarit.LowCardinality", "false")
    End Sub

    ''' <summary>
    ''' The base Clone creates a copy of the same type, holding the structure without the rows. The
    ''' clone's own tableCompany field must then be pointed at its own table, which InitVars does by
    ''' name.
    ''' </summary>
    Public Overrides Function Clone() As System.Data.DataSet
        Dim cln As CompanyViewDataSet = CType(MyBase.Clone, CompanyViewDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' This rebinds the typed table field and its column fields after the Tables collection has
    ''' been rebuilt by Reset, Merge, Clone or deserialization.
    ''' </summary>
    Friend Sub InitVars()
        ' The lookup is by the name "Company", so renaming the table in CompanyDataTable's
        ' constructor would leave this field Nothing. The CType throws InvalidCastException if a
        ' plain DataTable holds that name.
        Me.tableCompany = CType(Tables("Company"), CompanyDataTable)
        ' When no Company table exists, the column rebinding is skipped and the field stays
        ' Nothing.
        If (Not (Me.tableCompany) Is Nothing) Then
            Me.tableCompany.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False stops designer serialization from persisting the Tables collection itself.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returning False stops the Relations collection from being persisted. This DataSet defines no
    ''' relations.
    ''' </summary>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' This follows the ShouldSerialize naming pattern that designers find by reflection for the
    ''' Company property. Returning False means the property value is not written out.
    ''' </summary>
    Private Function ShouldSerializeCompany() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Represents the strongly named DataTable class.
    ''' </summary>
    <System.Serializable()> _
    Public Class CompanyDataTable
        Inherits System.Data.DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Each column field below stays Nothing until InitClass creates the columns or InitVars
        ''' looks them up by name. The row accessors read these fields, so they must be bound before
        ''' any row is used.
        ''' </summary>
        Private columnCompanyID As System.Data.DataColumn

        Private columnCompanyCode As System.Data.DataColumn

        Private columnCompanyName As System.Data.DataColumn

        Private columnCompanyTel As System.Data.DataColumn

        Private columnCompanyTypeDesc As System.Data.DataColumn

        Private columnCompanyAddress As System.Data.DataColumn

        Private columnSuburbName As System.Data.DataColumn

        Private columnStateName As System.Data.DataColumn

        Private columnSuburbPostcode As System.Data.DataColumn

        Private columnCompanyWebsite As System.Data.DataColumn

        Private columnCompanyPricingLevel As System.Data.DataColumn

        Private columnCompanyTruckRunNo As System.Data.DataColumn

        Private columnCompanyDeliveryPriority As System.Data.DataColumn

        Private columnCompanyTerminalNo As System.Data.DataColumn

        Private columnCompanyInactive As System.Data.DataColumn

        Friend Sub New()
            ' The table is named "Company", and the DataSet's InitVars and XML paths look it up by
            ' that exact name.
            MyBase.New("Company")
            InitClass()
        End Sub

        ''' <summary>
        ''' The base deserializing constructor restores the columns and rows by name. InitVars then
        ''' points the typed column fields at the restored columns.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' This copy constructor takes over only the source table's settings, never its columns or
        ''' rows. Callers always pass a table that belongs to a DataSet, because the comparisons
        ''' below read table.DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As System.Data.DataTable)
            MyBase.New(table.TableName)
            ' Case sensitivity is set only when the source table overrides its DataSet's setting.
            ' When both are False, for example, the property is left unset and follows whichever
            ' DataSet this table joins.
            If (Not (table.CaseSensitive) = table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture names. If both read "en-AU", nothing is copied
            ' and the table keeps inheriting its DataSet's locale.
            If (Not (table.Locale.ToString) = table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' The namespace is copied only when it differs from the DataSet's, so an inherited
            ' namespace stays inherited.
            If (Not (table.Namespace) = table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' The prefix, minimum capacity and display expression are copied unconditionally,
            ' because the source table's values for these are used as they stand.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Gets the number of CompanyRow objects.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                ' This counts every row in the collection, including rows whose state is Deleted
                ' but not yet accepted.
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyIDColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyIDColumn() As System.Data.DataColumn
            Get
                ' Like every column accessor below, this returns Nothing if called before
                ' InitClass or InitVars has bound the field.
                Return columnCompanyID
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyCodeColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyCodeColumn() As System.Data.DataColumn
            Get
                Return columnCompanyCode
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyNameColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyNameColumn() As System.Data.DataColumn
            Get
                Return columnCompanyName
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyTelColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyTelColumn() As System.Data.DataColumn
            Get
                Return columnCompanyTel
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyTypeDescColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyTypeDescColumn() As System.Data.DataColumn
            Get
                Return columnCompanyTypeDesc
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyAddressColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyAddressColumn() As System.Data.DataColumn
            Get
                Return columnCompanyAddress
            End Get
        End Property

        ''' <summary>
        ''' Gets the SuburbNameColumn object.
        ''' </summary>
        Public ReadOnly Property SuburbNameColumn() As System.Data.DataColumn
            Get
                Return columnSuburbName
            End Get
        End Property

        ''' <summary>
        ''' Gets the StateNameColumn object.
        ''' </summary>
        Public ReadOnly Property StateNameColumn() As System.Data.DataColumn
            Get
                Return columnStateName
            End Get
        End Property

        ''' <summary>
        ''' Gets the SuburbPostcodeColumn object.
        ''' </summary>
        Public ReadOnly Property SuburbPostcodeColumn() As System.Data.DataColumn
            Get
                Return columnSuburbPostcode
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyWebsiteColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyWebsiteColumn() As System.Data.DataColumn
            Get
                Return columnCompanyWebsite
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyPricingLevelColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyPricingLevelColumn() As System.Data.DataColumn
            Get
                Return columnCompanyPricingLevel
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyTruckRunNoColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyTruckRunNoColumn() As System.Data.DataColumn
            Get
                Return columnCompanyTruckRunNo
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyDeliveryPriorityColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyDeliveryPriorityColumn() As System.Data.DataColumn
            Get
                Return columnCompanyDeliveryPriority
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyTerminalNoColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyTerminalNoColumn() As System.Data.DataColumn
            Get
                Return columnCompanyTerminalNo
            End Get
        End Property

        ''' <summary>
        ''' Gets the CompanyInactiveColumn object.
        ''' </summary>
        Public ReadOnly Property CompanyInactiveColumn() As System.Data.DataColumn
            Get
                Return columnCompanyInactive
            End Get
        End Property

        ''' <summary>
        ''' Gets the typed CompanyRow object from the given index .
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As CompanyRow
            Get
                ' Rows(index) throws IndexOutOfRangeException when index is negative or not less
                ' than Count. The cast succeeds for rows this table created, because
                ' NewRowFromBuilder only produces CompanyRow.
                Return CType(Rows(index), CompanyRow)
            End Get
        End Property

        ''' <summary>
        ''' The four typed events below are raised from the OnRow* overrides, always after the base
        ''' DataTable has raised its untyped events.
        ''' </summary>
        Public Event CompanyRowChanged As CompanyRowChangeEventHandler

        Public Event CompanyRowChanging As CompanyRowChangeEventHandler

        Public Event CompanyRowDeleted As CompanyRowChangeEventHandler

        Public Event CompanyRowDeleting As CompanyRowChangeEventHandler

        ''' <summary>
        ''' Adds a CompanyRow object.
        ''' </summary>
        Public Overloads Sub AddCompanyRow(ByVal row As CompanyRow)
            ' The row must be a detached row created by this table, for example through
            ' NewCompanyRow. Rows.Add throws if the row already belongs to a table.
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates and return a new CompanyRow object.
        ''' </summary>
        Public Overloads Function AddCompanyRow(ByVal companyID As Integer, ByVal companyCode As String, ByVal companyName As String, ByVal companyTel As String, ByVal companyTypeDesc As String, ByVal companyAddress As String, ByVal suburbName As String, ByVal stateName As String, ByVal suburbPostcode As String, ByVal companyWebsite As String, ByVal companyPricingLevel As Short, ByVal companyTruckRunNo As Integer, ByVal companyDeliveryPriority As Integer, ByVal companyTerminalNo As Short, ByVal companyInactive As Boolean) As CompanyRow
            ' NewCompanyRow gives a detached row in which every column holds its default value,
            ' DBNull, before the values below are assigned.
            Dim rowCompanyRow As CompanyRow = NewCompanyRow()
            ' Values are placed by position, so the array order must match the order in which
            ' InitClass adds the columns. For example, the eleventh value, companyPricingLevel,
            ' lands at index 10, the CompanyPricingLevel column. A string longer than its column's
            ' MaxLength, such as a 21-character companyCode, makes this assignment throw.
            rowCompanyRow.ItemArray = New Object() {companyID, companyCode, companyName, companyTel, companyTypeDesc, companyAddress, suburbName, stateName, suburbPostcode, companyWebsite, companyPricingLevel, companyTruckRunNo, companyDeliveryPriority, companyTerminalNo, companyInactive}
            ' The row is attached only after all its values are set, so the RowChanging and
            ' RowChanged events fire once for the add, with the values already in place.
            Rows.Add(rowCompanyRow)
            Return rowCompanyRow
        End Function

        ''' <summary>
        ''' A DataTable is not enumerable by itself. This exposes the rows collection, so that For
        ''' Each over the table yields its rows as Object, and each one needs a cast to CompanyRow.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Rows.GetEnumerator
        End Function

        Public Overrides Function Clone() As System.Data.DataTable
            ' The base Clone produces a table of this type with the same columns and no rows. Its
            ' private column fields must then be re-pointed at its own columns.
            Dim cln As CompanyDataTable = CType(MyBase.Clone, CompanyDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Each field is found by column name. A name that is missing from Columns leaves its field
        ''' Nothing, and the matching row property then fails when it indexes the row with that
        ''' field.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnCompanyID = Columns("CompanyID")
            Me.columnCompanyCode = Columns("CompanyCode")
            Me.columnCompanyName = Columns("CompanyName")
            Me.columnCompanyTel = Columns("CompanyTel")
            Me.columnCompanyTypeDesc = Columns("CompanyTypeDesc")
            Me.columnCompanyAddress = Columns("CompanyAddress")
            Me.columnSuburbName = Columns("SuburbName")
            Me.columnStateName = Columns("StateName")
            Me.columnSuburbPostcode = Columns("SuburbPostcode")
            Me.columnCompanyWebsite = Columns("CompanyWebsite")
            Me.columnCompanyPricingLevel = Columns("CompanyPricingLevel")
            Me.columnCompanyTruckRunNo = Columns("CompanyTruckRunNo")
            Me.columnCompanyDeliveryPriority = Columns("CompanyDeliveryPriority")
            Me.columnCompanyTerminalNo = Columns("CompanyTerminalNo")
            Me.columnCompanyInactive = Columns("CompanyInactive")
        End Sub

        ''' <summary>
        ''' This builds the fifteen columns in a fixed order, and that order defines the ItemArray
        ''' positions. It is Public, but a second call on the same table throws on the duplicate
        ''' column names and extended property keys.
        ''' </summary>
        Public Sub InitClass()
            ' An empty expression and MappingType.Element make this a plain stored column, written
            ' as a child element in XML.
            Me.columnCompanyID = New System.Data.DataColumn("CompanyID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCompanyID.Caption = "Company ID"
            ' A DBNull default means a new row has no CompanyID until one is assigned. The
            ' DataColumn's AutoIncrement is not set here, so the "AutoNumber" entry below is
            ' metadata only, and a value passed to AddCompanyRow is stored as given.
            Me.columnCompanyID.DefaultValue = System.Convert.DBNull
            ' Extended properties are only string metadata for other code to read. None of them
            ' changes how the DataColumn validates values.
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnCompanyID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyID.ExtendedProperties.Add("Description", "Company ID")
            Me.columnCompanyID.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
            ' "AllowDBNulls" is descriptive only. The DataColumn's own AllowDBNull keeps its
            ' default of True, so this table still accepts DBNull in the column.
            Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
            Columns.Add(Me.columnCompanyID)
            Me.columnCompanyCode = New System.Data.DataColumn("CompanyCode", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyCode.Caption = "Company Code"
            ' MaxLength is enforced by the DataColumn itself. Assigning a string of 21 or more
            ' characters to this column throws ArgumentException.
            Me.columnCompanyCode.MaxLength = 20
            Me.columnCompanyCode.DefaultValue = System.Convert.DBNull
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCode.ExtendedProperties.Add("Description", "Company Code")
            Me.columnCompanyCode.ExtendedProperties.Add("Length", "20")
            Me.columnCompanyCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCode.ExtendedProperties.Add("AllowDBNulls", "false")
            ' "RightTrim" is metadata only. Nothing in this table trims trailing spaces from
            ' values when they are assigned.
            Me.columnCompanyCode.ExtendedProperties.Add("RightTrim", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCode")
            Columns.Add(Me.columnCompanyCode)
            Me.columnCompanyName = New System.Data.DataColumn("CompanyName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyName.Caption = "Company Name"
            ' Values of up to 50 characters are accepted. A 51-character name makes the assignment
            ' throw.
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
            Me.columnCompanyName.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyName")
            Columns.Add(Me.columnCompanyName)
            Me.columnCompanyTel = New System.Data.DataColumn("CompanyTel", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyTel.Caption = "Company Phone"
            Me.columnCompanyTel.MaxLength = 50
            Me.columnCompanyTel.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyTel.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyTel.ExtendedProperties.Add("Description", "Company Phone")
            Me.columnCompanyTel.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyTel.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTel.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTel")
            Columns.Add(Me.columnCompanyTel)
            Me.columnCompanyTypeDesc = New System.Data.DataColumn("CompanyTypeDesc", GetType(System.String), "", System.Data.MappingType.Element)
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
            Columns.Add(Me.columnCompanyTypeDesc)
            Me.columnCompanyAddress = New System.Data.DataColumn("CompanyAddress", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyAddress.Caption = "Company Address"
            ' At 200 characters, the address column has the widest limit of all the text columns.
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
            Me.columnCompanyAddress.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.InternalName", "CompanyAddress")
            Columns.Add(Me.columnCompanyAddress)
            Me.columnSuburbName = New System.Data.DataColumn("SuburbName", GetType(System.String), "", System.Data.MappingType.Element)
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
            Columns.Add(Me.columnSuburbName)
            Me.columnStateName = New System.Data.DataColumn("StateName", GetType(System.String), "", System.Data.MappingType.Element)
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
            Columns.Add(Me.columnStateName)
            Me.columnSuburbPostcode = New System.Data.DataColumn("SuburbPostcode", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnSuburbPostcode.Caption = "Suburb Postcode"
            ' The postcode is stored as text with a limit of 10 characters. Leading zeros
            ' therefore survive, and the column places no numeric check on its value.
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
            Columns.Add(Me.columnSuburbPostcode)
            Me.columnCompanyWebsite = New System.Data.DataColumn("CompanyWebsite", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyWebsite.Caption = "Company Website"
            ' The website column is limited to 80 characters. This length is enforced by the
            ' column, while the "DomainType" entry below only describes the value.
            Me.columnCompanyWebsite.MaxLength = 80
            Me.columnCompanyWebsite.DefaultValue = System.Convert.DBNull
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyWebsite.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Description", "Company Website")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Length", "80")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyWebsite.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("DomainType", "WebsiteType")
            Me.columnCompanyWebsite.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.InternalName", "CompanyWebsite")
            Columns.Add(Me.columnCompanyWebsite)
            ' The column is typed as Int16, so it holds values from -32768 to 32767. The "Length"
            ' of 2 below is metadata only and does not limit the value to two digits.
            Me.columnCompanyPricingLevel = New System.Data.DataColumn("CompanyPricingLevel", GetType(System.Int16), "", System.Data.MappingType.Element)
            Me.columnCompanyPricingLevel.Caption = "Company Pricing Level"
            Me.columnCompanyPricingLevel.DefaultValue = System.Convert.DBNull
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Description", "Company Pricing Level")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Length", "2")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.InternalName", "CompanyPricingLevel")
            Columns.Add(Me.columnCompanyPricingLevel)
            ' The column is typed as Int32. This matches the Integer parameter and property that
            ' the rest of the class uses for the truck run number.
            Me.columnCompanyTruckRunNo = New System.Data.DataColumn("CompanyTruckRunNo", GetType(System.Int32), "", System.Data.MappingType.Element)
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
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTruckRunNo")
            Columns.Add(Me.columnCompanyTruckRunNo)
            ' This is also Int32. An Integer value passed to the row's setter is stored without
            ' conversion.
            Me.columnCompanyDeliveryPriority = New System.Data.DataColumn("CompanyDeliveryPriority", GetType(System.Int32), "", System.Data.MappingType.Element)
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
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.InternalName", "CompanyDeliveryPriority")
            Columns.Add(Me.columnCompanyDeliveryPriority)
            ' As with the pricing level, the column is typed as Int16 and the Short property maps
            ' onto it directly. The stated "Length" is not enforced.
            Me.columnCompanyTerminalNo = New System.Data.DataColumn("CompanyTerminalNo", GetType(System.Int16), "", System.Data.MappingType.Element)
            Me.columnCompanyTerminalNo.Caption = "Company Terminal No"
            Me.columnCompanyTerminalNo.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Description", "Company Terminal No")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Length", "2")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTerminalNo")
            Columns.Add(Me.columnCompanyTerminalNo)
            ' The Boolean column starts each new row at DBNull, so IsCompanyInactiveNull returns
            ' True until a value is assigned.
            Me.columnCompanyInactive = New System.Data.DataColumn("CompanyInactive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyInactive.Caption = "Company Inactive"
            Me.columnCompanyInactive.DefaultValue = System.Convert.DBNull
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyInactive.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyInactive.ExtendedProperties.Add("Description", "Company Inactive")
            Me.columnCompanyInactive.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyInactive.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyInactive.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnCompanyInactive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.InternalName", "CompanyInactive")
            Columns.Add(Me.columnCompanyInactive)
            ' Table-level extended properties are added only after every column exists, and, like
            ' the column metadata, they do not affect how values are stored.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "Company")
        End Sub

        ''' <summary>
        ''' Creates and return a new CompanyRow object.
        ''' </summary>
        Public Function NewCompanyRow() As CompanyRow
            ' NewRow calls the NewRowFromBuilder override below, so the cast to CompanyRow always
            ' succeeds. The row is detached until it is added.
            Return CType(NewRow, CompanyRow)
        End Function

        ''' <summary>
        ''' Overriding the row factory makes every row that this table creates a CompanyRow,
        ''' including rows loaded by Merge, Load or deserialization.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New CompanyRow(builder)
        End Function

        ''' <summary>
        ''' The DataTable uses this type when it needs typed row arrays, for example from Select or
        ''' GetErrors.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CompanyRow)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            ' The base handler runs first, so any handler of the untyped RowChanged event sees the
            ' change before CompanyRowChanged subscribers do.
            MyBase.OnRowChanged(e)
            ' The cast always succeeds, because NewRowFromBuilder creates every row of this table.
            ' The action passed along tells the kind of change, such as Add, Change or Commit.
            RaiseEvent CompanyRowChanged(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            ' This fires before the change is applied. An exception thrown by a subscriber reaches
            ' the code that made the change and stops it.
            RaiseEvent CompanyRowChanging(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            ' By the time this fires, the row's state is Deleted, and reading its current values
            ' through the typed properties throws.
            RaiseEvent CompanyRowDeleted(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            ' This fires before the row is marked Deleted, so handlers can still read the row's
            ' current values.
            RaiseEvent CompanyRowDeleting(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub

        ''' <summary>
        ''' Removes a CompanyRow object.
        ''' </summary>
        Public Sub RemoveCompanyRow(ByVal row As CompanyRow)
            ' Rows.Remove deletes the row and accepts that change at once, so the row leaves the
            ' table with no pending deletion for any later update step to see.
            Rows.Remove(row)
        End Sub
    End Class

    ''' <summary>
    ''' Represents strongly named DataRow class.
    ''' </summary>
    Public Class CompanyRow
        Inherits System.Data.DataRow

        ''' <summary>
        ''' This caches the owning typed table, so that each property can reach its column object
        ''' without casting Me.Table every time.
        ''' </summary>
        Private tableCompany As CompanyDataTable

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast holds because only CompanyDataTable's NewRowFromBuilder constructs this
            ' row. The column fields it points to must already be bound when the properties are
            ' first used.
            Me.tableCompany = CType(Me.Table, CompanyDataTable)
        End Sub

        Public Property CompanyID() As Integer
            Get
                Try
                    ' When the cell holds DBNull, CType throws InvalidCastException, which is
                    ' rethrown as StrongTypingException with the original as its inner exception.
                    ' Callers should check IsCompanyIDNull first.
                    Return CType(Me(Me.tableCompany.CompanyIDColumn), Integer)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' The assignment goes through the row indexer, so it is checked against the column
                ' type and raises the table's changing and changed events when the row is
                ' attached.
                Me(Me.tableCompany.CompanyIDColumn) = value
            End Set
        End Property

        Public Function IsCompanyIDNull() As Boolean
            ' IsNull reads the current version of the value. On a row whose state is Deleted it
            ' throws, like the getters do.
            Return Me.IsNull(Me.tableCompany.CompanyIDColumn)
        End Function

        Public Sub SetCompanyIDNull()
            ' This writes DBNull through the indexer. Later reads of CompanyID throw until a value
            ' is set again.
            Me(Me.tableCompany.CompanyIDColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyCode() As String
            Get
                Try
                    ' A string column holding DBNull also fails the VB string conversion with
                    ' InvalidCastException, so the getters for text columns throw just as the
                    ' numeric ones do.
                    Return CType(Me(Me.tableCompany.CompanyCodeColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyCode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' A value longer than 20 characters is rejected by the column's MaxLength, and the
                ' assignment throws before the row changes.
                Me(Me.tableCompany.CompanyCodeColumn) = value
            End Set
        End Property

        Public Function IsCompanyCodeNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCodeColumn)
        End Function

        Public Sub SetCompanyCodeNull()
            Me(Me.tableCompany.CompanyCodeColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyNameColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Names longer than 50 characters make this assignment throw, because of the
                ' column's MaxLength.
                Me(Me.tableCompany.CompanyNameColumn) = value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyNameColumn)
        End Function

        Public Sub SetCompanyNameNull()
            Me(Me.tableCompany.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyTel() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTelColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyTel because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableCompany.CompanyTelColumn) = value
            End Set
        End Property

        Public Function IsCompanyTelNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTelColumn)
        End Function

        Public Sub SetCompanyTelNull()
            Me(Me.tableCompany.CompanyTelColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyTypeDesc() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTypeDescColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableCompany.CompanyTypeDescColumn) = value
            End Set
        End Property

        Public Function IsCompanyTypeDescNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTypeDescColumn)
        End Function

        Public Sub SetCompanyTypeDescNull()
            Me(Me.tableCompany.CompanyTypeDescColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyAddress() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyAddressColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyAddress because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Addresses longer than 200 characters are rejected by the column.
                Me(Me.tableCompany.CompanyAddressColumn) = value
            End Set
        End Property

        Public Function IsCompanyAddressNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyAddressColumn)
        End Function

        Public Sub SetCompanyAddressNull()
            Me(Me.tableCompany.CompanyAddressColumn) = System.Convert.DBNull
        End Sub

        Public Property SuburbName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.SuburbNameColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value SuburbName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableCompany.SuburbNameColumn) = value
            End Set
        End Property

        Public Function IsSuburbNameNull() As Boolean
            Return Me.IsNull(Me.tableCompany.SuburbNameColumn)
        End Function

        Public Sub SetSuburbNameNull()
            Me(Me.tableCompany.SuburbNameColumn) = System.Convert.DBNull
        End Sub

        Public Property StateName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.StateNameColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value StateName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableCompany.StateNameColumn) = value
            End Set
        End Property

        Public Function IsStateNameNull() As Boolean
            Return Me.IsNull(Me.tableCompany.StateNameColumn)
        End Function

        Public Sub SetStateNameNull()
            Me(Me.tableCompany.StateNameColumn) = System.Convert.DBNull
        End Sub

        Public Property SuburbPostcode() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.SuburbPostcodeColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value SuburbPostcode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' The postcode goes into a text column limited to 10 characters. An 11-character
                ' value throws.
                Me(Me.tableCompany.SuburbPostcodeColumn) = value
            End Set
        End Property

        Public Function IsSuburbPostcodeNull() As Boolean
            Return Me.IsNull(Me.tableCompany.SuburbPostcodeColumn)
        End Function

        Public Sub SetSuburbPostcodeNull()
            Me(Me.tableCompany.SuburbPostcodeColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyWebsite() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyWebsiteColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyWebsite because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' URLs longer than 80 characters make this assignment throw.
                Me(Me.tableCompany.CompanyWebsiteColumn) = value
            End Set
        End Property

        Public Function IsCompanyWebsiteNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyWebsiteColumn)
        End Function

        Public Sub SetCompanyWebsiteNull()
            Me(Me.tableCompany.CompanyWebsiteColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyPricingLevel() As Short
            Get
                Try
                    ' The cast to Short matches the column's Int16 type. DBNull is the only value
                    ' that reaches the StrongTypingException path.
                    Return CType(Me(Me.tableCompany.CompanyPricingLevelColumn), Short)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyPricingLevel because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                ' The Short value goes straight into the Int16 column, and any value in the Short
                ' range is accepted.
                Me(Me.tableCompany.CompanyPricingLevelColumn) = value
            End Set
        End Property

        Public Function IsCompanyPricingLevelNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyPricingLevelColumn)
        End Function

        Public Sub SetCompanyPricingLevelNull()
            Me(Me.tableCompany.CompanyPricingLevelColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyTruckRunNo() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTruckRunNoColumn), Integer)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyTruckRunNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableCompany.CompanyTruckRunNoColumn) = value
            End Set
        End Property

        Public Function IsCompanyTruckRunNoNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTruckRunNoColumn)
        End Function

        Public Sub SetCompanyTruckRunNoNull()
            Me(Me.tableCompany.CompanyTruckRunNoColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyDeliveryPriority() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyDeliveryPriorityColumn), Integer)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyDeliveryPriority because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableCompany.CompanyDeliveryPriorityColumn) = value
            End Set
        End Property

        Public Function IsCompanyDeliveryPriorityNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyDeliveryPriorityColumn)
        End Function

        Public Sub SetCompanyDeliveryPriorityNull()
            Me(Me.tableCompany.CompanyDeliveryPriorityColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyTerminalNo() As Short
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTerminalNoColumn), Short)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyTerminalNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableCompany.CompanyTerminalNoColumn) = value
            End Set
        End Property

        Public Function IsCompanyTerminalNoNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTerminalNoColumn)
        End Function

        Public Sub SetCompanyTerminalNoNull()
            Me(Me.tableCompany.CompanyTerminalNoColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyInactive() As Boolean
            Get
                Try
                    ' This returns the stored flag. A row whose CompanyInactive is still DBNull
                    ' throws here rather than reading as False.
                    Return CType(Me(Me.tableCompany.CompanyInactiveColumn), Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value CompanyInactive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableCompany.CompanyInactiveColumn) = value
            End Set
        End Property

        Public Function IsCompanyInactiveNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyInactiveColumn)
        End Function

        Public Sub SetCompanyInactiveNull()
            Me(Me.tableCompany.CompanyInactiveColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Row event argument class
    ''' </summary>
    Public Class CompanyRowChangeEvent
        Inherits System.EventArgs

        ''' <summary>
        ''' The row and the action are fixed at construction, and each handler receives the same
        ''' instance.
        ''' </summary>
        Private eventRow As CompanyRow

        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' The row may be any CompanyRow and the action any DataRowAction value. The constructor
        ''' only stores them.
        ''' </summary>
        Public Sub New(ByVal row As CompanyRow, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As CompanyRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The typed events of CompanyDataTable use this signature. The sender is the table, and the
    ''' argument carries the typed row and the action.
    ''' </summary>
    Public Delegate Sub CompanyRowChangeEventHandler(ByVal sender As Object, ByVal e As CompanyRowChangeEvent)

    ''' <summary>
    ''' This field belongs to the outer CompanyViewDataSet. InitClass sets it, InitVars rebinds it,
    ''' and the Company property returns it.
    ''' </summary>
    Private tableCompany As CompanyDataTable
End Class
