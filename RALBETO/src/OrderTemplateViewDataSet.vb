'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Serializable()> _
Public Class OrderTemplateViewDataSet
    Inherits DataSet

    ''' <summary>
    ''' Typed handle to the single OrderTemplates table; InitClass sets it on normal construction,
    ''' and InitVars re-reads it by name after cloning or deserializing, so it is Nothing whenever
    ''' no table of that name exists.
    ''' </summary>
    Private tableOrderTemplates As OrderTemplatesDataTable

    ''' <summary>
    ''' Normal construction: InitClass builds the default layout with one empty OrderTemplates table
    ''' of five columns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    ''' <summary>
    ''' Returns the cached field rather than looking the table up in Tables, so it reflects whatever
    ''' InitClass or the last InitVars call stored.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property OrderTemplates() As OrderTemplatesDataTable
        Get
            Return Me.tableOrderTemplates
        End Get
    End Property

    ''' <summary>
    ''' Produces the dataset's schema as an XmlSchema object by writing the schema to memory and
    ''' parsing it back.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
        ' Passing Nothing as the encoding lets the writer use its default, and the same stream is
        ' read back unchanged.
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinding is required, because after writing the position sits at the end and the reader
        ' would find nothing to parse.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Rebuilds this instance from XML: everything is read into a plain DataSet first, then the
    ''' OrderTemplates table, the dataset settings and finally the data are copied across.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Clears the existing tables and relations so that the table added below is not a
        ' duplicate of one built by InitClass.
        Reset()
        Dim ds As System.Data.DataSet = New System.Data.DataSet
        ds.ReadXml(reader)
        ' If the XML holds no OrderTemplates table, none is added here, and InitVars later leaves
        ' the typed field as Nothing.
        If Not (ds.Tables("OrderTemplates") Is Nothing) Then
            Me.Tables.Add(New OrderTemplatesDataTable(ds.Tables("OrderTemplates")))
        End If
        ' These settings are copied before the Merge so that the merged rows are compared under
        ' the incoming case sensitivity and locale.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' The table added above carries only metadata and no columns; MissingSchemaAction.Add lets
        ' the Merge create its columns and then copy the rows, with preserveChanges False.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Must run after the Merge, because only then do the table and its columns exist for the
        ' typed fields to point at.
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Binary deserialization constructor: the schema stored under "XmlSchema" is applied first,
    ''' and the row data is restored afterwards.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New()
        ' The schema string is read back as a String; a missing value yields Nothing and selects
        ' the default-layout branch.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' Same sequence as ReadXmlSerializable but schema only: the table is added, the settings
        ' copied, and the Merge creates its columns without rows.
        If Not (strSchema Is Nothing) Then
            Dim ds As System.Data.DataSet = New System.Data.DataSet
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If Not (ds.Tables("OrderTemplates") Is Nothing) Then
                Me.Tables.Add(New OrderTemplatesDataTable(ds.Tables("OrderTemplates")))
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
            ' No schema was stored, so the default layout from InitClass is used instead.
            InitClass()
        End If
        ' Loads the serialized row data into the tables just rebuilt, so it has to come after the
        ' schema or InitClass step.
        Me.GetSerializationData(info, context)
    End Sub

    '''<summary>
    '''Initializes class with default values
    '''</summary>
    Private Sub InitClass()
        ' The name and namespace set here are what WriteXmlSchema and XML output use unless a
        ' deserialized schema overrides them.
        Me.DataSetName = "OrderTemplateViewDataSet"
        Me.Namespace = "http://www.tempuri.org/OrderTemplateView"
        Me.tableOrderTemplates = New OrderTemplatesDataTable()
        Me.Tables.Add(Me.tableOrderTemplates)

        ' Extended properties are string metadata for the data layer; nothing in this file reads
        ' them. Add throws if a key is already present, so InitClass may run only once per
        ' instance.
        Me.ExtendedProperties.Add("DataAdapterName", "OrderTemplateViewDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2063")
        Me.ExtendedProperties.Add("DataSetName", "OrderTemplateViewDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IOrderTemplateViewDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "OrderTemplateView")
        Me.ExtendedProperties.Add("ObjectDescription", "OrderTemplateView")
        Me.ExtendedProperties.Add("ObjectType", "DataProvider")
        Me.ExtendedProperties.Add("ObjectPath", "\DataProviders")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("DefaultBusinessComponent", "OrderTemplates")
    End Sub

    '''<summary>
    '''Clones one dataset so that the layout is the same as the current dataset
    '''</summary>
    Public Overrides Function Clone() As System.Data.DataSet
        ' The base copy brings the schema without rows; the cast holds because the copy is created
        ' as the same runtime type.
        Dim cln As OrderTemplateViewDataSet = CType(MyBase.Clone(), OrderTemplateViewDataSet)
        ' Repoints the copy's typed field and the copy's column fields at its own tables, so its
        ' typed accessors do not refer to this instance's objects.
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Re-derives the cached typed references by name. Cloning and both deserialization paths call
    ''' it, because those paths build tables without going through InitClass.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableOrderTemplates = CType(MyBase.Tables("OrderTemplates"), OrderTemplatesDataTable)
        ' Skipped when no OrderTemplates table exists, which leaves the typed property returning
        ' Nothing.
        If Not (Me.tableOrderTemplates Is Nothing) Then
            Me.tableOrderTemplates.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Tells designer serialization not to persist the Tables collection, since the constructor
    ''' recreates it through InitClass; Relations is handled the same way below.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Same rule for the typed OrderTemplates property: its content is rebuilt at construction, not
    ''' persisted.
    ''' </summary>
    Private Function ShouldSerializeOrderTemplates() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Signature shared by all four typed row events; the argument carries the typed row and the
    ''' DataRowAction.
    ''' </summary>
    Public Delegate Sub OrderTemplatesRowChangeEventHandler(ByVal sender As Object, ByVal e As OrderTemplatesRowChangeEvent)

    ''' <summary>
    ''' Typed table whose rows are always OrderTemplatesRow, because NewRowFromBuilder creates that
    ''' type. The column fields below are cached for fast, typed access.
    ''' </summary>
    <Serializable()> _
    Public Class OrderTemplatesDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Set by InitClass when the columns are created, or by InitVars looking them up by name; a
        ''' field is Nothing if its column is missing.
        ''' </summary>
        Private columnOrderTemplateID As DataColumn
        Private columnOrderTemplateDescription As DataColumn
        Private columnCompanyID As DataColumn
        Private columnCompanyName As DataColumn
        Private columnOrderTemplateActive As DataColumn

        ''' <summary>
        ''' Used by the dataset's InitClass; builds all five columns here.
        ''' </summary>
        Friend Sub New()
            MyBase.New("OrderTemplates")
            InitClass()
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, and InitVars then
        ''' binds the typed column fields to them.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from a table read from XML or a schema, not its columns
        ''' or rows; the dataset's later Merge adds those.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' Case sensitivity, locale and namespace are copied only when they differ from the
            ' source dataset's, so the table otherwise follows the dataset it is added to.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix, minimum capacity and display expression are copied unconditionally.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Row count including rows marked as deleted but not yet accepted, since it reads
        ''' Rows.Count directly.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public ReadOnly Property OrderTemplateIDColumn() As DataColumn
            Get
                Return Me.columnOrderTemplateID
            End Get
        End Property

        Public ReadOnly Property OrderTemplateDescriptionColumn() As DataColumn
            Get
                Return Me.columnOrderTemplateDescription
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

        Public ReadOnly Property OrderTemplateActiveColumn() As DataColumn
            Get
                Return Me.columnOrderTemplateActive
            End Get
        End Property

        ''' <summary>
        ''' Position-based typed access; an index outside 0 to Count minus 1 fails in the underlying
        ''' Rows collection.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As OrderTemplatesRow
            Get
                Return CType(Me.Rows(index), OrderTemplatesRow)
            End Get
        End Property

        ''' <summary>
        ''' Raised after the base DataTable events, once per action, with the row already cast to
        ''' OrderTemplatesRow.
        ''' </summary>
        Public Event OrderTemplatesRowChanged As OrderTemplatesRowChangeEventHandler
        Public Event OrderTemplatesRowChanging As OrderTemplatesRowChangeEventHandler
        Public Event OrderTemplatesRowDeleted As OrderTemplatesRowChangeEventHandler
        Public Event OrderTemplatesRowDeleting As OrderTemplatesRowChangeEventHandler

        ''' <summary>
        ''' Adds a row already made by NewOrderTemplatesRow; a row that belongs to another table, or
        ''' is already added, is rejected by Rows.Add.
        ''' </summary>
        Public Overloads Sub AddOrderTemplatesRow(ByVal row As OrderTemplatesRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds, fills and appends a row in one call and returns it for further use.
        ''' </summary>
        Public Overloads Function AddOrderTemplatesRow(ByVal orderTemplateID As Integer, ByVal orderTemplateDescription As String, ByVal companyID As Integer, _
                ByVal companyName As String, ByVal orderTemplateActive As Boolean) As OrderTemplatesRow
            Dim rowOrderTemplatesRow As OrderTemplatesRow = CType(Me.NewRow, OrderTemplatesRow)
            ' Values are placed by position, so this order must match the column order in
            ' InitClass. For example (7, "Weekly", 3, "Acme", True) sets OrderTemplateID 7,
            ' description "Weekly", CompanyID 3, CompanyName "Acme" and active True. A description
            ' over 50 characters is rejected by the column's MaxLength.
            rowOrderTemplatesRow.ItemArray = New Object() {orderTemplateID, orderTemplateDescription, companyID, companyName, orderTemplateActive}
            Me.Rows.Add(rowOrderTemplatesRow)
            Return rowOrderTemplatesRow
        End Function

        ''' <summary>
        ''' Lets For Each run over the table directly; the items are typed as Object but are
        ''' OrderTemplatesRow instances.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Same rebinding as the dataset Clone: the base copy has the columns, and InitVars points
        ''' the copy's fields at them.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As OrderTemplatesDataTable = CType(MyBase.Clone(), OrderTemplatesDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Looks each column up by its exact name; a missing name leaves that field Nothing, and
        ''' the row property for it then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnOrderTemplateID = Me.Columns("OrderTemplateID")
            Me.columnOrderTemplateDescription = Me.Columns("OrderTemplateDescription")
            Me.columnCompanyID = Me.Columns("CompanyID")
            Me.columnCompanyName = Me.Columns("CompanyName")
            Me.columnOrderTemplateActive = Me.Columns("OrderTemplateActive")
        End Sub

        '''<summary>
        '''Initializes class with default values
        '''</summary>
        Public Sub InitClass()

            ' Column order here sets the ItemArray order that AddOrderTemplatesRow depends on.
            Me.columnOrderTemplateID = New DataColumn("OrderTemplateID", GetType(Integer), "", MappingType.Element)
            Me.columnOrderTemplateID.Caption = "Order Templates ID"
            ' Defaulting to DBNull means a new row has no value in any column, so each typed
            ' getter throws until its value is set.
            Me.columnOrderTemplateID.DefaultValue = System.Convert.DBNull
            Me.columnOrderTemplateID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            ' "AutoNumber", "ReadOnly" and "AllowDBNulls" are metadata strings only. The
            ' DataColumn itself is not set to auto-increment, read-only or non-null, so in memory
            ' these values stay writable and nullable.
            Me.columnOrderTemplateID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnOrderTemplateID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTemplateID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTemplateID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Description", "Order Templates ID")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderTemplateID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderTemplateID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnOrderTemplateID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderTemplateID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTemplateID.ExtendedProperties.Add("Deklarit.InternalName", "OrderTemplateID")
            Me.Columns.Add(Me.columnOrderTemplateID)

            Me.columnOrderTemplateDescription = New DataColumn("OrderTemplateDescription", GetType(String), "", MappingType.Element)
            Me.columnOrderTemplateDescription.Caption = "Order Templates Description"
            ' MaxLength 50 is enforced by the DataColumn: assigning a longer string throws.
            Me.columnOrderTemplateDescription.MaxLength = 50
            Me.columnOrderTemplateDescription.DefaultValue = System.Convert.DBNull
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Description", "Order Templates Description")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Length", "50")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTemplateDescription.ExtendedProperties.Add("Deklarit.InternalName", "OrderTemplateDescription")
            Me.Columns.Add(Me.columnOrderTemplateDescription)

            ' Same integer setup as OrderTemplateID, but without the "AutoNumber" entry.
            Me.columnCompanyID = New DataColumn("CompanyID", GetType(Integer), "", MappingType.Element)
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
            Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
            Me.Columns.Add(Me.columnCompanyID)

            ' Same settings as the description column, except the metadata marks this column as
            ' accepting nulls.
            Me.columnCompanyName = New DataColumn("CompanyName", GetType(String), "", MappingType.Element)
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

            ' A Boolean column; a row whose value was never set still reads as DBNull, not False.
            Me.columnOrderTemplateActive = New DataColumn("OrderTemplateActive", GetType(Boolean), "", MappingType.Element)
            Me.columnOrderTemplateActive.Caption = "Order Templates Active"
            Me.columnOrderTemplateActive.DefaultValue = System.Convert.DBNull
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Description", "Order Templates Active")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Length", "1")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTemplateActive.ExtendedProperties.Add("Deklarit.InternalName", "OrderTemplateActive")
            Me.Columns.Add(Me.columnOrderTemplateActive)

            ' Table-level metadata, stored alongside the column entries and not read by anything
            ' in this file.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "OrderTemplates")

        End Sub

        ''' <summary>
        ''' Creates a detached typed row with every column DBNull; it joins the table only through
        ''' AddOrderTemplatesRow or Rows.Add.
        ''' </summary>
        Public Function NewOrderTemplatesRow() As OrderTemplatesRow
            Return CType(Me.NewRow, OrderTemplatesRow)
        End Function

        ''' <summary>
        ''' Makes every row the table creates, including rows added by loads and merges, an
        ''' OrderTemplatesRow, which the casts in the events and accessors rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrderTemplatesRow(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the base DataTable, which uses it when building row
        ''' arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Type
            Return GetType(OrderTemplatesRow)
        End Function

        ''' <summary>
        ''' Base handlers run first, then the typed event; the cast succeeds because
        ''' NewRowFromBuilder only makes OrderTemplatesRow.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent OrderTemplatesRowChanged(Me, New OrderTemplatesRowChangeEvent(CType(e.Row, OrderTemplatesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the change is committed; an exception thrown by a handler of the base event
        ''' stops the typed event from being raised.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent OrderTemplatesRowChanging(Me, New OrderTemplatesRowChangeEvent(CType(e.Row, OrderTemplatesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after a row has been marked deleted; its current values can then no longer be
        ''' read through the typed properties.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent OrderTemplatesRowDeleted(Me, New OrderTemplatesRowChangeEvent(CType(e.Row, OrderTemplatesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion, while the row's values are still readable.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent OrderTemplatesRowDeleting(Me, New OrderTemplatesRowChangeEvent(CType(e.Row, OrderTemplatesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table entirely rather than marking it deleted, so
        ''' no pending delete is left for a later save.
        ''' </summary>
        Public Sub RemoveOrderTemplatesRow(ByVal row As OrderTemplatesRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class OrderTemplatesRow
        Inherits DataRow

        ''' <summary>
        ''' Cached owning table, used for direct access to its typed column fields.
        ''' </summary>
        Private tableOrderTemplates As OrderTemplatesDataTable

        ''' <summary>
        ''' Called only through NewRowFromBuilder, so Me.Table is always an OrderTemplatesDataTable
        ''' and the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableOrderTemplates = CType(Me.Table, OrderTemplatesDataTable)
        End Sub

        ''' <summary>
        ''' Getter pattern shared by all five properties: read through the cached column, and turn
        ''' the InvalidCastException raised by a DBNull value into a StrongTypingException. Call
        ''' IsOrderTemplateIDNull first to avoid it.
        ''' </summary>
        Public Property OrderTemplateID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrderTemplates.OrderTemplateIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTemplateID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Assigning a value goes through the row indexer, so it raises the table's
                ' changing and changed events.
                Me(Me.tableOrderTemplates.OrderTemplateIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The null test for each column reads the same cached column as its property.
        ''' </summary>
        Public Function IsOrderTemplateIDNull() As Boolean
            Return Me.IsNull(Me.tableOrderTemplates.OrderTemplateIDColumn)
        End Function

        ''' <summary>
        ''' Clearing uses DBNull, so IsOrderTemplateIDNull returns True afterwards and the getter
        ''' throws.
        ''' </summary>
        Public Sub SetOrderTemplateIDNull()
            Me(Me.tableOrderTemplates.OrderTemplateIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' String columns follow the same rule: DBNull throws on get, and an assigned string over
        ''' 50 characters is rejected by the column.
        ''' </summary>
        Public Property OrderTemplateDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrderTemplates.OrderTemplateDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTemplateDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrderTemplates.OrderTemplateDescriptionColumn) = value
            End Set
        End Property

        Public Function IsOrderTemplateDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrderTemplates.OrderTemplateDescriptionColumn)
        End Function

        Public Sub SetOrderTemplateDescriptionNull()
            Me(Me.tableOrderTemplates.OrderTemplateDescriptionColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrderTemplates.CompanyIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableOrderTemplates.CompanyIDColumn) = value
            End Set
        End Property

        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableOrderTemplates.CompanyIDColumn)
        End Function

        Public Sub SetCompanyIDNull()
            Me(Me.tableOrderTemplates.CompanyIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' This column is the one marked as nullable in the metadata, so callers should expect
        ''' IsCompanyNameNull to be True more often.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableOrderTemplates.CompanyNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrderTemplates.CompanyNameColumn) = value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableOrderTemplates.CompanyNameColumn)
        End Function

        Public Sub SetCompanyNameNull()
            Me(Me.tableOrderTemplates.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A never-set flag reads as DBNull and throws here; it is not treated as False.
        ''' </summary>
        Public Property OrderTemplateActive() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrderTemplates.OrderTemplateActiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTemplateActive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrderTemplates.OrderTemplateActiveColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading OrderTemplateActive on rows that may not have had the flag
        ''' set.
        ''' </summary>
        Public Function IsOrderTemplateActiveNull() As Boolean
            Return Me.IsNull(Me.tableOrderTemplates.OrderTemplateActiveColumn)
        End Function

        Public Sub SetOrderTemplateActiveNull()
            Me(Me.tableOrderTemplates.OrderTemplateActiveColumn) = System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class OrderTemplatesRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Both fields are set once in the constructor and exposed read-only.
        ''' </summary>
        Private eventRow As OrderTemplatesRow
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Action tells handlers which change took place, such as Add, Change or Delete, for the
        ''' row passed in.
        ''' </summary>
        Public Sub New(ByVal row As OrderTemplatesRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As OrderTemplatesRow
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

End Class
