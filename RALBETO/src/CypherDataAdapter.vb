Option Strict Off

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Runtime.Serialization

Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils

Public Class CypherDataAdapter
      Inherits MarshalByRefObject
      Implements IDataAdapter, ICypherDataAdapter

#Region  "Variable Declarations"

   ''' <summary>
   ''' Typed data set the adapter works on. InitializeMembers sets a fresh one, and every public
   ''' load or save then replaces it with the caller's set, so rows are added to and read from the
   ''' caller's tables.
   ''' </summary>
   Public CypherSet As CypherDataSet
   ''' <summary>
   ''' Transaction passed to GetReadWriteConnection in Update. When none has been set, Initialize
   ''' takes it from the thread's "_Deklarit_Transaction" data slot.
   ''' </summary>
   Public daCurrentTransaction As IDbTransaction
   ''' <summary>
   ''' Row currently being loaded or saved. The private methods share it rather than taking it as an
   ''' argument, so the fill and save steps must run in the order the public methods call them.
   ''' </summary>
   Public rowCypher As CypherDataSet.CypherRow
   ''' <summary>
   ''' Stays Nothing until GetFillParameters creates it. From then on, Fill(CypherDataSet) loads the
   ''' single row keyed by its first value instead of loading the whole table.
   ''' </summary>
   Public fillDataParameters() As SqlParameter

   ''' <summary>
   ''' Raised after a statement for a row has run. For deletes it is raised before the row is marked
   ''' deleted in the data set.
   ''' </summary>
   Public Event CypherUpdated As CypherUpdateEventHandler
   ''' <summary>
   ''' Raised before a row's statement runs, with the mode taken from Gx_mode. Handlers see the row
   ''' before anything reaches the database.
   ''' </summary>
   Public Event CypherUpdating As CypherUpdateEventHandler

   ''' <summary>
   ''' Set to 1 when the last lookup or scan step found a record and 0 when it did not.
   ''' FillByCyhperType and LoadDataCypher decide on this flag alone.
   ''' </summary>
   Dim RcdFound26 As Int16
   ''' <summary>
   ''' Holds the paging SQL built by ScanStartCypher.
   ''' </summary>
   Dim scmdbuf As String
   ''' <summary>
   ''' True when the row being saved was deleted in the data set. It sends Update to Delete instead
   ''' of UpdateCypher.
   ''' </summary>
   Dim _Gxremove As Boolean
   
   ''' <summary>
   ''' Created anew by InitializeMembers on each public call and disposed by Cleanup, so it never
   ''' outlives one operation.
   ''' </summary>
   Dim dsDefault As DataStore
   Private resourceManager As System.Resources.ResourceManager

   Dim connCypherSelect1 As ReadOnlyConnection
   Dim cmCypherSelect1 As ReadOnlyCommand
   Dim CypherSelect1 As IDataReader

   ''' <summary>
   ''' Read-write connection for Update. The lock check, insert and delete all run through it inside
   ''' the same transaction.
   ''' </summary>
   Dim connDefault As ReadWriteConnection
   
   Dim connCypherSelect4 As ReadOnlyConnection
   Dim cmCypherSelect4 As ReadOnlyCommand
   Dim CypherSelect4 As IDataReader
   ''' <summary>
   ''' Gx_mode is the statement type for the current row. It decides whether the lock check runs and
   ''' is passed to CypherUpdating; sMode26 only saves and restores it.
   ''' </summary>
   Dim Gx_mode As StatementType, sMode26 As StatementType

