''' <summary>
''' Typed DataSet holding one LogType table. The tableLogType field caches that table, so it must be
''' re-bound through InitVars whenever the Tables collection is rebuilt, as in deserialization and
''' Clone. If it is not, the field would point at a table that is not in the set.
''' </summary>
<Serializable(), System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class LogTypeDataSet
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Cached reference to the LogType table; set by InitClass when built from code and by InitVars
    ''' when the table already exists.
    ''' </summary>
    Public tableLogType As LogTypeDataTable

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property LogType() As LogTypeDataTable
        Get
            Return Me.tableLogType
        End Get
    End Property

    ''' <summary>
    ''' Builds the schema from code through InitClass, with no rows.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    ''' <summary>
    ''' Writes this DataSet's schema into a memory stream, rewinds to position 0 so the reader
    ''' starts at the top, then parses it back as an XmlSchema.
    ''' </summary>
    Protected Overloads Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream
        WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Replaces the contents with what the XML reader holds. Reset clears the set, and the XML goes
    ''' into a plain DataSet. Its LogType table is re-created as a LogTypeDataTable so rows come out
    ''' as LogTypeRow. Set-level settings are copied, Merge brings in columns and rows, and InitVars
    ''' re-binds the cached fields.
    ''' </summary>
    Protected Overloads Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        Reset()
        Dim ds As New System.Data.DataSet
        ds.ReadXml(reader)
        If (Not (ds.Tables("LogType")) Is Nothing) Then
            ' The typed table copies only the name and table-level settings; its columns are
            ' supplied by the Merge below.
            Me.Tables.Add(New LogTypeDataTable(ds.Tables("LogType")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' preserveChanges False lets incoming values replace existing ones, and
        ' MissingSchemaAction.Add creates any column the typed table lacks.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Deserialization constructor. If the stream carries an "XmlSchema" string, the schema is
    ''' rebuilt from it the same way ReadXmlSerializable does; otherwise InitClass supplies the
    ''' default schema. GetSerializationData then loads the row data into that schema.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New()
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Not (strSchema) Is Nothing) Then
            Dim ds As New System.Data.DataSet
            Dim schemaReader As New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema))
            ' With no XmlResolver the schema reader does not resolve external references while
            ' parsing the stored schema text.
            schemaReader.XmlResolver = Nothing
            ds.ReadXmlSchema(schemaReader)
            If (Not (ds.Tables("LogType")) Is Nothing) Then
                Me.Tables.Add(New LogTypeDataTable(ds.Tables("LogType")))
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
            InitClass()
        End If
        Me.GetSerializationData(info, context)
    End Sub

    ''' <summary>
    ''' Sets the set name and namespace, creates and adds the single LogType table, then records
    ''' metadata in ExtendedProperties. Each Add throws on a key that already exists, so this must
    ''' run only once per instance.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "LogTypeDataSet"
        Me.Namespace = "http://www.tempuri.org/LogType"
        tableLogType = New LogTypeDataTable()
        Me.Tables.Add(tableLogType)

        Me.ExtendedProperties.Add("DataAdapterName", "LogTypeDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2091")
        Me.ExtendedProperties.Add("DataSetName", "LogTypeDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ILogTypeDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "LogType")
        Me.ExtendedProperties.Add("ObjectDescription", "LogType")
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
    End Sub

    ''' <summary>
    ''' InitVars re-points the copy's cached field to the LogType table in the copy's own Tables
    ''' collection, not to this set's table.
    ''' </summary>
    Public Overrides Function Clone() As System.Data.DataSet
        Dim cln As LogTypeDataSet = CType(MyBase.Clone(), LogTypeDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Looks the table up by the name "LogType"; if it is absent the field becomes Nothing and no
    ''' column fields are refreshed.
    ''' </summary>
    Friend Sub InitVars()
        tableLogType = CType(Me.Tables("LogType"), LogTypeDataTable)

        If (Not (tableLogType) Is Nothing) Then
            tableLogType.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False tells component serialization not to persist the Tables and Relations
    ''' collections as separate properties.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Follows the ShouldSerialize naming pattern for the LogType property, so that property is not
    ''' persisted by component serialization either.
    ''' </summary>
    Private Function ShouldSerializeLogType() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Typed table with three columns and its primary key on fldLogTypeID. The column fields are
    ''' set by InitClass when the table is built from code, and by InitVars when the columns already
    ''' exist. LogTypeRow reads and writes values through those fields.
    ''' </summary>
    <Serializable()> Public Class LogTypeDataTable
        Inherits System.Data.DataTable
        Implements System.Collections.IEnumerable

        Public columnfldLogTypeID As System.Data.DataColumn
        Public columnfldLogTypeDescription As System.Data.DataColumn
        Public columnfldLogTypeActive As System.Data.DataColumn

        Friend Sub New()
            MyBase.New("LogType")
            InitClass()
        End Sub

        ''' <summary>
        ''' Columns come from base deserialization; InitVars then binds the fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from an untyped table, adding no columns. Case sensitivity,
        ''' locale and namespace are taken only where they differ from the source's own DataSet, so
        ''' inherited values stay inherited. It reads table.DataSet, so the source table must belong
        ''' to a DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As System.Data.DataTable)
            MyBase.New(table.TableName)
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their string names rather than as objects.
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

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public ReadOnly Property fldLogTypeIDColumn() As System.Data.DataColumn
            Get
                Return Me.columnfldLogTypeID
            End Get
        End Property

        Public ReadOnly Property fldLogTypeDescriptionColumn() As System.Data.DataColumn
            Get
                Return Me.columnfldLogTypeDescription
            End Get
        End Property

        Public ReadOnly Property fldLogTypeActiveColumn() As System.Data.DataColumn
            Get
                Return Me.columnfldLogTypeActive
            End Get
        End Property

        ''' <summary>
        ''' The cast succeeds because NewRowFromBuilder makes every row a LogTypeRow; an index
        ''' outside 0 to Count - 1 throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As LogTypeRow
            Get
                Return CType(Me.Rows(index), LogTypeRow)
            End Get
        End Property

        Public Event LogTypeRowChanged As LogTypeRowChangeEventHandler
        Public Event LogTypeRowChanging As LogTypeRowChangeEventHandler
        Public Event LogTypeRowDeleted As LogTypeRowChangeEventHandler
        Public Event LogTypeRowDeleting As LogTypeRowChangeEventHandler

        Public Overloads Sub AddLogTypeRow(ByVal row As LogTypeRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Leaves fldLogTypeID unset so the column's auto-increment fills it. In a new table, the
        ''' first row added this way gets -1 and the second -2. A description longer than the
        ''' column's MaxLength of 50 is rejected with an ArgumentException when it is assigned.
        ''' </summary>
        Public Overloads Function AddLogTypeRow(ByVal fldLogTypeDescription As String, ByVal fldLogTypeActive As Boolean) As LogTypeRow
            Dim rowLogTypeRow As LogTypeRow = CType(Me.NewRow(), LogTypeRow)
            rowLogTypeRow.Item("fldLogTypeDescription") = fldLogTypeDescription
            rowLogTypeRow.Item("fldLogTypeActive") = fldLogTypeActive
            Me.Rows.Add(rowLogTypeRow)
            Return rowLogTypeRow
        End Function

        ''' <summary>
        ''' Searches the primary-key index on fldLogTypeID and returns Nothing when no row has that
        ''' ID.
        ''' </summary>
        Public Function FindByfldLogTypeID(ByVal fldLogTypeID As Integer) As LogTypeRow
            Return CType(Me.Rows.Find(New Object() {fldLogTypeID}), LogTypeRow)
        End Function

        ''' <summary>
        ''' Yields every DataRow in Rows, including rows marked deleted that have not yet been
        ''' accepted, so reading their values can throw.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator()
        End Function

        Public Overrides Function Clone() As System.Data.DataTable
            Dim cln As LogTypeDataTable = CType(MyBase.Clone(), LogTypeDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Binds the column fields by name after the columns exist; a missing column leaves its
        ''' field Nothing, and LogTypeRow accessors for it would then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnfldLogTypeID = Me.Columns("fldLogTypeID")
            Me.columnfldLogTypeDescription = Me.Columns("fldLogTypeDescription")
            Me.columnfldLogTypeActive = Me.Columns("fldLogTypeActive")
        End Sub

        ''' <summary>
        ''' Builds the three columns, all with AllowDBNull False. The description and active columns
        ''' default to DBNull, so a new row left with either unset is rejected with
        ''' NoNullAllowedException when it is added. Setting PrimaryKey last makes
        ''' FindByfldLogTypeID possible.
        ''' </summary>
        Public Sub InitClass()
            Me.columnfldLogTypeID = New System.Data.DataColumn("fldLogTypeID", GetType(Integer), "", System.Data.MappingType.Element)
            columnfldLogTypeID.AllowDBNull = False
            columnfldLogTypeID.Caption = "fld Log Type ID"
            columnfldLogTypeID.Unique = True
            columnfldLogTypeID.AutoIncrement = True
            ' Seed -1 with step -1 gives new rows -1, -2, -3 and so on in order; Unique also
            ' rejects a second row with the same ID.
            columnfldLogTypeID.AutoIncrementSeed = -1
            columnfldLogTypeID.AutoIncrementStep = -1
            columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnfldLogTypeID.ExtendedProperties.Add("AutoNumber", "true")
            columnfldLogTypeID.ExtendedProperties.Add("IsKey", "true")
            columnfldLogTypeID.ExtendedProperties.Add("ReadOnly", "false")
            columnfldLogTypeID.ExtendedProperties.Add("DeklaritType", "int")
            columnfldLogTypeID.ExtendedProperties.Add("Description", "Log Type ID")
            columnfldLogTypeID.ExtendedProperties.Add("Length", "5")
            columnfldLogTypeID.ExtendedProperties.Add("Decimals", "0")
            columnfldLogTypeID.ExtendedProperties.Add("IsDomainAttribute", "true")
            columnfldLogTypeID.ExtendedProperties.Add("DomainType", "AutoIDType")
            columnfldLogTypeID.ExtendedProperties.Add("AllowDBNulls", "false")
            columnfldLogTypeID.ExtendedProperties.Add("IsInReader", "true")
            columnfldLogTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnfldLogTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnfldLogTypeID.ExtendedProperties.Add("Deklarit.InternalName", "fldLogTypeID")
            Me.Columns.Add(columnfldLogTypeID)
            Me.columnfldLogTypeDescription = New System.Data.DataColumn("fldLogTypeDescription", GetType(String), "", System.Data.MappingType.Element)
            columnfldLogTypeDescription.AllowDBNull = False
            columnfldLogTypeDescription.Caption = "fld Log Type Description"
            ' Strings longer than 50 characters are rejected when assigned to this column.
            columnfldLogTypeDescription.MaxLength = 50
            columnfldLogTypeDescription.DefaultValue = System.Convert.DBNull
            columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnfldLogTypeDescription.ExtendedProperties.Add("IsKey", "false")
            columnfldLogTypeDescription.ExtendedProperties.Add("ReadOnly", "false")
            columnfldLogTypeDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            columnfldLogTypeDescription.ExtendedProperties.Add("Description", "Log Type Description")
            columnfldLogTypeDescription.ExtendedProperties.Add("Length", "50")
            columnfldLogTypeDescription.ExtendedProperties.Add("Decimals", "0")
            columnfldLogTypeDescription.ExtendedProperties.Add("AllowDBNulls", "false")
            columnfldLogTypeDescription.ExtendedProperties.Add("IsInReader", "true")
            columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnfldLogTypeDescription.ExtendedProperties.Add("Deklarit.InternalName", "fldLogTypeDescription")
            Me.Columns.Add(columnfldLogTypeDescription)
            Me.columnfldLogTypeActive = New System.Data.DataColumn("fldLogTypeActive", GetType(Boolean), "", System.Data.MappingType.Element)
            columnfldLogTypeActive.AllowDBNull = False
            columnfldLogTypeActive.Caption = "fld Log Type Active"
            columnfldLogTypeActive.DefaultValue = System.Convert.DBNull
            columnfldLogTypeActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnfldLogTypeActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnfldLogTypeActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnfldLogTypeActive.ExtendedProperties.Add("IsKey", "false")
            columnfldLogTypeActive.ExtendedProperties.Add("ReadOnly", "false")
            columnfldLogTypeActive.ExtendedProperties.Add("DeklaritType", "boolean")
            columnfldLogTypeActive.ExtendedProperties.Add("Description", "Log Type Active")
            columnfldLogTypeActive.ExtendedProperties.Add("Length", "1")
            columnfldLogTypeActive.ExtendedProperties.Add("Decimals", "0")
            columnfldLogTypeActive.ExtendedProperties.Add("AllowDBNulls", "false")
            columnfldLogTypeActive.ExtendedProperties.Add("IsInReader", "true")
            columnfldLogTypeActive.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnfldLogTypeActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnfldLogTypeActive.ExtendedProperties.Add("Deklarit.InternalName", "fldLogTypeActive")
            Me.Columns.Add(columnfldLogTypeActive)
            Me.PrimaryKey = New System.Data.DataColumn() {columnfldLogTypeID}
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "LogType")
            Me.ExtendedProperties.Add("Description", "LogType")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub

        ''' <summary>
        ''' The row is detached but already holds its auto-increment ID; it joins the table only
        ''' through AddLogTypeRow or Rows.Add.
        ''' </summary>
        Public Function NewLogTypeRow() As LogTypeRow
            Return CType(Me.NewRow(), LogTypeRow)
        End Function

        ''' <summary>
        ''' Makes NewRow and row loading build LogTypeRow instances, which every CType to LogTypeRow
        ''' in this file relies on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New LogTypeRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LogTypeRow)
        End Function

        ''' <summary>
        ''' The base handler runs first, then the typed event passes on the same row and action; the
        ''' three handlers below follow the same pattern.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent LogTypeRowChanged(Me, New LogTypeRowChangeEvent(CType(e.Row, LogTypeRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent LogTypeRowChanging(Me, New LogTypeRowChangeEvent(CType(e.Row, LogTypeRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent LogTypeRowDeleted(Me, New LogTypeRowChangeEvent(CType(e.Row, LogTypeRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent LogTypeRowDeleting(Me, New LogTypeRowChangeEvent(CType(e.Row, LogTypeRow), e.Action))
        End Sub

        Public Sub RemoveLogTypeRow(ByVal row As LogTypeRow)
            Me.Rows.Remove(row)
        End Sub
    End Class

    ''' <summary>
    ''' Typed row whose properties read and write through the column fields of the owning
    ''' LogTypeDataTable.
    ''' </summary>
    Public Class LogTypeRow
        Inherits System.Data.DataRow

        Public tableLogType As LogTypeDataTable

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table so each property can reach its column field without casting
            ' Me.Table again.
            Me.tableLogType = CType(Me.Table, LogTypeDataTable)
        End Sub

        Public Property fldLogTypeID() As Integer
            Get
                ' Unlike the other getters, a DBNull value here surfaces as the
                ' InvalidCastException from CType rather than a StrongTypingException.
                Return CType(Me(Me.tableLogType.fldLogTypeIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableLogType.fldLogTypeIDColumn) = Value
            End Set
        End Property

        Public Function IsfldLogTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableLogType.fldLogTypeIDColumn)
        End Function

        Public Property fldLogTypeDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableLogType.fldLogTypeDescriptionColumn), String)
                Catch e As System.InvalidCastException
                    ' Converts the cast failure on DBNull into StrongTypingException, keeping the
                    ' original as the inner exception.
                    Throw New System.Data.StrongTypingException("Cannot get value fldLogTypeDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableLogType.fldLogTypeDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsfldLogTypeDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableLogType.fldLogTypeDescriptionColumn)
        End Function

        Public Sub SetfldLogTypeDescriptionNull()
            ' The column is declared AllowDBNull False, so the table rejects this value with
            ' NoNullAllowedException.
            Me(Me.tableLogType.fldLogTypeDescriptionColumn) = System.Convert.DBNull
        End Sub

        Public Property fldLogTypeActive() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableLogType.fldLogTypeActiveColumn), Boolean)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("Cannot get value fldLogTypeActive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableLogType.fldLogTypeActiveColumn) = Value
            End Set
        End Property

        Public Function IsfldLogTypeActiveNull() As Boolean
            Return Me.IsNull(Me.tableLogType.fldLogTypeActiveColumn)
        End Function

        Public Sub SetfldLogTypeActiveNull()
            ' As with the description, the active column disallows nulls, so this value is
            ' rejected by the table.
            Me(Me.tableLogType.fldLogTypeActiveColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Event data carrying the typed row and the DataRowAction that the base row event reported.
    ''' </summary>
    Public Class LogTypeRowChangeEvent
        Inherits System.EventArgs

        Public eventRow As LogTypeRow
        Public eventAction As System.Data.DataRowAction

        Public Sub New(ByVal row As LogTypeRow, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As LogTypeRow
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
    ''' Handler signature shared by the four typed row events of LogTypeDataTable.
    ''' </summary>
    Public Delegate Sub LogTypeRowChangeEventHandler(ByVal sender As Object, ByVal e As LogTypeRowChangeEvent)
End Class
