Imports Deklarit

Imports System.IO
Imports System.Xml
Imports System.Runtime.Serialization

''' <summary>
''' Typed DataSet holding one Config table of string key/value rows. The normal constructor builds
''' the schema in InitClass. The XML and binary deserialization paths instead rebuild the table from
''' a schema and then call InitVars to re-bind the typed fields.
''' </summary>
<Serializable(), System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class ConfigDataSet
    Inherits DataSet
    'DATATABLE INSTANCE MEMBERS
    Public tableConfig As ConfigDataTable
#Region "Constructor"

    'CONSTRUCTOR
    Public Sub New()
        MyBase.New()
        ' InitClass both creates the table and adds it to Tables, so tableConfig and
        ' Tables("Config") are the same object from the start.
        InitClass()

    End Sub
#End Region 'Constructor
#Region "Properties"

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Config() As ConfigDataTable
        Get
            ' Returns the cached field. Paths that replace the table, such as ReadXmlSerializable,
            ' the serialization constructor and Clone, re-point it through InitVars.
            Return tableConfig

        End Get
    End Property

#End Region 'Properties
#Region "GetSchemaSerializable"

    'REQUIRED BY VS.NET
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As MemoryStream = New MemoryStream
        ' The schema is written into memory first and then parsed back as an XmlSchema object.
        WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' Rewinds to the start; otherwise the reader would begin at the end of what was just
        ' written and find no schema.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)

    End Function

#End Region 'GetSchemaSerializable
#Region "ReadXMLSerializable"

    'REQUIRED BY VS.NET
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reset drops the current tables, so the incoming XML fully replaces the content instead
        ' of adding to it.
        Reset()
        Dim ds As DataSet = New DataSet
        ' Schema and data are read into a plain untyped DataSet first, then moved across in typed
        ' form.
        ds.ReadXml(reader)

        ' If the XML has no Config table, no typed table is added, and InitVars later leaves
        ' tableConfig as Nothing.
        If Not (ds.Tables("Config") Is Nothing) Then
            ' This constructor copies only table-level settings and no columns, so the new typed
            ' table starts empty. Its columns and rows arrive through the Merge below.
            Me.Tables.Add(New ConfigDataTable(ds.Tables("Config")))

        End If
        Me.DataSetName = ds.DataSetName

        Me.Prefix = ds.Prefix

        Me.Namespace = ds.Namespace

        Me.Locale = ds.Locale

        Me.CaseSensitive = ds.CaseSensitive

        Me.EnforceConstraints = ds.EnforceConstraints

        ' MissingSchemaAction.Add lets Merge create the columns the empty typed table lacks and
        ' then copy the rows. False means incoming values overwrite any pending changes.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)

        ' Must come after Merge, because the typed column fields can only bind to columns that
        ' Merge has just created.
        Me.InitVars()

    End Sub

#End Region 'ReadXMLSerializable
#Region "Serialization Constructor"

    'REQUIRED FOR BINARY AND REMOTING SERIALIZATION
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext) 'System.Runtime.Serialization.ISerializable
        ' For binary or remoting deserialization, the schema travels as a string stored under the
        ' name "XmlSchema".
        Dim strSchema As String = CStr(info.GetValue("XmlSchema", GetType(String)))

        ' With a schema, the table is rebuilt exactly as in ReadXmlSerializable but from the
        ' schema alone. The row data is restored afterwards by GetSerializationData.
        If Not (strSchema Is Nothing) Then
            Dim ds As DataSet = New DataSet
            ds.ReadXmlSchema(New XmlTextReader(New StringReader(strSchema)))

            If Not (ds.Tables("Config") Is Nothing) Then
                Me.Tables.Add(New ConfigDataTable(ds.Tables("Config")))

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
            ' Without a stored schema, the default table and settings from InitClass are used
            ' instead.
            InitClass()

        End If
        ' Loads the serialized table data into the structure built above, so it has to run last.
        Me.GetSerializationData(info, context)

    End Sub

#End Region 'Serialization Constructor
#Region "InitClass"

    'INITCLASS
    Private Sub InitClass()
        Me.DataSetName = "ConfigDataSet"
        Me.Namespace = "http://www.tempuri.org/Config"
        tableConfig = New ConfigDataTable
        Me.Tables.Add(tableConfig)

        ' Extended properties are string metadata carried with the data set. Nothing in this file
        ' reads them back.
        Me.ExtendedProperties.Add("DataAdapterName", "ConfigDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2017")
        Me.ExtendedProperties.Add("DataSetName", "ConfigDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IConfigDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "Config")
        Me.ExtendedProperties.Add("ObjectDescription", "Config")
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        Me.ExtendedProperties.Add("NameSpace", "SMS")

        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")

    End Sub

#End Region 'Initialclass
#Region "Clone"

    'REQUIRED BY VS.NET

    Public Overrides Function Clone() As DataSet

        ' The cast relies on the base clone being a ConfigDataSet. InitVars then points
        ' tableConfig at the clone's own table instead of leaving it bound to the source's table.
        Dim cln As ConfigDataSet = CType(MyBase.Clone, ConfigDataSet)
        cln.InitVars()

        Return cln

    End Function

#End Region 'Clone
#Region "InitVars"

    'DATATABLE VARIABLES
    Friend Sub InitVars()

        ' The cast yields Nothing when no Config table exists, which the guard below allows for.
        Me.tableConfig = CType(Me.Tables("Config"), ConfigDataTable)

        If Not (tableConfig Is Nothing) Then
            tableConfig.InitVars()

        End If

    End Sub

#End Region 'InitVars
#Region "Serialization"

    'SERIALIZATION
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False keeps the designer from writing out Tables and Relations; the typed
        ' Config property covers the table instead.
        Return False

    End Function
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False

    End Function
    ''' <summary>
    ''' Designer hook for the Config property; returning False means it is not written out either.
    ''' </summary>
    Private Function ShouldSerializeConfig() As Boolean
        Return False

    End Function

