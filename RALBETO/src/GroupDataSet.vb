Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Data
Imports System.Xml
Imports System.Xml.Schema


''' <summary>
''' A typed DataSet holding a single table named Group. Its column fields and tableGroup are bound
''' once by InitClass for new instances. Every path that rebuilds tables from XML, a serialized
''' schema or Clone must call InitVars afterwards, or these fields keep pointing at a table that is
''' no longer in Tables.
''' </summary>
<Serializable(), DesignerAttribute("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class GroupDataSet
    Inherits DataSet

    ''' <summary>
    ''' Refers to the table in Tables named "Group". It becomes Nothing after InitVars when no such
    ''' table exists.
    ''' </summary>
    Public tableGroup As GroupDataTable

    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Group() As GroupDataTable
        Get
            Return Me.tableGroup
        End Get
    End Property

#Region "Constructors..."
    ''' <summary>
    ''' Builds the default schema directly. No data is loaded.
    ''' </summary>
    Public Sub New()
        InitClass()
    End Sub
    ''' <summary>
    ''' Writes this dataset's schema into a memory stream and parses it back as an XmlSchema. The
    ''' position is reset to 0 because the reader would otherwise start at the end of what was just
    ''' written.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream
        WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Reset empties the dataset before loading, so rows and tables already present are discarded.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        Me.Reset()
        Dim ds As New DataSet
        ds.ReadXml(reader)
        ' The typed table is created without columns. Its columns and rows arrive through the
        ' Merge below, and when the XML has no Group table nothing is added here.
        If (Not (ds.Tables("Group")) Is Nothing) Then Me.Tables.Add(New GroupDataTable(ds.Tables("Group")))
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' MissingSchemaAction.Add lets the merge create the columns the typed table lacks and copy
        ' the rows into it. Passing False for preserveChanges means incoming values take
        ' precedence.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Rebinds tableGroup and the column fields to the table the merge just filled.
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Rebuilds the dataset from a SerializationInfo. The schema is stored as an XML string under
    ''' "XmlSchema", and the data is read afterwards by GetSerializationData.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' When a schema was stored, the tables are built from it in the same way as in
        ' ReadXmlSerializable. When none was stored, InitClass supplies the built-in schema.
        If (Not (strSchema) Is Nothing) Then
            Dim ds As New DataSet
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Group")) Is Nothing) Then Me.Tables.Add(New GroupDataTable(ds.Tables("Group")))
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.InitClass()
        End If
        ' Runs last, because the data it loads needs the tables created above.
        Me.GetSerializationData(info, context)
    End Sub

    ''' <summary>
    ''' Defines the dataset name, the namespace, the Group table and descriptive extended
    ''' properties. Only the two public constructors without a stored schema go through here.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "GroupDataSet"
        Me.Namespace = "http://www.tempuri.org/Group"
        Me.tableGroup = New GroupDataTable
        ' The table must be added under the name "Group", because InitVars and the XML loading
        ' paths look it up by that name.
        Me.Tables.Add(tableGroup)

        'extendedProperties
        Me.ExtendedProperties.Add("DataAdapterName", "GroupDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2066")
        Me.ExtendedProperties.Add("DataSetName", "GroupDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IGroupDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "Group")
        Me.ExtendedProperties.Add("ObjectDescription", "Group")
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")

    End Sub
#End Region

    ''' <summary>
    ''' The base clone copies the schema into a new GroupDataSet. InitVars then rebinds tableGroup
    ''' so that it refers to the clone's own table.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As GroupDataSet = CType(MyBase.Clone, GroupDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Looks the table up by name rather than trusting the field. If no table is called "Group",
    ''' tableGroup stays Nothing and the column fields are not touched.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableGroup = CType(Me.Tables("Group"), GroupDataTable)
        If (Not (Me.tableGroup) Is Nothing) Then Me.tableGroup.InitVars()

    End Sub

    ''' <summary>
    ''' Returning False keeps serializers that consult these members from persisting the Tables and
    ''' Relations collections. The table is rebuilt from InitClass or from the stored schema
    ''' instead.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Follows the ShouldSerialize-plus-property-name pattern that System.ComponentModel finds by
    ''' reflection, so the Group property is not persisted by the designer.
    ''' </summary>
    Private Function ShouldSerializeGroup() As Boolean
        Return False
    End Function

#Region "GroupDataTable"

    ''' <summary>
    ''' A typed DataTable whose rows are created as GroupRow. It exposes its three columns through
    ''' fields that InitClass or InitVars must bind before the typed accessors are used.
    ''' </summary>
    <Serializable()> _
    Public Class GroupDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' These three fields stay Nothing until InitClass creates the columns or InitVars finds
        ''' them by name.
        ''' </summary>
        Public columnGroupID As DataColumn
        Public columnGroupName As DataColumn
        Public columnGroupActive As DataColumn

        ''' <summary>
        ''' Typed counterparts of the DataTable row events. They are raised after the base handlers,
        ''' and only when something is attached.
        ''' </summary>
        Public Event GroupRowChanged As GroupRowChangeEventHandler
        Public Event GroupRowChanging As GroupRowChangeEventHandler
        Public Event GroupRowDeleted As GroupRowChangeEventHandler
        Public Event GroupRowDeleting As GroupRowChangeEventHandler

#Region "Constructors!..."
        ''' <summary>
        ''' Creates the table under the name "Group" with its full column set and primary key.
        ''' </summary>
        Friend Sub New()
            MyBase.New("Group")
            InitClass()
        End Sub

        ''' <summary>
        ''' The base constructor restores columns and rows from the serialized state. InitVars then
        ''' rebinds the column fields to them.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings, and no columns or rows. CaseSensitive, Locale and
        ''' Namespace are copied only when they differ from the source's dataset, so the new table
        ''' otherwise follows its new owner. The source table must belong to a DataSet, because its
        ''' settings are compared against it.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then Me.CaseSensitive = table.CaseSensitive
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then Me.Locale = table.Locale
            If (table.Namespace <> table.DataSet.Namespace) Then Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression

        End Sub
#End Region

        ''' <summary>
        ''' Rows.Count also counts rows marked Deleted until their changes are accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public ReadOnly Property GroupIDColumn() As DataColumn
            Get
                Return Me.columnGroupID
            End Get
        End Property

        Public ReadOnly Property GroupNameColumn() As DataColumn
            Get
                Return Me.columnGroupName
            End Get
        End Property

        Public ReadOnly Property GroupActiveColumn() As DataColumn
            Get
                Return Me.columnGroupActive
            End Get
        End Property

        ''' <summary>
        ''' The cast always holds because NewRowFromBuilder creates every row as a GroupRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As GroupRow
            Get
                Return CType(Me.Rows(index), GroupRow)
            End Get
        End Property

        Public Overloads Sub AddGroupRow(ByVal row As GroupRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' GroupID is not passed in; the auto-increment column fills it. In a fresh table the first
        ''' row gets -1 and the next gets -2, because both seed and step are -1.
        ''' </summary>
        Public Overloads Function AddGroupRow(ByVal groupName As String, ByVal groupActive As Boolean) As GroupRow
            Dim rowGroupRow As GroupRow = CType(Me.NewRow, GroupRow)
            rowGroupRow("GroupName") = groupName
            rowGroupRow("GroupActive") = groupActive
            Me.Rows.Add(rowGroupRow)
            Return rowGroupRow
        End Function

        ''' <summary>
        ''' Uses the primary key set in InitClass. Returns Nothing when no row has that GroupID.
        ''' </summary>
        Public Function FindByGroupID(ByVal groupID As Integer) As GroupRow
            Return CType(Me.Rows.Find(New Object() {groupID}), GroupRow)
        End Function

        ''' <summary>
        ''' Yields the rows as plain objects. Each one can be cast to GroupRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' The base clone copies the schema only. InitVars points the clone's column fields at the
        ''' clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As GroupDataTable = CType(MyBase.Clone, GroupDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Finds columns by name. A column missing from the loaded schema leaves its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnGroupID = MyBase.Columns("GroupID")
            Me.columnGroupName = MyBase.Columns("GroupName")
            Me.columnGroupActive = MyBase.Columns("GroupActive")
        End Sub

        Public Sub InitClass()
            ' Row identifiers are kept unique, non-null and auto-numbered. The negative seed and
            ' step keep locally created IDs below zero.
            Me.columnGroupID = New DataColumn("GroupID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnGroupID.AllowDBNull = False
            Me.columnGroupID.Caption = "Group ID"
            Me.columnGroupID.Unique = True
            Me.columnGroupID.AutoIncrement = True
            Me.columnGroupID.AutoIncrementSeed = -1
            Me.columnGroupID.AutoIncrementStep = -1

            'extendedProperties
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnGroupID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnGroupID.ExtendedProperties.Add("IsKey", "true")
            Me.columnGroupID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnGroupID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnGroupID.ExtendedProperties.Add("Description", "ID")
            Me.columnGroupID.ExtendedProperties.Add("Length", "5")
            Me.columnGroupID.ExtendedProperties.Add("Decimals", "0")
            Me.columnGroupID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnGroupID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnGroupID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnGroupID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.InternalName", "GroupID")
            'end of extendedProperties

            Me.Columns.Add(Me.columnGroupID)

            ' A string column of at most 100 characters. It has no usable default, so a row must
            ' be given a name before it can join the table.
            Me.columnGroupName = New DataColumn("GroupName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnGroupName.AllowDBNull = False
            Me.columnGroupName.Caption = "Group Name"
            Me.columnGroupName.MaxLength = 100
            ' Because the default is DBNull and AllowDBNull is False, adding a row whose name was
            ' never set throws a NoNullAllowedException.
            Me.columnGroupName.DefaultValue = System.Convert.DBNull

            'extendedProperties
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnGroupName.ExtendedProperties.Add("IsKey", "false")
            Me.columnGroupName.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnGroupName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnGroupName.ExtendedProperties.Add("Description", "Name")
            Me.columnGroupName.ExtendedProperties.Add("Length", "100")
            Me.columnGroupName.ExtendedProperties.Add("Decimals", "0")
            Me.columnGroupName.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnGroupName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.InternalName", "GroupName")
            'end of extendedProperties

            Me.Columns.Add(Me.columnGroupName)

            ' GroupActive has the same rule: a new row must be given a value before it is added.
            Me.columnGroupActive = New DataColumn("GroupActive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnGroupActive.AllowDBNull = False
            Me.columnGroupActive.Caption = "Group Active"
            Me.columnGroupActive.DefaultValue = System.Convert.DBNull

            'extendedProperties
            Me.columnGroupActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnGroupActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnGroupActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnGroupActive.ExtendedProperties.Add("IsKey", "false")
            Me.columnGroupActive.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnGroupActive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnGroupActive.ExtendedProperties.Add("Description", "Active")
            Me.columnGroupActive.ExtendedProperties.Add("Length", "1")
            Me.columnGroupActive.ExtendedProperties.Add("Decimals", "0")
            Me.columnGroupActive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnGroupActive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnGroupActive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnGroupActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnGroupActive.ExtendedProperties.Add("Deklarit.InternalName", "GroupActive")
            'end of extendedProperties

            Me.Columns.Add(Me.columnGroupActive)

            ' Marking GroupID as the primary key is what makes Rows.Find in FindByGroupID work.
            Me.PrimaryKey = New DataColumn() {Me.columnGroupID}

            'tableProperties
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "Group")
            Me.ExtendedProperties.Add("Description", "Group")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
            'end of tableProperties

        End Sub

        ''' <summary>
        ''' Returns a detached row that already has its auto-incremented GroupID. Set its name and
        ''' active flag before passing it to AddGroupRow.
        ''' </summary>
        Public Function NewGroupRow() As GroupRow
            Return CType(Me.NewRow, GroupRow)
        End Function

        ''' <summary>
        ''' Every row the table creates goes through here, so every row is a GroupRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New GroupRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(GroupRow)
        End Function

        ''' <summary>
        ''' The base handler runs first, and then the typed event is raised with the row cast to
        ''' GroupRow. The three overrides below follow the same order.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.GroupRowChangedEvent) Is Nothing) Then
                RaiseEvent GroupRowChanged(Me, New GroupRowChangeEvent(CType(e.Row, GroupRow), e.Action))

            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.GroupRowChangingEvent) Is Nothing) Then
                RaiseEvent GroupRowChanging(Me, New GroupRowChangeEvent(CType(e.Row, GroupRow), e.Action))

            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.GroupRowDeletedEvent) Is Nothing) Then
                RaiseEvent GroupRowDeleted(Me, New GroupRowChangeEvent(CType(e.Row, GroupRow), e.Action))

            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.GroupRowDeletingEvent) Is Nothing) Then
                RaiseEvent GroupRowDeleting(Me, New GroupRowChangeEvent(CType(e.Row, GroupRow), e.Action))

            End If
        End Sub

        ''' <summary>
        ''' Removes the row from the collection outright instead of marking it Deleted.
        ''' </summary>
        Public Sub RemoveGroupRow(ByVal row As GroupRow)
            Me.Rows.Remove(row)
        End Sub

    End Class
#End Region

#Region "GroupRow"
    ''' <summary>
    ''' A strongly typed row whose properties read and write through the column fields of its owning
    ''' GroupDataTable.
    ''' </summary>
    Public Class GroupRow
        Inherits DataRow

        Public tableGroup As GroupDataTable

        ''' <summary>
        ''' Caches the owning table while the builder still ties the row to it. Every accessor below
        ''' reads its columns through this reference.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableGroup = CType(Me.Table, GroupDataTable)
        End Sub

        Public Property GroupID() As Integer
            Get
                ' A DBNull GroupID makes this cast throw InvalidCastException directly; nothing is
                ' wrapped here.
                Return CType(Me(Me.tableGroup.GroupIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableGroup.GroupIDColumn) = Value
            End Set
        End Property


        Public Function IsGroupIDNull() As Boolean
            Return Me.IsNull(Me.tableGroup.GroupIDColumn)
        End Function


        ''' <summary>
        ''' Converting a DBNull value fails the cast, and the getter rethrows that failure as a
        ''' StrongTypingException. Call IsGroupNameNull first to avoid it.
        ''' </summary>
        Public Property GroupName() As String
            Get
                Try
                    Return CType(Me(Me.tableGroup.GroupNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value GroupName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableGroup.GroupNameColumn) = Value
            End Set
        End Property


        Public Function IsGroupNameNull() As Boolean
            Return Me.IsNull(Me.tableGroup.GroupNameColumn)
        End Function


        Public Sub SetGroupNameNull()
            Me(Me.tableGroup.GroupNameColumn) = System.Convert.DBNull
        End Sub


        ''' <summary>
        ''' Works like GroupName: a DBNull value becomes a StrongTypingException. IsGroupActiveNull
        ''' checks for it beforehand.
        ''' </summary>
        Public Property GroupActive() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableGroup.GroupActiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value GroupActive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableGroup.GroupActiveColumn) = Value
            End Set
        End Property


        Public Function IsGroupActiveNull() As Boolean
            Return Me.IsNull(Me.tableGroup.GroupActiveColumn)
        End Function


        Public Sub SetGroupActiveNull()
            Me(Me.tableGroup.GroupActiveColumn) = System.Convert.DBNull
        End Sub

    End Class
#End Region


    ''' <summary>
    ''' Event data passed to the typed row events. It carries the affected row and the DataRowAction
    ''' that the base DataTable event reported.
    ''' </summary>
    Public Class GroupRowChangeEvent
        Inherits EventArgs

        Public eventRow As GroupRow
        Public eventAction As DataRowAction

        Public Sub New(ByVal row As GroupRow, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub


        Public ReadOnly Property Row() As GroupRow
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
    ''' The signature shared by the four typed row events of GroupDataTable.
    ''' </summary>
    Public Delegate Sub GroupRowChangeEventHandler(ByVal sender As Object, ByVal e As GroupRowChangeEvent)

End Class
