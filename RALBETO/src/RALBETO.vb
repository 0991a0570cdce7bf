Imports Deklarit.Data
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Data

''' <summary>
''' Hands out a forward-only reader over the EmployeePosition table and owns the store, connection
''' and command behind it. Each Open call builds a fresh store. Callers read the returned reader and
''' then call Close or Dispose on this object, not only on the reader, so that the store is released
''' as well.
''' </summary>
Public Class EmployeePositionDataReader
Implements IDisposable
   ''' <summary>
   ''' Set by Dispose so that a second Dispose or Close does nothing. init_reader clears it again,
   ''' so an instance can be opened again after it has been closed.
   ''' </summary>
   Private m_Disposed As Boolean
   ''' <summary>
   ''' Created from Configuration.ConnectionString on every open call and released in Cleanup.
   ''' </summary>
   Private dsDefault As DataStore
   Private connDefault As ReadWriteConnection
   Private cmEmployeePositionSelect5 As ReadWriteCommand
   ''' <summary>
   ''' The reader last returned to the caller. Dispose closes it before the connection.
   ''' </summary>
   Private EmployeePositionSelect5 As IDataReader

   ''' <summary>
   ''' Does nothing, so no store or connection exists until Open or OpenByEmployeePositionID runs.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Shared setup for both open methods: it clears the disposed flag and creates a new store for
   ''' SQL Server from the configured connection string.
   ''' </summary>
   Private Sub init_reader()
      If dsDefault IsNot Nothing Then Dispose()
      Initialize()
      dsDefault = New Datastore(New SqlServerHandler, Configuration.ConnectionString)
      m_Disposed = False
   End Sub


   ''' <summary>
   ''' Returns every position in ascending ID order, so rows with IDs 5, 1 and 2 come back as 1, 2,
   ''' 5.
   ''' </summary>
   Public Function Open() As IDataReader
      init_reader()

      connDefault = dsDefault.GetReadWriteConnection()

      ' The column order is fixed: ordinal 0 is EmployeePositionID and ordinal 1 is
      ' EmployeePosition, which matters to callers that read by index.
      cmEmployeePositionSelect5 = connDefault.GetCommand("SELECT [EmployeePositionID], [EmployeePosition] FROM [EmployeePosition] ORDER BY [EmployeePositionID] ", False)
      ' CloseConnection makes closing the reader also close its connection. Dispose still closes
      ' connDefault explicitly afterwards.
      EmployeePositionSelect5 = cmEmployeePositionSelect5.ExecuteReader(CommandBehavior.CloseConnection)
      Return EmployeePositionSelect5
   End Function

   ''' <summary>
   ''' Runs the same query filtered to one ID. When no row matches, it returns an empty reader
   ''' rather than raising an error.
   ''' </summary>
   Public Function OpenByEmployeePositionID(ByVal employeePositionID As Int32) As IDataReader
      init_reader()

      connDefault = dsDefault.GetReadWriteConnection()

      cmEmployeePositionSelect5 = connDefault.GetCommand("SELECT [EmployeePositionID], [EmployeePosition] FROM [EmployeePosition] WHERE [EmployeePositionID] = @EmployeePositionID ORDER BY [EmployeePositionID] ", False)

      ' The parameter is added only when the command has none yet, so a command that already
      ' carries parameters does not get a second @EmployeePositionID.
      If (cmEmployeePositionSelect5.IDbCommand.Parameters.Count = 0) Then

         cmEmployeePositionSelect5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@EmployeePositionID", SqlDbType.Int))
      End If
      ' Position 0 is the single parameter, declared above as SqlDbType.Int, so the ID is sent as
      ' an integer.
      cmEmployeePositionSelect5.SetParameter(0, employeePositionID)
      EmployeePositionSelect5 = cmEmployeePositionSelect5.ExecuteReader(CommandBehavior.CloseConnection)
      Return EmployeePositionSelect5
   End Function

   ''' <summary>
   ''' The nested Try/Finally blocks make each later step run even when an earlier one throws: first
   ''' the reader, then the connection, then the store through Cleanup. The flag is set before
   ''' anything is closed, so a Dispose that failed partway is not retried by a second call.
   ''' </summary>
   Public Sub Dispose() Implements IDisposable.Dispose
      If m_Disposed = False Then
         m_Disposed = True
         Try
            If EmployeePositionSelect5 IsNot Nothing Then EmployeePositionSelect5.Close()

         Finally
            Try
               If connDefault IsNot Nothing Then connDefault.Close()
            Finally
               Cleanup()
            End Try
         End Try
      End If
   End Sub

   ''' <summary>
   ''' Same as Dispose and runs at most once per open.
   ''' </summary>
   Public Sub Close()
      Me.Dispose()
   End Sub

   ''' <summary>
   ''' Releases the store created by init_reader. It is protected so that a derived class can call
   ''' it.
   ''' </summary>
   Protected Sub Cleanup()
      If dsDefault IsNot Nothing Then dsDefault.Dispose()

   End Sub


   ''' <summary>
   ''' Only clears the flag. init_reader calls it before the store is created.
   ''' </summary>
   Private Sub Initialize()
      m_Disposed = False
   End Sub
End Class

''' <summary>
''' A typed DataSet holding a single EmployeePosition table, reached through the EmployeePosition
''' property. Both the XML path and the binary deserialization path rebuild the typed table from a
''' schema and then call InitVars, so the field points at the table that is actually in Tables.
''' </summary>
<Serializable(), _
 System.ComponentModel.DesignerAttribute("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class EmployeePositionDataSet
    Inherits DataSet

   ''' <summary>
   ''' Must refer to the same object as Tables("EmployeePosition"). InitVars restores this after a
   ''' clone, a merge or deserialization.
   ''' </summary>
   Public tableEmployeePosition As EmployeePositionDataTable

   <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property EmployeePosition() As EmployeePositionDataTable
      Get
         Return Me.tableEmployeePosition
      End Get
   End Property

   Public Sub New()
      Me.InitClass()
   End Sub

   ''' <summary>
   ''' Writes this set's own schema into a memory stream and reads it back. Resetting Position to 0
   ''' is required, because otherwise reading would start at the end of the stream and find nothing.
   ''' </summary>
   Protected Overrides Function GetSchemaSerializable() As Xml.Schema.XmlSchema
      Dim stream As New System.IO.MemoryStream()
      Me.WriteXmlSchema(New Xml.XmlTextWriter(stream, Nothing))
      stream.Position = 0
      Return Xml.Schema.XmlSchema.Read(New Xml.XmlTextReader(stream), Nothing)
   End Function

   ''' <summary>
   ''' Reset empties the set, and the XML is loaded into a plain DataSet first. A typed table is
   ''' then created from its EmployeePosition table, copying table-level settings only, and the
   ''' set-level settings are copied.
   ''' </summary>
   Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
      Me.Reset()
      Dim ds As New DataSet()
      ds.ReadXml(reader)
      If (Not (ds.Tables("EmployeePosition")) Is Nothing) Then
         Me.Tables.Add(New EmployeePositionDataTable(ds.Tables("EmployeePosition")))
      End If
      Me.DataSetName = ds.DataSetName
      Me.Prefix = ds.Prefix
      Me.Namespace = ds.Namespace
      Me.Locale = ds.Locale
      Me.CaseSensitive = ds.CaseSensitive
      Me.EnforceConstraints = ds.EnforceConstraints
      ' Runs after the typed table is added, so the incoming columns and rows land in that typed
      ' table instead of a new plain one. MissingSchemaAction.Add creates the columns the typed
      ' table does not have yet.
      Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
      ' When the XML has no EmployeePosition table, this leaves tableEmployeePosition as Nothing.
      Me.InitVars()
   End Sub

    ''' <summary>
    ''' Binary deserialization. When the info carries an XmlSchema string, the typed table and
    ''' settings are rebuilt from it, as ReadXmlSerializable does. Otherwise the default schema from
    ''' InitClass is used. GetSerializationData then restores the data.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
      Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
      If (Not (strSchema) Is Nothing) Then
          Dim ds As System.Data.DataSet = New System.Data.DataSet()
         ds.ReadXmlSchema(New Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
         If (Not (ds.Tables("EmployeePosition")) Is Nothing) Then
            Me.Tables.Add(New EmployeePositionDataTable(ds.Tables("EmployeePosition")))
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
         Me.InitClass()
      End If
      Me.GetSerializationData(info, context)
   End Sub

    ''' <summary>
    ''' Builds the default schema. The extended properties are string metadata for code that reads
    ''' them; the DataSet itself does not act on them.
    ''' </summary>
    Private Sub InitClass()
      Me.DataSetName = "EmployeePositionDataSet"
      Me.Namespace = "http://www.tempuri.org/EmployeePosition"
      Me.tableEmployeePosition = New EmployeePositionDataTable()
      Me.Tables.Add(Me.tableEmployeePosition)

      Me.ExtendedProperties.Add("DataAdapterName", "EmployeePositionDataAdapter")
      Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2011")
      Me.ExtendedProperties.Add("DataSetName", "EmployeePositionDataSet")
      Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IEmployeePositionDataAdapter")
      Me.ExtendedProperties.Add("ObjectName", "EmployeePosition")
      Me.ExtendedProperties.Add("ObjectDescription", "EmployeePosition")
      Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
      Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
      Me.ExtendedProperties.Add("NameSpace", "SMS")
      Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
      Me.ExtendedProperties.Add("CachePriority", "Medium")
   End Sub

      ''' <summary>
      ''' The cast holds because the base Clone creates an instance of the runtime type. The copy's
      ''' field still has to be pointed at the copy's own table, which InitVars does.
      ''' </summary>
      Public Overrides Function Clone() As System.Data.DataSet
      Dim cln As EmployeePositionDataSet = CType(MyBase.Clone, EmployeePositionDataSet)
      cln.InitVars()
      Return cln
   End Function

    ''' <summary>
    ''' Rebinds the field to the table now in Tables, which is Nothing when no such table was
    ''' loaded, and then rebinds that table's column fields.
    ''' </summary>
    Friend Sub InitVars()
      Me.tableEmployeePosition = CType(Me.Tables("EmployeePosition"), EmployeePositionDataTable)
      If (Not (Me.tableEmployeePosition) Is Nothing) Then
         Me.tableEmployeePosition.InitVars()
      End If
   End Sub

    ''' <summary>
    ''' Returning False keeps Tables, and Relations below, out of designer code generation. The
    ''' table is reached through the EmployeePosition property instead.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
      Return False
   End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
      Return False
   End Function

    ''' <summary>
    ''' Follows the ShouldSerialize naming pattern for the EmployeePosition property, so that
    ''' property is never reported as needing serialization.
    ''' </summary>
    Private Function ShouldSerializeEmployeePosition() As Boolean
      Return False
   End Function

    ''' <summary>
    ''' Signature shared by the four typed row events of EmployeePositionDataTable.
    ''' </summary>
    Public Delegate Sub EmployeePositionRowChangeEventHandler(ByVal sender As Object, ByVal e As EmployeePositionRowChangeEvent)

   ''' <summary>
   ''' A typed table whose two column fields must point at columns in its own Columns collection.
   ''' InitClass creates those columns for a new table; InitVars looks them up by name for a table
   ''' built by deserialization or cloning.
   ''' </summary>
   <Serializable()> _
    Public Class EmployeePositionDataTable
      Inherits DataTable
      Implements System.Collections.IEnumerable

      ''' <summary>
      ''' Filled by InitClass or InitVars. It is Nothing if the table has no column of this name.
      ''' </summary>
      Public columnEmployeePositionID As DataColumn
      Public columnEmployeePosition As DataColumn

       Friend Sub New()
         MyBase.New("EmployeePosition")
         Me.InitClass()
      End Sub

       ''' <summary>
       ''' The base constructor restores columns and rows, and InitVars then rebinds the column
       ''' fields to them.
       ''' </summary>
       Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
         MyBase.New(info, context)
         Me.InitVars()
      End Sub

       ''' <summary>
       ''' Copies only table-level settings from a plain table. Columns are not created here; they
       ''' arrive later through Merge. CaseSensitive, Locale and Namespace are copied only when they
       ''' differ from the source's DataSet, so otherwise they keep inheriting from the set this
       ''' table joins. The source table must belong to a DataSet.
       ''' </summary>
       Friend Sub New(ByVal table As DataTable)
         MyBase.New(table.TableName)
         If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
            Me.CaseSensitive = table.CaseSensitive
         End If
         If (table.Locale.ToString() <> table.DataSet.Locale.ToString()) Then
            Me.Locale = table.Locale
         End If
         If (table.Namespace <> table.DataSet.Namespace) Then
            Me.Namespace = table.Namespace
         End If
         Me.Prefix = table.Prefix
         Me.MinimumCapacity = table.MinimumCapacity
         Me.DisplayExpression = table.DisplayExpression
      End Sub

       ''' <summary>
       ''' Same as Rows.Count, so rows marked Deleted but not yet accepted are counted.
       ''' </summary>
       Public ReadOnly Property Count() As Integer
         Get
            Return Me.Rows.Count
         End Get
      End Property

       Public ReadOnly Property EmployeePositionIDColumn() As DataColumn
         Get
            Return Me.columnEmployeePositionID
         End Get
      End Property

       Public ReadOnly Property EmployeePositionColumn() As DataColumn
         Get
            Return Me.columnEmployeePosition
         End Get
      End Property

       ''' <summary>
       ''' The index is zero-based, and out-of-range values fail in Rows.
       ''' </summary>
       Default Public ReadOnly Property Item(ByVal index As Integer) As EmployeePositionRow
         Get
            Return CType(Me.Rows(index), EmployeePositionRow)
         End Get
      End Property

      ''' <summary>
      ''' Like the three events below, this is raised after the matching base DataTable event, and
      ''' only when a handler is attached.
      ''' </summary>
      Public Event EmployeePositionRowChanged As EmployeePositionRowChangeEventHandler

      Public Event EmployeePositionRowChanging As EmployeePositionRowChangeEventHandler

      Public Event EmployeePositionRowDeleted As EmployeePositionRowChangeEventHandler

      Public Event EmployeePositionRowDeleting As EmployeePositionRowChangeEventHandler

       ''' <summary>
       ''' The row must be one this table created and must not already be in a table, or Rows.Add
       ''' fails.
       ''' </summary>
       Public Overloads Sub AddEmployeePositionRow(ByVal row As EmployeePositionRow)
         Me.Rows.Add(row)
      End Sub

       ''' <summary>
       ''' Only the name is set. The ID comes from the column's auto-increment, so the first two
       ''' rows added get -1 and -2. A name longer than 50 characters fails at assignment because of
       ''' MaxLength.
       ''' </summary>
       Public Overloads Function AddEmployeePositionRow(ByVal employeePosition As String) As EmployeePositionRow
         Dim rowEmployeePositionRow As EmployeePositionRow = CType(Me.NewRow, EmployeePositionRow)

         rowEmployeePositionRow("EmployeePosition") = employeePosition
         Me.Rows.Add(rowEmployeePositionRow)
         Return rowEmployeePositionRow
      End Function

       ''' <summary>
       ''' Searches through the primary key and returns Nothing when no row has that ID.
       ''' </summary>
       Public Function FindByEmployeePositionID(ByVal employeePositionID As Integer) As EmployeePositionRow
         Return CType(Me.Rows.Find(New Object() {employeePositionID}), EmployeePositionRow)
      End Function

       ''' <summary>
       ''' Enumerates plain DataRow objects, including deleted ones, so callers must cast each item.
       ''' </summary>
       Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
         Return Me.Rows.GetEnumerator
      End Function

      ''' <summary>
      ''' Same reason as the DataSet Clone: the copy's column fields must be bound to the copy's own
      ''' columns.
      ''' </summary>
      Public Overrides Function Clone() As DataTable
         Dim cln As EmployeePositionDataTable = CType(MyBase.Clone, EmployeePositionDataTable)
         cln.InitVars()
         Return cln
      End Function

       ''' <summary>
       ''' Looks up columns by name, so it works however the columns were created.
       ''' </summary>
       Friend Sub InitVars()
         Me.columnEmployeePositionID = MyBase.Columns("EmployeePositionID")
         Me.columnEmployeePosition = MyBase.Columns("EmployeePosition")
      End Sub


       ''' <summary>
       ''' Builds the schema for a new table. The negative seed and step give new rows the temporary
       ''' IDs -1, -2, -3 and so on, keeping them apart from the positive IDs of loaded rows.
       ''' Together with AllowDBNull False and Unique, these settings make the ID usable as the key.
       ''' </summary>
       Public Sub InitClass()
         Me.columnEmployeePositionID = New DataColumn("EmployeePositionID", GetType(Int32), "", MappingType.Element)
         Me.columnEmployeePositionID.AllowDBNull = False
         Me.columnEmployeePositionID.Caption = "Employee Position ID"
         Me.columnEmployeePositionID.Unique = True
         Me.columnEmployeePositionID.AutoIncrement = True
         Me.columnEmployeePositionID.AutoIncrementSeed = -1
         Me.columnEmployeePositionID.AutoIncrementStep = -1

         Me.columnEmployeePositionID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
         Me.columnEmployeePositionID.ExtendedProperties.Add("AutoNumber", "true")
         Me.columnEmployeePositionID.ExtendedProperties.Add("IsKey", "true")
         Me.columnEmployeePositionID.ExtendedProperties.Add("ReadOnly", "false")
         Me.columnEmployeePositionID.ExtendedProperties.Add("DeklaritType", "int")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Description", "Employee Position ID")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Length", "5")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Decimals", "0")
         Me.columnEmployeePositionID.ExtendedProperties.Add("IsDomainAttribute", "true")
         Me.columnEmployeePositionID.ExtendedProperties.Add("DomainType", "AutoIDType")
         Me.columnEmployeePositionID.ExtendedProperties.Add("AllowDBNulls", "false")
         Me.columnEmployeePositionID.ExtendedProperties.Add("IsInReader", "true")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Deklarit.Casing", "default")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
         Me.columnEmployeePositionID.ExtendedProperties.Add("Deklarit.InternalName", "EmployeePositionID")
         MyBase.Columns.Add(Me.columnEmployeePositionID)

         ' The name is required and holds at most 50 characters. Its default is DBNull, so a new
         ' row's name stays null until it is set, and Rows.Add fails while it is still null.
         Me.columnEmployeePosition = New DataColumn("EmployeePosition", GetType(String), "", MappingType.Element)
         Me.columnEmployeePosition.AllowDBNull = False
         Me.columnEmployeePosition.Caption = "Employee Position"
         Me.columnEmployeePosition.MaxLength = 50
         Me.columnEmployeePosition.DefaultValue = System.Convert.DBNull

         Me.columnEmployeePosition.ExtendedProperties.Add("Deklarit.IsDescription", "false")
         Me.columnEmployeePosition.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
         Me.columnEmployeePosition.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
         Me.columnEmployeePosition.ExtendedProperties.Add("IsKey", "false")
         Me.columnEmployeePosition.ExtendedProperties.Add("ReadOnly", "false")
         Me.columnEmployeePosition.ExtendedProperties.Add("DeklaritType", "svchar")
         Me.columnEmployeePosition.ExtendedProperties.Add("Description", "Employee Position")
         Me.columnEmployeePosition.ExtendedProperties.Add("Length", "50")
         Me.columnEmployeePosition.ExtendedProperties.Add("Decimals", "0")
         Me.columnEmployeePosition.ExtendedProperties.Add("IsDomainAttribute", "true")
         Me.columnEmployeePosition.ExtendedProperties.Add("DomainType", "NameType")
         Me.columnEmployeePosition.ExtendedProperties.Add("AllowDBNulls", "false")
         Me.columnEmployeePosition.ExtendedProperties.Add("IsInReader", "true")
         Me.columnEmployeePosition.ExtendedProperties.Add("Deklarit.Casing", "default")
         Me.columnEmployeePosition.ExtendedProperties.Add("Deklarit.IsPassword", "false")
         Me.columnEmployeePosition.ExtendedProperties.Add("Deklarit.InternalName", "EmployeePosition")
         MyBase.Columns.Add(Me.columnEmployeePosition)
         ' Set after both columns are in Columns. FindByEmployeePositionID depends on it.
         Me.PrimaryKey = New DataColumn() {Me.columnEmployeePositionID}
         Me.ExtendedProperties.Add("ParentLvl", "")
         Me.ExtendedProperties.Add("LevelName", "EmployeePosition")
         Me.ExtendedProperties.Add("Description", "EmployeePosition")
         Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
      End Sub

       ''' <summary>
       ''' The row is not yet in the table. Its ID already holds the next auto-increment value and
       ''' its name is null, so set the name before adding the row.
       ''' </summary>
       Public Function NewEmployeePositionRow() As EmployeePositionRow
         Return CType(Me.NewRow, EmployeePositionRow)
      End Function

       ''' <summary>
       ''' NewRow calls this, so every row this table creates is an EmployeePositionRow, which the
       ''' casts in this class rely on.
       ''' </summary>
       Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
         Return New EmployeePositionRow(builder)
      End Function

       Protected Overrides Function GetRowType() As System.Type
         Return GetType(EmployeePositionRow)
      End Function

       ''' <summary>
       ''' The base call runs first, so ordinary RowChanged handlers run before the typed one. The
       ''' three overrides below follow the same order.
       ''' </summary>
       Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowChanged(e)
         If (Not (Me.EmployeePositionRowChangedEvent) Is Nothing) Then
            RaiseEvent EmployeePositionRowChanged(Me, New EmployeePositionRowChangeEvent(CType(e.Row, EmployeePositionRow), e.Action))
         End If
      End Sub

       Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowChanging(e)
         If (Not (Me.EmployeePositionRowChangingEvent) Is Nothing) Then
            RaiseEvent EmployeePositionRowChanging(Me, New EmployeePositionRowChangeEvent(CType(e.Row, EmployeePositionRow), e.Action))
         End If
      End Sub

       Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowDeleted(e)
         If (Not (Me.EmployeePositionRowDeletedEvent) Is Nothing) Then
            RaiseEvent EmployeePositionRowDeleted(Me, New EmployeePositionRowChangeEvent(CType(e.Row, EmployeePositionRow), e.Action))
         End If
      End Sub

       Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
         MyBase.OnRowDeleting(e)
         If (Not (Me.EmployeePositionRowDeletingEvent) Is Nothing) Then
            RaiseEvent EmployeePositionRowDeleting(Me, New EmployeePositionRowChangeEvent(CType(e.Row, EmployeePositionRow), e.Action))
         End If
      End Sub

       ''' <summary>
       ''' Rows.Remove deletes the row and accepts the removal at once, so it leaves no Deleted row
       ''' behind.
       ''' </summary>
       Public Sub RemoveEmployeePositionRow(ByVal row As EmployeePositionRow)
         Me.Rows.Remove(row)
      End Sub

   End Class

    ''' <summary>
    ''' A typed row whose properties read and write through the owning table's column fields, so
    ''' those fields must be bound.
    ''' </summary>
    Public Class EmployeePositionRow
      Inherits DataRow

      ''' <summary>
      ''' Captured once in the constructor; a row's Table does not change.
      ''' </summary>
      Public tableEmployeePosition As EmployeePositionDataTable

       Friend Sub New(ByVal rb As DataRowBuilder)
         MyBase.New(rb)
         Me.tableEmployeePosition = CType(Me.Table, EmployeePositionDataTable)
      End Sub

       Public Property EmployeePositionID() As Integer
         Get
            ' There is no null check, because the column does not allow nulls in rows stored in
            ' the table.
            Return CType(Me(Me.tableEmployeePosition.EmployeePositionIDColumn), Integer)
         End Get
         Set(ByVal value As Integer)
            Me(Me.tableEmployeePosition.EmployeePositionIDColumn) = value
         End Set
      End Property

      Public Function IsEmployeePositionIDNull() As Boolean
         Return Me.IsNull(Me.tableEmployeePosition.EmployeePositionIDColumn)
      End Function

       ''' <summary>
       ''' A DBNull name makes the cast throw InvalidCastException, which is rethrown as
       ''' StrongTypingException. Calling IsEmployeePositionNull first avoids this.
       ''' </summary>
       Public Property EmployeePosition() As String
         Get
            Try
               Return CType(Me(Me.tableEmployeePosition.EmployeePositionColumn), String)
            Catch e As InvalidCastException
               Throw New StrongTypingException("Cannot get value EmployeePosition because it is DBNull.", e)
            End Try
         End Get
         Set(ByVal value As String)
            Me(Me.tableEmployeePosition.EmployeePositionColumn) = value
         End Set
      End Property

       Public Function IsEmployeePositionNull() As Boolean
         Return Me.IsNull(Me.tableEmployeePosition.EmployeePositionColumn)
      End Function

       ''' <summary>
       ''' The column disallows nulls, so a row holding this value cannot be added to the table.
       ''' </summary>
       Public Sub SetEmployeePositionNull()
         Me(Me.tableEmployeePosition.EmployeePositionColumn) = System.Convert.DBNull
      End Sub

   End Class

    ''' <summary>
    ''' Event data passed to the four typed row events: the affected row and the DataRowAction that
    ''' applied to it.
    ''' </summary>
    Public Class EmployeePositionRowChangeEvent
      Inherits EventArgs

      Public eventRow As EmployeePositionRow
      Public eventAction As DataRowAction

      Public Sub New(ByVal row As EmployeePositionRow, ByVal action As DataRowAction)
         MyBase.New()
         Me.eventRow = row
         Me.eventAction = action
      End Sub

       Public ReadOnly Property Row() As EmployeePositionRow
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