#End Region

   ''' <summary>
   ''' Called at the start of every public load, count and save, because Cleanup disposes the data
   ''' store at the end of each one. The set created here is replaced by the caller's set right
   ''' afterwards.
   ''' </summary>
   Private Sub InitializeMembers()
      CypherSet = New CypherDataSet()
      Initialize()
      'Populate DataStore Instance
      dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
   End Sub

#Region  "Properties"

   Public Property Transaction() As IDbTransaction Implements ICypherDataAdapter.Transaction
      Get
         Return daCurrentTransaction
      End Get

      Set(ByVal Value As IDbTransaction)
         daCurrentTransaction = Value
      End Set
   End Property

   ''' <summary>
   ''' Always reports Passthrough. The setter ignores what it is given.
   ''' </summary>
   Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements ICypherDataAdapter.MissingMappingAction
      Get
         Return System.Data.MissingMappingAction.Passthrough
      End Get
      Set(ByVal Value As System.Data.MissingMappingAction)
      End Set
   End Property

   ''' <summary>
   ''' Always reports Ignore. The setter ignores what it is given.
   ''' </summary>
   Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements ICypherDataAdapter.MissingSchemaAction
      Get
         Return System.Data.MissingSchemaAction.Ignore
      End Get
      Set(ByVal Value As System.Data.MissingSchemaAction)
      End Set
   End Property

   Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements ICypherDataAdapter.TableMappings
      Get
         ' A new, empty collection on every call; no mappings are kept between calls.
         Dim tables As New System.Data.Common.DataTableMappingCollection()
         Return tables
      End Get
   End Property

#End Region

#Region  "Public Functions"

   ' FillSchema
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As SchemaType) As DataTable() Implements ICypherDataAdapter.FillSchema
      ' Returns the tables the set already holds, in the set's order. Nothing is read from the
      ' database, and schemaType is not used.
      Dim tables(dataSet.Tables.Count - 1) As DataTable

      dataSet.Tables.CopyTo(tables, 0)
      Return tables
   End Function

   ' Fill By Record
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Public Overridable Overloads Function Fill(ByVal dataSet As CypherDataSet, ByVal dataRecord As IDataRecord) As Integer
      ' Takes the key from the record's "CyhperType" column and loads that one type. It throws
      ' CypherNotFoundException when no row has that key.
      Return Fill(dataSet, CType(dataRecord("CyhperType"), String))
   End Function

   Public Overridable Overloads Function Fill(ByVal dataSet As CypherDataSet, ByVal dataRecord As DataRow) As Integer
      ' Same as the IDataRecord overload, but reads the key from a DataRow.
      Return Fill(dataSet, CType(dataRecord("CyhperType"), String))
   End Function

   ' Fill By Primary Key
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Public Overridable Overloads Function FillByCyhperType(ByVal dataSet As CypherDataSet, ByVal cyhperType As String) As Boolean
      ' Gets a fresh data store and transaction lookup before the caller's set is installed.
      InitializeMembers()
      CypherSet = dataSet

      ' A detached row carries the key into GetByPrimaryKey. It is added to the table only if the
      ' lookup finds a match.
      rowCypher = CypherSet.Cypher.NewCypherRow()
      rowCypher.CyhperType = cyhperType

      Try
         LoadTableCypher()
         ' Marks the loaded row Unchanged so a later Update skips it. Edits still pending in the
         ' caller's set stay pending.
         If RcdFound26 = 1 Then
            rowCypher.AcceptChanges()
         End If
      Finally
         Cleanup()
      End Try

      ' RcdFound26 is 0 when no row matched, which the caller receives as False rather than as an
      ' exception.
      If RcdFound26 = 0 Then
         Return False
      End If
      Return True
   End Function

   Public Overridable Overloads Function Fill(ByVal dataSet As CypherDataSet, ByVal cyhperType As String) As Integer Implements ICypherDataAdapter.FillByCyhperType
      ' Turns a miss into CypherNotFoundException, using the "inex" resource text formatted with
      ' "Cypher". Finding the row returns 1, the one row loaded.
      If Not FillByCyhperType(dataSet, cyhperType) Then Throw New CypherNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Cypher"))
      Return 1
   End Function

   Public Overridable Overloads Function Fill(ByVal dataSet As CypherDataSet) As Integer Implements ICypherDataAdapter.Fill
      If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
         ' Once GetFillParameters has been called, the first parameter's value is treated as a
         ' key. This path then loads one row and throws if it is absent.
         Return Fill(dataSet, fillDataParameters(0).Value.ToString())
      Else
         Try
            InitializeMembers()
            CypherSet = dataSet
            ' Passing startRow 0 and maxRows -1 makes ScanStartCypher select every row, and the
            ' loop in LoadDataCypher never reaches the -1 limit.
            Dim rowsBefore As Integer = dataSet.Cypher.Rows.Count
            LoadChildCypher(0, -1)
            dataSet.AcceptChanges()
            Return dataSet.Cypher.Rows.Count - rowsBefore

         Finally
            Cleanup()
         End Try
      End If
      Return 0
   End Function

   Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ICypherDataAdapter.Fill
      ' A typed set is filled directly. Any other DataSet is filled through a new typed set whose
      ' tables are then merged into it.
      CypherSet = TryCast(dataSet, CypherDataSet)
      If Not CypherSet Is Nothing Then
         Return Fill(CypherSet)
      End If

      CypherSet = New CypherDataSet()
      Dim rowsLoaded As Integer = Fill(CypherSet)
      dataSet.Merge(CypherSet)
      Return rowsLoaded
   End Function

   ' Fill Page
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Public Overridable Function FillPage(ByVal dataSet As CypherDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ICypherDataAdapter.FillPage

      InitializeMembers()
      CypherSet = dataSet

      Try
         ' Example: startRow 10 and maxRows 5 load the 11th to 15th types in key order. Without a
         ' negative maxRows, at most maxRows rows are added.
         LoadChildCypher(startRow, maxRows)
         dataSet.AcceptChanges()

      Finally
         Cleanup()
      End Try

      Return 0
   End Function

   ' GetRecordCount
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Public Overridable Function GetRecordCount() As Integer Implements ICypherDataAdapter.GetRecordCount

      InitializeMembers()
      Try
         ' Runs a COUNT over the whole table without taking locks.
         Return GetInternalRecordCount()
      Finally
         Cleanup()
      End Try
   End Function

   Private Function GetInternalRecordCount() As Integer
      connCypherSelect1 = dsDefault.GetReadOnlyConnection()
      CypherSelect1 = Nothing
      Dim result As Int32
      Try
         cmCypherSelect1 = connCypherSelect1.GetCommand("SELECT COUNT(*) FROM [Cypher] (NOLOCK) ", False)
         CypherSelect1 = cmCypherSelect1.FetchData()

         ' A NULL count is read as 0. The value is read straight after FetchData, which leaves the
         ' reader on the result row.
         If CypherSelect1.IsDBNull(0) Then
            result = 0
         Else
            result = CypherSelect1.GetInt32(0)
         End If
      Finally
         If Not CypherSelect1 Is Nothing Then CypherSelect1.Close()
         dsDefault.CloseConnection(connCypherSelect1)
      End Try
      Return result

   End Function

#End Region

#Region  "Public Methods"

   ' Get Fill Parameters
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Public Overridable Function GetFillParameters() As IDataParameter() Implements ICypherDataAdapter.GetFillParameters
      If fillDataParameters Is Nothing Then
         ' The parameter is created with no value. Until the caller sets it, Fill loads every row;
         ' once set, Fill reads the value with ToString.
         Dim cyhperTypeParameter As New SqlParameter("CyhperType", VarChar)

         fillDataParameters = New SqlParameter() {cyhperTypeParameter}
      End If

      Return fillDataParameters
   End Function
   ' Update
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, ICypherDataAdapter.Update
      Dim typedSet As CypherDataSet = CType(dataSet, CypherDataSet)
      InitializeMembers()

      ' Joins the transaction found by Initialize or set through Transaction, if there is one.
      connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
      CypherSet = typedSet

      If Not CypherSet Is Nothing Then
         Dim row As CypherDataSet.CypherRow

         Try
            connDefault.BeginTransaction()
            For Each row In CypherSet.Cypher
               rowCypher = row
               ' Rows not reported as changed are skipped, so an unchanged set runs no statements.
               If Helpers.IsRowChanged(rowCypher) Then
                  ' Must run before the mode test below. It sets Gx_mode and _Gxremove, and
                  ' replaces a deleted row with a copy of its original values.
                  ReadRowCypher()
                  If rowCypher.RowState = DataRowState.Added Then
                     InsertCypher()
                  Else
                     If _Gxremove Then
                        ' Deleted rows go to Delete. Modified rows go to UpdateCypher, which runs
                        ' the lock check and raises both events but sends no SQL of its own.
                        Delete()
                     Else
                        UpdateCypher()
                     End If
                  End If
               End If
            Next row

            connDefault.Commit()
            ' Only accepts changes if no errors
            dataSet.AcceptChanges()

         Catch ex As Exception
            ' Any failure, including lock, concurrency, duplicate-key or delete-refusal
            ' exceptions, rolls back every statement already run in this call before the exception
            ' is rethrown.
            connDefault.Rollback()
            Throw ex
         Finally
            Cleanup()
         End Try
      Else
         ' A Nothing argument is refused before any transaction starts, using the "nulldset"
         ' resource text.
         Cleanup()
         Throw New ArgumentException(resourceManager.GetString("nulldset"))
      End If
      Return 0

   End Function

#End Region

#Region  "Private Methods"

   ' Load Record based on Primary Key
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub LoadTableCypher()
      GetByPrimaryKey()

      ' Only a found key adds the row, so a miss leaves the table unchanged.
      If RcdFound26 = 1 Then
         AddRowCypher()
      End If

   End Sub

   Private Sub LoadRowCypher()
      AddRowCypher()
   End Sub
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub ReadRowCypher()

      ' For a deleted row the mode comes out as Delete, which lets
      ' CheckOptimisticConcurrencyCypher run its lock check for deletes.
      Gx_mode = Mode.FromRowState(rowCypher.RowState)

      _Gxremove = (rowCypher.RowState = DataRowState.Deleted)
      If _Gxremove Then
         ' The field values of a deleted DataRow can only be read as its original version, so
         ' later steps work on a copy holding those values.
         rowCypher = DataSetUtil.CloneOriginalDataRow(rowCypher)
      End If

   End Sub
   ' Get By Primary Key
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub GetByPrimaryKey()

      Dim connDefault As ReadOnlyConnection
      Dim cmdDefault As ReadOnlyCommand
      connDefault = dsDefault.GetReadOnlyConnection()
      cmdDefault = connDefault.GetCommand("SELECT [CyhperType] FROM [Cypher] (NOLOCK) WHERE [CyhperType] = @CyhperType ", False)

      ' The parameter is added only when the command has none. If the command already carries it,
      ' only the value is set again.
      If cmdDefault.IDbCommand.Parameters.Count = 0 Then cmdDefault.IDbCommand.Parameters.Add(New SqlParameter("@CyhperType", SqlDbType.VarChar, 20))
      cmdDefault.SetParameter(0, rowCypher("CyhperType"))

      Dim CypherSelect As IDataReader
      CypherSelect = cmdDefault.FetchData()

      ' When a row matches, its stored key is copied back over the key that was looked up, and the
      ' flag is set to 1.
      If cmdDefault.HasMoreRows Then
         RcdFound26 = 1
         rowCypher("CyhperType") = dsDefault.Db.GetString(CypherSelect, 0)

         sMode26 = Gx_mode
         Gx_mode = StatementType.Select
         Gx_mode = sMode26
      Else
         RcdFound26 = 0
      End If

      CypherSelect.Close()
      dsDefault.CloseConnection(connDefault)

   End Sub
   ' Check Optimistic Concurrency
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub CheckOptimisticConcurrencyCypher()

      ' Inserts skip this check. A clash on an insert is caught by DupKey after the INSERT runs.
      If Not Gx_mode = StatementType.Insert Then
         ' Lock the row and check that it still exists
         Dim cmd As ReadWriteCommand
         ' UPDLOCK takes an update lock on the row inside the Update transaction. Another writer
         ' then cannot change it before this call commits or rolls back.
         cmd = connDefault.GetCommand("SELECT [CyhperType] FROM [Cypher] (UPDLOCK) WHERE [CyhperType] = @CyhperType ", False)

         If cmd.IDbCommand.Parameters.Count = 0 Then cmd.IDbCommand.Parameters.Add(New SqlParameter("@CyhperType", SqlDbType.VarChar, 20))
         cmd.SetParameter(0, rowCypher("CyhperType"))

         Dim reader As IDataReader
         reader = cmd.FetchData()
         ' Locked means the row is held by another session. That becomes
         ' CypherDataLockedException, using the "lock" resource text, and nothing is written.
         If cmd.Locked Then
            reader.Close()
            Throw New CypherDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Cypher"))
         End If

         ' No row means the key no longer exists in the table. That becomes
         ' CypherDataChangedException, using the "waschg" resource text.
         If Not cmd.HasMoreRows Then
            reader.Close()
            Throw New CypherDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Cypher"))
         End If
         reader.Close()
      End If

   End Sub

   ' Insert
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub InsertCypher()
      ' Mode is Insert here, so only the CypherUpdating event has any effect before the INSERT.
      CheckOptimisticConcurrencyCypher()
      AfterConfirmCypher()
      Dim cmd As ReadWriteCommand
      cmd = connDefault.GetCommand("INSERT INTO [Cypher] ([CyhperType]) VALUES (@CyhperType)", False)

      If cmd.IDbCommand.Parameters.Count = 0 Then cmd.IDbCommand.Parameters.Add(New SqlParameter("@CyhperType", SqlDbType.VarChar, 20))

      cmd.SetParameter(0, rowCypher("CyhperType"))

      cmd.ExecuteStmt()

      ' An INSERT whose key already exists becomes CypherDuplicateKeyException, using the
      ' "noupdate" resource text. Update then rolls back the whole batch.
      If cmd.DupKey Then
         Throw New CypherDuplicateKeyException(resourceManager.GetString("noupdate"))
      End If

      OnCypherUpdated(New CypherEventArgs(rowCypher, StatementType.Insert))
      EndLevelCypher()
   End Sub

   ' Update
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub UpdateCypher()

      CheckOptimisticConcurrencyCypher()
      AfterConfirmCypher()

      ' The row's CyhperType is its only column, and this method issues no database statement.
      ' Handlers receive the row as it is in the data set.
      OnCypherUpdated(New CypherEventArgs(rowCypher, StatementType.Update))

      EndLevelCypher()

   End Sub

   ' Delete
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub Delete()

      ' Set before the lock check, so a deleted row is always checked even if its mode was derived
      ' differently.
      Gx_mode = StatementType.Delete

      CheckOptimisticConcurrencyCypher()
      AfterConfirmCypher()

      Dim cmd As ReadWriteCommand
      cmd = connDefault.GetCommand("DELETE FROM [Cypher]  WHERE [CyhperType] = @CyhperType", False)

      If cmd.IDbCommand.Parameters.Count = 0 Then cmd.IDbCommand.Parameters.Add(New SqlParameter("@CyhperType", SqlDbType.VarChar, 20))
      ' With this mask, a foreign-key violation is reported through cmd.ForeignKeyError after
      ' ExecuteStmt. The caller decides what to do next.
      cmd.ErrorMask = ErrorMask.ForeignKeyError

      cmd.SetParameter(0, rowCypher("CyhperType"))

      cmd.ExecuteStmt()
      If cmd.ForeignKeyError Then
         ' Product rows that still reference this type raise ProductInvalidDeleteException, and
         ' the batch rolls back.
         CheckDeleteErrorsCypher()
      End If
      OnCypherUpdated(New CypherEventArgs(rowCypher, StatementType.Delete))

      ' Acts on the copy made in ReadRowCypher, not on the caller's row. The caller's deleted row
      ' is cleared by AcceptChanges in Update.
      rowCypher.Delete()
      sMode26 = Gx_mode
      Gx_mode = StatementType.Delete
      EndLevelCypher()
      Gx_mode = sMode26
   End Sub

   ''' <summary>
   ''' Uses its own read-only connection outside the Update transaction, and closes it before
   ''' throwing.
   ''' </summary>
   Private Sub CheckDeleteErrorsCypher()
      Dim connDefault As ReadOnlyConnection
      Dim cmdDefault As ReadOnlyCommand
      connDefault = dsDefault.GetReadOnlyConnection()
      cmdDefault = connDefault.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [CyhperType] = @CyhperType ", False)

      If cmdDefault.IDbCommand.Parameters.Count = 0 Then cmdDefault.IDbCommand.Parameters.Add(New SqlParameter("@CyhperType", SqlDbType.VarChar, 20))
      cmdDefault.SetParameter(0, rowCypher("CyhperType"))

      Dim CypherSelect As IDataReader
      CypherSelect = cmdDefault.FetchData()

      ' One referencing product is enough to refuse the delete. The message comes from the "del"
      ' resource text formatted with "Product".
      If cmdDefault.HasMoreRows Then
         CypherSelect.Close()
         dsDefault.CloseConnection(connDefault)

         Throw New ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Product"))
      End If

      CypherSelect.Close()
      dsDefault.CloseConnection(connDefault)
   End Sub

   ' Level Methods
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub EndLevelCypher()

   End Sub

   ''' <summary>
   ''' Leaves the reader open and positioned for LoadDataCypher. ScanEndCypher must close it
   ''' afterwards.
   ''' </summary>
   Private Sub ScanStartCypher(ByVal startRow As Integer, ByVal maxRows As Integer)

      connCypherSelect4 = dsDefault.GetReadOnlyConnection()

      ' A negative maxRows selects every row in key order.
      If maxRows >= 0 Then
         If startRow = 0 Then
            ' Example: startRow 0 and maxRows 5 give TOP 5 ordered by key. maxRows 0 gives TOP 0,
            ' which returns no rows.
            scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [CyhperType] FROM [Cypher] (NOLOCK) ORDER BY [CyhperType]"
         Else
            ' Example: startRow 10 and maxRows 5. The innermost query takes the first 10 keys, the
            ' middle query takes the next 5 keys not among them, and the outer query returns those
            ' 5 in order.
            scmdbuf = "SELECT [CyhperType] FROM [Cypher] (NOLOCK) WHERE [CyhperType] IN ( SELECT TOP " & maxRows.ToString() & " [CyhperType]  FROM [Cypher] (NOLOCK) WHERE [CyhperType] NOT IN ( SELECT TOP " & startRow.ToString() & " [CyhperType]  FROM [Cypher] (NOLOCK) ORDER BY [CyhperType]) ORDER BY [CyhperType]) ORDER BY [CyhperType]"
         End If
      Else
         scmdbuf = "SELECT [CyhperType] FROM [Cypher] (NOLOCK) ORDER BY [CyhperType] "
      End If

      cmCypherSelect4 = connCypherSelect4.GetCommand(scmdbuf, False)
      CypherSelect4 = cmCypherSelect4.FetchData()
      ' Cleared before ScanLoadCypher so that an empty result leaves the flag at 0.
      RcdFound26 = 0
      ScanLoadCypher()
   End Sub

   Private Sub ScanNextCypher()
      ' Advancing the reader updates HasMoreRows. At the end of the data, the flag below stays 0
      ' and the load loop stops.
      cmCypherSelect4.HasMoreRows = CypherSelect4.Read()
      RcdFound26 = 0
      ScanLoadCypher()
   End Sub

   Private Sub ScanLoadCypher()
      Gx_mode = StatementType.Select
      If cmCypherSelect4.HasMoreRows Then
         RcdFound26 = 1
         ' Writes into the current rowCypher. A new row must be created before each call, or the
         ' previous loaded row would be overwritten.
         rowCypher("CyhperType") = dsDefault.Db.GetString(CypherSelect4, 0)
      End If
   End Sub

   Private Sub ScanEndCypher()
      CypherSelect4.Close()
      dsDefault.CloseConnection(connCypherSelect4)
   End Sub
   ' After Methods
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub AfterConfirmCypher()
      OnCypherUpdating(New CypherEventArgs(rowCypher, Gx_mode))
   End Sub


   ' Load Child Records
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************
   '***************************************************************************

   Private Sub CreateNewRowCypher()
      ' A detached row of the caller's table, filled by ScanLoadCypher and added by LoadRowCypher.
      rowCypher = CypherSet.Cypher.NewCypherRow()
   End Sub

   Private Sub LoadChildCypher(ByVal startRow As Integer, ByVal maxRows As Integer)
      CreateNewRowCypher()
      ScanStartCypher(startRow, maxRows)
      LoadDataCypher(maxRows)
   End Sub

   Private Sub LoadDataCypher(ByVal maxRows As Integer)
      Dim recordCounter As Int32
      ' BeginLoadData suspends constraint checks and index upkeep while rows are added.
      ' EndLoadData below turns them back on.
      CypherSet.Cypher.BeginLoadData()
      recordCounter = 0
      If Not RcdFound26 = 0 Then
         ScanLoadCypher()
         ' Stops when the reader is exhausted or when recordCounter equals maxRows. With maxRows
         ' -1 the count never matches, so every row is loaded.
         Do While Not RcdFound26 = 0 AndAlso Not recordCounter = maxRows
            recordCounter += 1
            LoadRowCypher()
            ' A fresh row for the next record. After the last record it is never added to the
            ' table.
            CreateNewRowCypher()
            ScanNextCypher()
         Loop
      End If
      ScanEndCypher()
      CypherSet.Cypher.EndLoadData()
   End Sub

   Private Sub AddRowCypher()
      CypherSet.Cypher.AddCypherRow(rowCypher)
   End Sub

   Private Sub OnCypherUpdated(ByVal e As CypherEventArgs)
      RaiseEvent CypherUpdated(Me, e)
   End Sub

   Private Sub OnCypherUpdating(ByVal e As CypherEventArgs)
      RaiseEvent CypherUpdating(Me, e)
   End Sub

#End Region

   ''' <summary>
   ''' Carries the row and statement type to CypherUpdating and CypherUpdated handlers. For deletes,
   ''' the row is the copy of the original values.
   ''' </summary>
   Public Class CypherEventArgs
         Inherits EventArgs

      Public _statementType As StatementType
      Public _dataRow As CypherDataSet.CypherRow

      Public Sub New(ByVal row As CypherDataSet.CypherRow, ByVal statementType As StatementType)
         _dataRow = row
         _statementType = statementType
      End Sub

      Public ReadOnly Property StatementType() As StatementType
         Get
            Return _statementType
         End Get
      End Property

      ''' <summary>
      ''' Settable, so a handler can replace the instance the event carries. The adapter does not
      ''' read it back after raising the event.
      ''' </summary>
      Public Property Row() As CypherDataSet.CypherRow
         Get
            Return _dataRow
         End Get
         Set(ByVal Value As CypherDataSet.CypherRow)
            _dataRow = Value
         End Set
      End Property
   End Class

   ''' <summary>
   ''' Each exception type keeps the serialization constructor so it can be rebuilt when it crosses
   ''' the remoting boundary of this MarshalByRefObject adapter.
   ''' </summary>
   <Serializable()> _
   Public Class CypherNotFoundException
      Inherits Deklarit.DataNotFoundException

      Public Sub New()
      End Sub

      Public Sub New(ByVal message As String)
         MyBase.New(message)
      End Sub

      Public Sub New(ByVal message As String, ByVal inner As Exception)
         MyBase.New(message, inner)
      End Sub


      Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
         MyBase.New(info, context)
      End Sub

   End Class

   <Serializable()> _
   Public Class CypherDataLockedException
      Inherits Deklarit.DataLockedException

      Public Sub New()
      End Sub

      Public Sub New(ByVal message As String)
         MyBase.New(message)
      End Sub

      Public Sub New(ByVal message As String, ByVal inner As Exception)
         MyBase.New(message, inner)
      End Sub


      Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
         MyBase.New(info, context)
      End Sub

   End Class

   <Serializable()> _
   Public Class CypherDataChangedException
      Inherits Deklarit.DataChangedException

      Public Sub New()
      End Sub

      Public Sub New(ByVal message As String)
         MyBase.New(message)
      End Sub

      Public Sub New(ByVal message As String, ByVal inner As Exception)
         MyBase.New(message, inner)
      End Sub


      Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
         MyBase.New(info, context)
      End Sub

   End Class

   <Serializable()> _
   Public Class CypherDuplicateKeyException
      Inherits Deklarit.DuplicateKeyException

      Public Sub New()
      End Sub

      Public Sub New(ByVal message As String)
         MyBase.New(message)
      End Sub

      Public Sub New(ByVal message As String, ByVal inner As Exception)
         MyBase.New(message, inner)
      End Sub


      Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
         MyBase.New(info, context)
      End Sub

   End Class

   <Serializable()> _
   Public Class ProductInvalidDeleteException
      Inherits Deklarit.InvalidDeleteException

      Public Sub New()
      End Sub

      Public Sub New(ByVal message As String)
         MyBase.New(message)
      End Sub

      Public Sub New(ByVal message As String, ByVal inner As Exception)
         MyBase.New(message, inner)
      End Sub


      Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
         MyBase.New(info, context)
      End Sub

   End Class

   Public Delegate Sub CypherUpdateEventHandler(ByVal sender As Object, ByVal e As CypherEventArgs)

   ''' <summary>
   ''' Disposes the per-call data store. Every public method creates a new one through
   ''' InitializeMembers before any further database work.
   ''' </summary>
   Protected Sub Cleanup()
      dsDefault.Dispose()
   End Sub

   Private Sub Initialize()
      resourceManager = Deklarit.Utils.ResourceManager.Instance
      RcdFound26 = 0
      _Gxremove = False
      scmdbuf = ""
      ' An explicitly set transaction takes precedence. Otherwise the one stored in the thread's
      ' "_Deklarit_Transaction" slot is used, which may be Nothing.
      If (Transaction Is Nothing) Then
        Transaction = DirectCast(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
      End If
   End Sub

End Class

''' <summary>
''' What callers reach on CypherDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICypherDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Function FillByCyhperType(ByVal dataSet As CypherDataSet, ByVal cyhperType As String) As Integer
  Overloads Function Fill(ByVal dataSet As CypherDataSet) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As CypherDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount() As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