#End Region 'Serialization
#Region "ConfigDataTable"
    ''' <summary>
    ''' Typed table with a string key column and a string value column, with the key as primary key.
    ''' The column fields are filled by InitClass for new tables and by InitVars for deserialized or
    ''' cloned ones.
    ''' </summary>
    <Serializable()> Public Class ConfigDataTable
        Inherits DataTable
        Implements IEnumerable

        Public columnfldConfigKey As DataColumn
        Public columnfldConfigValue As DataColumn

        'CONSTRUCTOR
        Friend Sub New()
            ' The name "Config" is what the data set looks up in InitVars and in both
            ' deserialization paths.
            MyBase.New("Config")
            InitClass()

        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base constructor restores the columns from the serialized data, and InitVars
            ' then binds the typed column fields to them.
            MyBase.New(info, context)
            InitVars()

        End Sub

        Friend Sub New(ByVal table As DataTable)
            ' Expects a table that belongs to a DataSet, because it compares against table.DataSet
            ' below. The callers here always pass ds.Tables("Config").
            MyBase.New(table.TableName)
            ' Case sensitivity, locale and namespace are copied only when they differ from the
            ' source's data set; otherwise the table takes them from the data set it joins.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive

            End If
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
#Region "Properties"

        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows marked Deleted until AcceptChanges, so this can be
                ' larger than the number of live rows.
                Return Me.Rows.Count

            End Get
        End Property
        Public ReadOnly Property fldConfigKeyColumn() As DataColumn
            Get
                Return columnfldConfigKey

            End Get
        End Property
        Public ReadOnly Property fldConfigValueColumn() As DataColumn
            Get
                Return columnfldConfigValue

            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As ConfigRow
            Get
                ' Rows(index) throws for an index outside 0 to Count - 1. The cast holds because
                ' NewRowFromBuilder always creates ConfigRow objects.
                Return CType(Me.Rows(index), ConfigRow)

            End Get
        End Property

#End Region 'Properties
#Region "Events"

        Public Event ConfigRowChanged As ConfigRowChangeEventHandler
        Public Event ConfigRowChanging As ConfigRowChangeEventHandler
        Public Event ConfigRowDeleted As ConfigRowChangeEventHandler
        Public Event ConfigRowDeleting As ConfigRowChangeEventHandler


#End Region 'Events
#Region "AddRow"

        'ADD ROW
        Public Overloads Sub AddConfigRow(ByVal row As ConfigRow)
            Me.Rows.Add(row)

        End Sub
        Public Overloads Function AddConfigRow(ByVal fldConfigKey As String, ByVal fldConfigValue As String) As ConfigRow

            ' NewRow goes through NewRowFromBuilder, so the cast to ConfigRow holds.
            Dim rowConfigRow As ConfigRow = CType(Me.NewRow, ConfigRow)
            rowConfigRow.Item("fldConfigKey") = fldConfigKey
            rowConfigRow.Item("fldConfigValue") = fldConfigValue
            ' Adding checks the constraints. A key already in the table raises a
            ' ConstraintException, and a Nothing key or value is rejected because both columns
            ' disallow DBNull.
            Me.Rows.Add(rowConfigRow)

            Return rowConfigRow

        End Function

#End Region 'AddRow
#Region "FindRow"
        Public Function FindByfldConfigKey(ByVal fldConfigKey As String) As ConfigRow
            ' Searches through the primary key set in InitClass and returns Nothing when no row
            ' matches. For example, FindByfldConfigKey("Theme") returns that row, or Nothing if no
            ' such key exists. Matching follows the table's CaseSensitive setting.
            Return CType(Me.Rows.Find(New Object() {fldConfigKey}), ConfigRow)

        End Function
#End Region 'FindRow
#Region "GetEnumerator"

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            ' Yields the rows typed as Object; each one is a ConfigRow at run time.
            Return Me.Rows.GetEnumerator

        End Function

#End Region 'GetEnumerator
#Region "Clone"

        'REQUIRED BY VS.NET

        Public Overrides Function Clone() As DataTable
            Dim cln As ConfigDataTable = CType(MyBase.Clone, ConfigDataTable)
            ' Re-binds the column fields to the clone's own columns, not the source's.
            cln.InitVars()

            Return cln

        End Function

#End Region 'Clone
#Region "InitVars"

        Friend Sub InitVars()
            ' Looks the columns up by name; a column that is missing leaves its field as Nothing.
            Me.columnfldConfigKey = Me.Columns("fldConfigKey")
            Me.columnfldConfigValue = Me.Columns("fldConfigValue")

        End Sub

#End Region 'InitVars
#Region "InitClass"

        'CONSTRUCTOR
        Public Sub InitClass()
            ' An empty expression means the column holds stored values, not computed ones.
            Me.columnfldConfigKey = New DataColumn("fldConfigKey", GetType(System.String), "", System.Data.MappingType.Element)
            columnfldConfigKey.AllowDBNull = False
            columnfldConfigKey.Caption = "fld Config Key"
            ' Only the key gets a DataColumn MaxLength. The value column's "Length" of 500 below
            ' is recorded only as an extended property and is not enforced by the column.
            columnfldConfigKey.MaxLength = 50
            columnfldConfigKey.Unique = True
            ' New rows start with DBNull in both columns. Because DBNull is disallowed, both
            ' values must be set before the row is added.
            columnfldConfigKey.DefaultValue = System.Convert.DBNull
            columnfldConfigKey.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnfldConfigKey.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnfldConfigKey.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnfldConfigKey.ExtendedProperties.Add("IsKey", "true")
            columnfldConfigKey.ExtendedProperties.Add("ReadOnly", "false")
            columnfldConfigKey.ExtendedProperties.Add("DeklaritType", "svchar")
            columnfldConfigKey.ExtendedProperties.Add("Description", "Key")
            columnfldConfigKey.ExtendedProperties.Add("Length", "50")
            columnfldConfigKey.ExtendedProperties.Add("Decimals", "0")
            columnfldConfigKey.ExtendedProperties.Add("AllowDBNulls", "false")
            columnfldConfigKey.ExtendedProperties.Add("IsInReader", "true")
            columnfldConfigKey.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnfldConfigKey.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnfldConfigKey.ExtendedProperties.Add("Deklarit.InternalName", "fldConfigKey")
            Me.Columns.Add(columnfldConfigKey)
            Me.columnfldConfigValue = New DataColumn("fldConfigValue", GetType(System.String), "", System.Data.MappingType.Element)
            columnfldConfigValue.AllowDBNull = False
            columnfldConfigValue.Caption = "fld Config Value"
            columnfldConfigValue.DefaultValue = System.Convert.DBNull
            columnfldConfigValue.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnfldConfigValue.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnfldConfigValue.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnfldConfigValue.ExtendedProperties.Add("IsKey", "false")
            columnfldConfigValue.ExtendedProperties.Add("ReadOnly", "false")
            columnfldConfigValue.ExtendedProperties.Add("DeklaritType", "svchar")
            columnfldConfigValue.ExtendedProperties.Add("Description", "Value")
            columnfldConfigValue.ExtendedProperties.Add("Length", "500")
            columnfldConfigValue.ExtendedProperties.Add("Decimals", "0")
            columnfldConfigValue.ExtendedProperties.Add("AllowDBNulls", "false")
            columnfldConfigValue.ExtendedProperties.Add("IsInReader", "true")
            columnfldConfigValue.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnfldConfigValue.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnfldConfigValue.ExtendedProperties.Add("Deklarit.InternalName", "fldConfigValue")
            Me.Columns.Add(columnfldConfigValue)
            ' The primary key is what Rows.Find in FindByfldConfigKey searches by.
            Me.PrimaryKey = New DataColumn() {columnfldConfigKey}
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "Config")
            Me.ExtendedProperties.Add("Description", "Config")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")

        End Sub

#End Region 'InitClass
#Region "NewRow"

        Public Function NewConfigRow() As ConfigRow
            Return CType(Me.NewRow, ConfigRow)

        End Function
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Makes NewRow, and therefore NewConfigRow and AddConfigRow, produce ConfigRow
            ' instances.
            Return New ConfigRow(builder)

        End Function
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(ConfigRow)

        End Function
#End Region 'NewRow
#Region "OnRowChanged/Changing/Deleted/Deleting"

        'ROW CHANGED EVENT
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' The base call runs first, so the untyped RowChanged event fires before this typed
            ' one. ConfigRowChangedEvent is the hidden handler field VB generates for the event,
            ' and it is Nothing when no one is subscribed.
            If Not (Me.ConfigRowChangedEvent Is Nothing) Then
                RaiseEvent ConfigRowChanged(Me, New ConfigRowChangeEvent(CType(e.Row, ConfigRow), e.Action))

            End If

        End Sub

        'ROW CHANGING EVENT
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If Not (Me.ConfigRowChangingEvent Is Nothing) Then
                ' Raised before the change is applied, after the untyped RowChanging event.
                RaiseEvent ConfigRowChanging(Me, New ConfigRowChangeEvent(CType(e.Row, ConfigRow), e.Action))

            End If

        End Sub

        'ROW DELETED EVENT
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If Not (Me.ConfigRowDeletedEvent Is Nothing) Then
                ' Raised after the row is marked Deleted, after the untyped RowDeleted event.
                RaiseEvent ConfigRowDeleted(Me, New ConfigRowChangeEvent(CType(e.Row, ConfigRow), e.Action))

            End If

        End Sub

        'ROW DELETING EVENT
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If Not (Me.ConfigRowDeletingEvent Is Nothing) Then
                ' Raised before the row is marked Deleted, after the untyped RowDeleting event.
                RaiseEvent ConfigRowDeleting(Me, New ConfigRowChangeEvent(CType(e.Row, ConfigRow), e.Action))

            End If

        End Sub

#End Region 'OnRowChanged/Changing/Deleted/Deleting
#Region "RemoveRow"

        'REMOVE ROW
        Public Sub RemoveConfigRow(ByVal row As ConfigRow)
            ' Rows.Remove takes the row out at once instead of marking it Deleted, so a later
            ' update does not see it as a deletion.
            Me.Rows.Remove(row)

        End Sub

#End Region 'RemoveRow
    End Class 'end of ConfigDataTable

#End Region 'ConfigDataTable
#Region "ConfigRow"
    'ROWS
    Public Class ConfigRow
        Inherits DataRow

        'DATATABLE
        Public tableConfig As ConfigDataTable

        'CONSTRUCTOR
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Keeps the owning typed table so the properties below can reach its typed column
            ' fields.
            Me.tableConfig = CType(Me.Table, ConfigDataTable)

        End Sub
#Region "Field Access"

        Public Property fldConfigKey() As String
            Get
                ' If the key is still DBNull, as on a new row not yet filled, the cast throws
                ' InvalidCastException directly.
                Return CType(Me(tableConfig.fldConfigKeyColumn), String)

            End Get
            Set(ByVal Value As String)
                Me(tableConfig.fldConfigKeyColumn) = Value

            End Set
        End Property
        Public Function IsfldConfigKeyNull() As Boolean
            Return IsNull(tableConfig.fldConfigKeyColumn)

        End Function
        Public Property fldConfigValue() As String
            Get
                Try
                    Return CType(Me(tableConfig.fldConfigValueColumn), String)

                Catch e As InvalidCastException
                    ' The DBNull cast failure is rethrown as a StrongTypingException. Call
                    ' IsfldConfigValueNull first to avoid it.
                    Throw New StrongTypingException("Cannot get value fldConfigValue because it is DBNull.", e)

                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableConfig.fldConfigValueColumn) = Value

            End Set
        End Property
        Public Function IsfldConfigValueNull() As Boolean
            Return IsNull(tableConfig.fldConfigValueColumn)

        End Function

        Public Sub SetfldConfigValueNull()
            ' Because the column disallows DBNull, a row whose value is left null this way cannot
            ' be added to the table.
            Me(tableConfig.fldConfigValueColumn) = System.Convert.DBNull

        End Sub

#End Region 'Field Access
    End Class

#End Region 'ConfigRow
#Region "ConfigRowChangeEvent"
    Public Class ConfigRowChangeEvent
        Inherits EventArgs


        ''' <summary>
        ''' Public fields that are also exposed read-only through Row and Action. They are set once
        ''' by the constructor.
        ''' </summary>
        Public eventRow As ConfigRow
        Public eventAction As DataRowAction

        Public Sub New(ByVal row As ConfigRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action

        End Sub
        Public ReadOnly Property Row() As ConfigRow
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

    '------------------------------------------------------------------------------
    '        ConfigRowChangeEventEventHandler 
    '        Represents the method that will handle the <see cref="ConfigRow"/>RowChanging, <see cref="ConfigRow"/>RowChanged, <see cref="ConfigRow"/>RowDeleting, or <see cref="ConfigRow"/>RowDeleted event of a  <see cref="ConfigRow"/> object.
    '
    '    Occurrs when when a  ConfigRow is changed, changing, deleted, or being deleted.
    '------------------------------------------------------------------------------
    Public Delegate Sub ConfigRowChangeEventHandler(ByVal sender As Object, ByVal e As ConfigRowChangeEvent)

#End Region 'ConfigRowChangeEvent
End Class
