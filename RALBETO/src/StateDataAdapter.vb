Imports System
Imports System.Threading
Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.DataHelpers
Imports Deklarit.Utils
Imports System.Runtime.Serialization
Imports System.Data
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Globalization

Public Class StateDataAdapter
  Inherits MarshalByRefObject
  Implements System.Data.IDataAdapter
  Implements IStateDataAdapter

#Region "Class Specific Code"
  ' Declare control variable
  Public StateSet As StateDataSet
  ''' <summary>
  ''' Backing field for the Transaction property. When it is still Nothing, Initialize fills it from
  ''' the thread's named data slot, and Update passes it to GetReadWriteConnection.
  ''' </summary>
  Public daCurrentTransaction As IDbTransaction
  ''' <summary>
  ''' The row that every private load, scan and write method reads and writes. Because all of them
  ''' share this one field, two operations running at once on the same instance would overwrite each
  ''' other's current row.
  ''' </summary>
  Public rowState As StateDataSet.StateRow
  ''' <summary>
  ''' Stays Nothing until GetFillParameters creates it. Once it exists, Fill(StateDataSet) loads
  ''' only the row whose StateID is in its first parameter, instead of the whole table.
  ''' </summary>
  Public fillDataParameters As SqlClient.SqlParameter()

  ''' <summary>
  ''' Every public load, count and update starts here. It resets the per-call state and creates a
  ''' fresh DataStore, which Cleanup disposes at the end of the operation.
  ''' </summary>
  Private Sub InitializeMembers()
    StateSet = New StateDataSet
    Initialize()
    dsDefault = New Deklarit.Data.DataStore(New SqlServerHandler, Configuration.ConnectionString)
  End Sub
#End Region
#Region "Overrides & Overloads"
  '  This Table Adapter class can be used 
  '  as a transactional DataAdapter
  Public Property Transaction() As IDbTransaction Implements IStateDataAdapter.Transaction
    Get
      Return daCurrentTransaction
    End Get
    Set(ByVal Value As IDbTransaction)
      daCurrentTransaction = Value
    End Set
  End Property

  ''' <summary>
  ''' The getter always returns Passthrough and the setter ignores its value, so the caller cannot
  ''' change this setting.
  ''' </summary>
  Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
    Get
      Return System.Data.MissingMappingAction.Passthrough
    End Get
    Set(ByVal Value As System.Data.MissingMappingAction)
    End Set
  End Property
  ''' <summary>
  ''' The getter always returns Ignore and the setter discards its value.
  ''' </summary>
  Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
    Get
      Return System.Data.MissingSchemaAction.Ignore
    End Get
    Set(ByVal Value As System.Data.MissingSchemaAction)
    End Set
  End Property
  ''' <summary>
  ''' Each call builds a new, empty collection, so mappings added to the returned object are not
  ''' kept.
  ''' </summary>
  Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
    Get
      Return New System.Data.Common.DataTableMappingCollection
    End Get
  End Property
  ''' <summary>
  ''' Returns the dataset's existing tables unchanged. schemaType is not read and no schema is
  ''' loaded from the database.
  ''' </summary>
  Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
    Dim tbls(dataSet.Tables.Count - 1) As DataTable
    dataSet.Tables.CopyTo(tbls, 0)
    Return tbls
  End Function


  ''' <summary>
  ''' Reads only the StateID column of the record and delegates to the key-based Fill. A key with no
  ''' matching row therefore raises StateNotFoundException.
  ''' </summary>
  Overridable Function Fill(ByVal dataSet As StateDataSet, ByVal dataRecord As IDataRecord) As Integer
    Fill = Fill(dataSet, CInt(dataRecord("StateID")))
  End Function



  Overridable Function Fill(ByVal dataSet As StateDataSet, ByVal dataRecord As DataRow) As Integer
    Fill = Fill(dataSet, CInt(dataRecord("StateID")))
  End Function
#End Region
#Region "Table Adapter Class Interfaces"
  ''' <summary>
  ''' The new row is not yet in the table; it only carries the key that GetByPrimaryKey reads.
  ''' LoadTableState adds it to the table only when a match exists. The method returns False instead
  ''' of throwing when there is no match.
  ''' </summary>
  Overridable Function FillByStateID(ByVal dataSet As StateDataSet, ByVal stateID As Integer) As Boolean
    InitializeMembers()
    StateSet = dataSet
    rowState = StateSet.State.NewStateRow()
    rowState.StateID = stateID
    Try
      LoadTableState()
      If RcdFound20 = 1 Then
        rowState.AcceptChanges()
      End If
    Finally
      Cleanup()
    End Try
    ' RcdFound20 was set by GetByPrimaryKey, so it can still be read after Cleanup has disposed
    ' the store.
    If RcdFound20 = 0 Then
      Return False
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' Turns a False result from FillByStateID into StateNotFoundException. On success it
  ''' returns 1, the one row loaded.
  ''' </summary>
  Overridable Function Fill(ByVal dataSet As StateDataSet, ByVal stateID As Integer) As Integer Implements IStateDataAdapter.Fill
    If Not FillByStateID(dataSet, stateID) Then
      Throw New StateNotFoundException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("inex"), "State"))
    Else
      Return 1
    End If
  End Function
  Overridable Function Fill(ByVal dataSet As StateDataSet) As Integer
    ' When GetFillParameters has been called, the first parameter's value is parsed as a StateID.
    ' For example, a value of 7 loads only state 7, and throws if state 7 is missing.
    If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
      Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString))
    Else
      Try
        InitializeMembers()
        StateSet = dataSet
        Dim rowsBefore As Integer = dataSet.State.Rows.Count
        ' Start row 0 with maxRows -1 makes ScanStartState build the unpaged query, so every state
        ' is loaded in ascending StateID order.
        LoadChildState(0, -1)
        dataSet.AcceptChanges()
        Return dataSet.State.Rows.Count - rowsBefore
      Finally
        Cleanup()
      End Try
    End If
  End Function
  '  This procedure fills all DataTables in a Dataset
  Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IStateDataAdapter.Fill
    ' A typed StateDataSet is filled in place. Any other DataSet receives the rows by merging them
    ' from a temporary StateDataSet.
    StateSet = TryCast(dataSet, StateDataSet)
    If Not (StateSet Is Nothing) Then Return Fill(StateSet)
    StateSet = New StateDataSet
    Dim rowsLoaded As Integer = Fill(StateSet)
    dataSet.Merge(StateSet)
    Return rowsLoaded
  End Function
  ''' <summary>
  ''' Loads one page of states ordered by StateID. See ScanStartState for how startRow and maxRows
  ''' become SQL.
  ''' </summary>
  Overridable Function FillPage(ByVal dataSet As StateDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IStateDataAdapter.FillPage
    InitializeMembers()
    StateSet = dataSet
    Try
      LoadChildState(startRow, maxRows)
      dataSet.AcceptChanges()
    Finally
      Cleanup()
    End Try
    Return 0
  End Function
  ''' <summary>
  ''' Opens its own store through InitializeMembers, so it needs no earlier Fill.
  ''' </summary>
  Overridable Function GetRecordCount() As Integer
    InitializeMembers()
    Try
      Return GetInternalRecordCount()
    Finally
      Cleanup()
    End Try
  End Function
  Private Function GetInternalRecordCount() As Integer 'Change Access Mode to Public if DataAdapter required to be shared between Client/Server !
    connStateSelect1 = dsDefault.GetReadOnlyConnection
    ' NOLOCK reads without taking shared locks, so the count can include rows from transactions
    ' that have not yet committed.
    cmStateSelect1 = connStateSelect1.GetCommand("SELECT COUNT(*) FROM [State] (NOLOCK) ", False)
    StateSelect1 = cmStateSelect1.FetchData()
    ' A database NULL in the first column is reported as 0.
    If StateSelect1.IsDBNull(0) Then
      GetInternalRecordCount = 0
    Else
      GetInternalRecordCount = StateSelect1.GetInt32(0)
    End If
    StateSelect1.Close()
    dsDefault.CloseConnection(connStateSelect1)

  End Function
  ''' <summary>
  ''' Created on the first call only; later calls return the same array, so a value set on it stays
  ''' in effect for later Fill(StateDataSet) calls.
  ''' </summary>
  Overridable Function GetFillParameters() As IDataParameter() Implements IStateDataAdapter.GetFillParameters, System.Data.IDataAdapter.GetFillParameters
    If fillDataParameters Is Nothing Then
      Dim StateID As New SqlClient.SqlParameter("StateID", SqlDbType.Int)

      fillDataParameters = New SqlClient.SqlParameter() {StateID}
    End If
    Return fillDataParameters
  End Function
  Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IStateDataAdapter.Update, System.Data.IDataAdapter.Update

    Dim typedSet As StateDataSet = CType(dataSet, StateDataSet)
    InitializeMembers()
    ' The read-write connection is opened before the null check below, using the transaction that
    ' Initialize may have taken from the thread slot.
    connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
    StateSet = typedSet
    If Not (StateSet Is Nothing) Then
      Try
        ' All statements for all changed rows run in this one transaction, so they commit or roll
        ' back together.
        connDefault.BeginTransaction()
        For Each rowState In StateSet.State
          If Helpers.IsRowChanged(rowState) Then
            ' Sets the mode, the original name for the concurrency check, and whether the row is a
            ' delete, before the branch below reads them.
            ReadRowState()
            If rowState.RowState = DataRowState.Added Then
              InsertState()
            Else
              If _Gxremove Then
                Delete()
              Else
                UpdateState()
              End If
            End If
          End If
        Next
        connDefault.Commit()
        ' Runs only after every row statement has succeeded. AcceptChanges turns Added and
        ' Modified rows into Unchanged and removes Deleted ones.
        dataSet.AcceptChanges()
      Catch ex As Exception
        ' Any exception from a row statement, a concurrency check, a delete check or an event
        ' handler undoes every row written in this call.
        connDefault.Rollback()
        Throw ex
      Finally
        Cleanup()
      End Try
    Else
      Cleanup()
      Throw New ArgumentException(resManager.GetString("nulldset"))
    End If
    Return 0
  End Function
#End Region
#Region "Table Adapter Class TableLoad Methods"
  Private Sub LoadTableState()
    ' Fills rowState from the database and sets RcdFound20 to 1 or 0. The row is added to the
    ' table only on a match.
    GetByPrimaryKey()
    If (RcdFound20 = 1) Then
      AddRowState()
    End If
  End Sub
#End Region
#Region "Table Adapter Class TableLoad (child) Methods"
  Private Sub LoadRowState()
    AddRowState()
  End Sub
#End Region
#Region "Table Adapter Class RowState Methods"
  Private Sub ReadRowState()
    Gx_mode = Mode.FromRowState(rowState.RowState)
    If rowState.RowState <> DataRowState.Added Then
      ' Keeps the name as it was first loaded, for CheckOptimisticConcurrencyState. Added rows
      ' have no original version, so their current value is used.
      m__StateNameOriginal = rowState("StateName", DataRowVersion.Original)
    Else
      m__StateNameOriginal = rowState("StateName")
    End If
    _Gxremove = (rowState.RowState = DataRowState.Deleted)
    If _Gxremove Then
      ' ADO.NET throws when a Deleted row's current values are read. The original version is
      ' therefore copied into a new row so that Delete can still read StateID.
      rowState = CType(DataSetUtil.CloneOriginalDataRow(rowState), StateDataSet.StateRow)
    End If
  End Sub
#End Region
#Region "Handle Primary Key"
  '  The primary key is normally sorted in ascending order.
  '  In order to know the total number of rows in the table,
  '  when requested, this ReadOnlyConnection object is used to count the
  '  number of rows (in ascending order).
  Private connStateSelect1 As Deklarit.Data.ReadOnlyConnection
  'SQL select command to count the number of rows, in ascending order
  Private cmStateSelect1 As Deklarit.Data.ReadOnlyCommand
  'reader for the above SQL select command
  Private StateSelect1 As IDataReader
  ''' <summary>
  ''' The read-write connection that holds the transaction used by Update and by every insert,
  ''' update and delete statement.
  ''' </summary>
  Private connDefault As Deklarit.Data.ReadWriteConnection
  ' Non-transactional data reader (ReadOnlyConnection) object
  Private connStateSelect4 As Deklarit.Data.ReadOnlyConnection
  ' Non-transactional command for Page Fetch operations
  Private cmStateSelect4 As Deklarit.Data.ReadOnlyCommand
  ' Selection Data Reader for Initial Load Page operations
  Private StateSelect4 As IDataReader
  Private Sub GetByPrimaryKey()
    Dim connState As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
    Dim cmGetByPrimaryKeyState As ReadOnlyCommand = _
          connState.GetCommand( _
          "SELECT [StateID], [StateName] " + _
          "FROM [State] (NOLOCK) WHERE [StateID] = @StateID ", False)
    ' Adds the parameter only if the command does not already have it, so a command that is handed
    ' back again is not given a second @StateID.
    If cmGetByPrimaryKeyState.IDbCommand.Parameters.Count = 0 Then
      cmGetByPrimaryKeyState.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateID", SqlDbType.Int))
    End If
    cmGetByPrimaryKeyState.SetParameter(0, rowState("StateID"))
    Dim DataReaderState As IDataReader = cmGetByPrimaryKeyState.FetchData()
    ' When the key matches, the database values overwrite the row's fields. For example, StateID 5
    ' comes back together with its stored StateName.
    If cmGetByPrimaryKeyState.HasMoreRows Then
      RcdFound20 = 1
      rowState("StateID") = dsDefault.Db.GetInt32(DataReaderState, 0)
      rowState("StateName") = dsDefault.Db.GetString(DataReaderState, 1)
      sMode20 = Gx_mode
      Gx_mode = StatementType.Select
      Gx_mode = sMode20    ' Restore original Modus
    Else
      RcdFound20 = 0
    End If
    DataReaderState.Close()
    dsDefault.CloseConnection(connState)
  End Sub
#End Region
#Region "Optimistic Concurrency Control Methods"
  ''' <summary>
  ''' Inserts skip this check. For an update or delete, the row is re-read under UPDLOCK inside the
  ''' open transaction. UPDLOCK keeps other writers off the row until commit or rollback, so the
  ''' comparison still holds when the write runs.
  ''' </summary>
  Private Sub CheckOptimisticConcurrencyState()
    If Gx_mode <> StatementType.Insert Then
      Dim cmLockingState As ReadWriteCommand = connDefault.GetCommand( _
          "SELECT [StateID], [StateName] " + _
          "FROM [State] (UPDLOCK) WHERE [StateID] = @StateID ", False)
      If cmLockingState.IDbCommand.Parameters.Count = 0 Then
        cmLockingState.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateID", SqlDbType.Int))
      End If
      cmLockingState.SetParameter(0, rowState("StateID"))
      Dim DataReaderState As IDataReader = cmLockingState.FetchData()
      ' A row that another session has locked raises StateDataLockedException. The reader is
      ' closed first.
      If cmLockingState.Locked Then
        DataReaderState.Close()
        Throw New StateDataLockedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("lock"), "State"))
      End If
      ' The check passes only if the row still exists and its stored name equals the name first
      ' loaded. For example, if the row was loaded as "Texas" and another user has since renamed
      ' it "Tejas", StateDataChangedException is thrown and Update rolls back.
      If cmLockingState.HasMoreRows AndAlso _
          StringUtil.ObjectStringEquals( _
          m__StateNameOriginal, _
          dsDefault.Db.GetString(DataReaderState, 1)) _
          Then
      Else
        DataReaderState.Close()
        Throw New StateDataChangedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("waschg"), "State"))
      End If
      DataReaderState.Close()
    End If
  End Sub
#End Region
#Region "Table Adapter Class Insert/Update/Delete"

  Private Sub InsertState()
    '  Performs Optimistic Concurrency Control
    CheckOptimisticConcurrencyState()
    ' Raises StateUpdating before the INSERT, so a handler that throws stops the row from being
    ' written.
    AfterConfirmState()
    ' The same batch returns SCOPE_IDENTITY, the identity value generated in this scope, so the
    ' new key is returned in the same round trip.
    Dim cmInsertState As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [State] ([StateName]) VALUES (@StateName); SELECT SCOPE_IDENTITY()", False)
    If cmInsertState.IDbCommand.Parameters.Count = 0 Then
      cmInsertState.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateName", SqlDbType.VarChar, 50))
    End If
    cmInsertState.SetParameter(0, rowState("StateName"))
    Dim dataReaderState As IDataReader = cmInsertState.FetchData()
    ' SCOPE_IDENTITY returns a numeric value, which is read as a decimal and converted. For
    ' example, 42 becomes StateID 42 on the caller's row before AcceptChanges runs.
    rowState.StateID = Convert.ToInt32(dataReaderState.GetDecimal(0))
    dataReaderState.Close()
    If cmInsertState.DupKey Then
    End If
    ' Raised after the write, while the transaction is still open. If a handler throws, Update
    ' rolls back.
    OnStateUpdated(New StateEventArgs(rowState, StatementType.Insert))
    EndLevelState()
  End Sub
  Private Sub UpdateState()
    '  Performs Optimistic Concurrency Control
    CheckOptimisticConcurrencyState()
    AfterConfirmState()
    ' Only StateName is written. The key in the WHERE clause is the one that the concurrency check
    ' has just locked.
    Dim cmUpdateState As ReadWriteCommand = connDefault.GetCommand("UPDATE [State] SET [StateName]=@StateName  WHERE [StateID] = @StateID", False)

    If cmUpdateState.IDbCommand.Parameters.Count = 0 Then
      cmUpdateState.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateName", SqlDbType.VarChar, 50))
      cmUpdateState.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateID", SqlDbType.Int))
    End If
    cmUpdateState.SetParameter(0, rowState("StateName"))
    cmUpdateState.SetParameter(1, rowState("StateID"))
    cmUpdateState.ExecuteStmt()
    OnStateUpdated(New StateEventArgs(rowState, StatementType.Update))
    EndLevelState()
  End Sub
  Private Sub Delete()
    ' Sets the mode explicitly so that the concurrency check runs and StateUpdating reports a
    ' delete.
    Gx_mode = StatementType.Delete
    ' Performs Optimistic Concurrency Control
    CheckOptimisticConcurrencyState()
    AfterConfirmState()
    Dim cmDeleteState As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [State] " + _
    " WHERE [StateID] = @StateID", False)
    If cmDeleteState.IDbCommand.Parameters.Count = 0 Then
      cmDeleteState.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateID", SqlDbType.Int))
    End If
    ' just return error if key value is not found
    cmDeleteState.ErrorMask = ErrorMask.KeyNotFound
    cmDeleteState.SetParameter(0, rowState("StateID"))
    cmDeleteState.ExecuteStmt()
    '  If a foreign key constraint is broken
    If cmDeleteState.ForeignKeyError Then
      CheckDeleteErrorsState()
    End If
    ' Raised before the row is marked deleted, so handlers can still read the row's values.
    OnStateUpdated(New StateEventArgs(rowState, StatementType.Delete))
    rowState.Delete()      ' mark row as deleted
    sMode20 = Gx_mode
    Gx_mode = StatementType.Delete
    EndLevelState()
    Gx_mode = sMode20
  End Sub
#End Region

#Region "Error Handling Methods"

  ''' <summary>
  ''' Looks, on a separate read-only connection, for any company that still uses this StateID. The
  ''' connection is closed on both paths.
  ''' </summary>
  Private Sub CheckDeleteErrorsState()
    Dim connCompanyCheck As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
    Dim cmCompanyCheck As ReadOnlyCommand = _
     connCompanyCheck.GetCommand( _
          "SELECT [CompanyID] " + _
          "FROM [Company] (NOLOCK) WHERE [StateID] = @StateID ", False)
    If cmCompanyCheck.IDbCommand.Parameters.Count = 0 Then
      cmCompanyCheck.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@StateID", SqlDbType.Int))
    End If
    cmCompanyCheck.SetParameter(0, rowState("StateID"))
    Dim dataReaderCompany As IDataReader = cmCompanyCheck.FetchData()
    If cmCompanyCheck.HasMoreRows Then
      dataReaderCompany.Close()
      dsDefault.CloseConnection(connCompanyCheck)
      ' This exception passes up through Update's catch, which rolls back the transaction.
      Throw New CompanyInvalidDeleteException(String.Format(resManager.GetString("del"), "Company"))
    End If
    dataReaderCompany.Close()
    dsDefault.CloseConnection(connCompanyCheck)

  End Sub
#End Region

#Region "Table Adapter Class Level Methods"

#Region "_End_Level"
  Private Sub EndLevelState()
    '  Insert/Update/Delete Associated (child) rows
    If Gx_mode <> StatementType.Insert Then
    End If
  End Sub

#End Region
#End Region
#Region "Scan Methods"

  ''' <summary>
  ''' maxRows below 0 loads every row. Start row 0 uses a plain TOP query. Otherwise, rows are paged
  ''' by excluding the first startRow IDs. For example, startRow 20 with maxRows 10 drops the 20
  ''' lowest IDs and takes the next 10, which are the 21st through 30th IDs in ascending order.
  ''' </summary>
  Private Sub ScanStartState(ByVal startRow As Integer, ByVal maxRows As Integer)
    connStateSelect4 = dsDefault.GetReadOnlyConnection()
    If maxRows >= 0 Then
      If startRow = 0 Then
        scmdbuf = "SELECT TOP " + maxRows.ToString + " " + _
         " [StateID], [StateName] FROM [State] (NOLOCK) ORDER BY [StateID]"
      Else
        scmdbuf = "SELECT [StateID], [StateName] FROM [State] (NOLOCK) WHERE [StateID] IN " + _
         "( SELECT TOP " + maxRows.ToString + " [StateID] " + _
         " FROM [State] (NOLOCK) WHERE [StateID] NOT IN " + _
         "( SELECT TOP " + startRow.ToString + " [StateID] " + _
         " FROM [State] (NOLOCK) ORDER BY [StateID]) ORDER BY [StateID]) ORDER BY [StateID]"
      End If
    Else
      scmdbuf = "SELECT [StateID], [StateName] FROM [State] (NOLOCK) ORDER BY [StateID] "
    End If
    cmStateSelect4 = connStateSelect4.GetCommand(scmdbuf, False)
    StateSelect4 = cmStateSelect4.FetchData()
    ' Cleared first, so that ScanLoadState alone decides whether the first row was found.
    RcdFound20 = 0
    ScanLoadState()
  End Sub

  Private Sub ScanNextState()
    ' The reader's Read result becomes HasMoreRows, so ScanLoadState sees whether another row
    ' exists.
    cmStateSelect4.HasMoreRows = StateSelect4.Read()
    RcdFound20 = 0
    ScanLoadState()
  End Sub

  ''' <summary>
  ''' Copies the reader's current row into rowState and sets RcdFound20 to 1. When no row is left,
  ''' RcdFound20 keeps the 0 set by the caller, which ends the loop in LoadDataState.
  ''' </summary>
  Private Sub ScanLoadState()
    Gx_mode = StatementType.Select
    If cmStateSelect4.HasMoreRows Then
      RcdFound20 = 1
      rowState("StateID") = dsDefault.Db.GetInt32(StateSelect4, 0)
      rowState("StateName") = dsDefault.Db.GetString(StateSelect4, 1)
    End If
  End Sub

  ''' <summary>
  ''' Closes the page reader and its connection. LoadDataState always calls this, even when no row
  ''' was found.
  ''' </summary>
  Private Sub ScanEndState()
    StateSelect4.Close()
    dsDefault.CloseConnection(connStateSelect4)

  End Sub
#End Region
#Region "AfterConfirm Methods"


  ''' <summary>
  ''' Raises StateUpdating with the current mode. It runs after the concurrency check and before the
  ''' SQL statement in insert, update and delete.
  ''' </summary>
  Private Sub AfterConfirmState()

    OnStateUpdating(New StateEventArgs(rowState, Gx_mode))
  End Sub

#End Region


#Region "Create NewRowTable Methods"

  Private Sub CreateNewRowState()
    rowState = StateSet.State.NewStateRow
  End Sub
#End Region
#Region "LoadChildXXX Table Sub"
  ''' <summary>
  ''' Gives the scan a fresh row to fill before the first read.
  ''' </summary>
  Private Sub LoadChildState(ByVal startRow As Integer, ByVal maxRows As Integer)
    CreateNewRowState()
    ScanStartState(startRow, maxRows)
    LoadDataState(maxRows)
  End Sub
#End Region
#Region "Load DataRows into DataSet"
  ''' <summary>
  ''' rowsAdded counts the rows added. When maxRows is -1, rowsAdded never equals it, so the loop ends only when the
  ''' reader runs out. When maxRows is 2, the loop stops after the second row is added.
  ''' </summary>
  Private Sub LoadDataState(ByVal maxRows As Integer)
    ' BeginLoadData suspends notifications, index upkeep and constraint checks until EndLoadData,
    ' which speeds up a bulk load.
    StateSet.State.BeginLoadData()
    Dim rowsAdded As Integer = 0
    If RcdFound20 <> 0 Then
      ScanLoadState()
      Do While (RcdFound20 <> 0 AndAlso rowsAdded <> maxRows)
        rowsAdded = rowsAdded + 1
        LoadRowState()
        ' The row just added now belongs to the table, so the next read needs a new row; writing
        ' into the old one would change the stored row.
        CreateNewRowState()
        ScanNextState()
      Loop
    End If
    ScanEndState()
    StateSet.State.EndLoadData()
  End Sub
#End Region
#Region "Add new Row into Dataset"
  Private Sub AddRowState()
    StateSet.State.AddStateRow(rowState)
  End Sub

#End Region


#Region "On_UpdateXXX Handlers"

  ''' <summary>
  ''' Raised after a row's insert, update or delete statement has run, inside the open transaction.
  ''' </summary>
  Public Event StateUpdated As StateUpdateEventHandler

  Private Sub OnStateUpdated(ByVal e As StateEventArgs)
    RaiseEvent StateUpdated(Me, e)
  End Sub

  ''' <summary>
  ''' Raised before each row's SQL statement runs. If a handler throws, the row is not written and
  ''' Update rolls back.
  ''' </summary>
  Public Event StateUpdating As StateUpdateEventHandler

  Private Sub OnStateUpdating(ByVal e As StateEventArgs)
    RaiseEvent StateUpdating(Me, e)
  End Sub
#End Region

  '  Dispose Default DataStore connection object, when the DataAdapter is destroyed
  Protected Sub Cleanup()
    ' Disposes the store that InitializeMembers created for this call. The next call creates a new
    ' store.
    dsDefault.Dispose()
  End Sub

  Public Delegate Sub StateUpdateEventHandler(ByVal sender As Object, ByVal e As StateEventArgs)
  Private Sub Initialize()

    ' Resets the per-call fields, so values from an earlier row or call do not carry over into a
    ' new operation.
    resManager = Deklarit.Utils.ResourceManager.Instance

    '  Initialize variables before first run
    RcdFound20 = 0
    _Gxremove = False
    m__StateNameOriginal = New Object
    scmdbuf = ""
    ' An explicitly set Transaction takes precedence. Otherwise, a transaction stored in the
    ' thread's named slot by an outer layer is picked up.
    If Transaction Is Nothing Then
      '  The DataAdapter uses the underlying thread data slot to pick up the correct
      '  Database Transaction Object, that has been passed in to a DB Transaction layer by
      '  the means of a Business Logic Layer Component
      '
      Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
    End If
  End Sub

#Region "_General_Vars"

  ''' <summary>
  ''' Set to 1 when the last primary-key read or scan step produced a row, and 0 otherwise.
  ''' </summary>
  Private RcdFound20 As Short
  ''' <summary>
  ''' The SELECT text that ScanStartState builds for the current scan.
  ''' </summary>
  Private scmdbuf As String
  ''' <summary>
  ''' The statement kind for the current row. Set from the row state, or forced to Select during
  ''' scans and to Delete in Delete.
  ''' </summary>
  Private Gx_mode As StatementType
  Private sMode20 As StatementType
  ''' <summary>
  ''' True when the row being processed by Update is a deleted row.
  ''' </summary>
  Private _Gxremove As Boolean
  Private dsDefault As Deklarit.Data.DataStore
  Private resManager As System.Resources.ResourceManager
  ''' <summary>
  ''' The StateName that CheckOptimisticConcurrencyState compares against the database value.
  ''' ReadRowState sets it for each row.
  ''' </summary>
  Private m__StateNameOriginal As Object
#End Region

#Region "StateEventArgs Class"
''' <summary>
''' Carries the row and the statement kind to StateUpdating and StateUpdated handlers. The adapter
''' does not read Row back after raising an event.
''' </summary>
Public Class StateEventArgs
  Inherits System.EventArgs

  Sub New(ByVal row As StateDataSet.StateRow, ByVal statementType As System.Data.StatementType)
    _dataRow = row
    _statementType = statementType
  End Sub

#Region "Event Public Fields"
  Public _statementType As System.Data.StatementType
  Public ReadOnly Property StatementType() As System.Data.StatementType
    Get
      Return _statementType
    End Get
  End Property
  Public _dataRow As StateDataSet.StateRow
  Public Property Row() As StateDataSet.StateRow
    Get
      Return _dataRow
    End Get
    Set(ByVal Value As StateDataSet.StateRow)
      _dataRow = Value
    End Set
  End Property

#End Region
End Class
#End Region


''' <summary>
''' Thrown by Fill when no State row has the requested StateID. The protected constructor rebuilds
''' the exception during deserialization.
''' </summary>
<Serializable()> _
Public Class StateNotFoundException
  Inherits DataNotFoundException
  '  Constructors
  Public Sub New()
    MyBase.New()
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
''' <summary>
''' Thrown when the UPDLOCK read reports that another session holds a lock on the row.
''' </summary>
<Serializable()> _
Public Class StateDataLockedException
  Inherits DataLockedException
  '  Constructors
  Public Sub New()
    MyBase.New()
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
''' <summary>
''' Thrown when the row has disappeared or its StateName no longer matches the value first loaded.
''' </summary>
<Serializable()> _
Public Class StateDataChangedException
  Inherits DataChangedException
  ' Constructors
  Public Sub New()
    MyBase.New()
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
''' <summary>
''' Thrown when a delete breaks a foreign key and at least one Company row still references the
''' state.
''' </summary>
<Serializable()> _
Public Class CompanyInvalidDeleteException
  Inherits InvalidDeleteException
  '  Constructors
  Public Sub New()
    MyBase.New()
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

End Class

''' <summary>
''' What callers reach on StateDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IStateDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function Fill(ByVal dataSet As StateDataSet, ByVal stateID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As StateDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function GetFillParameters() As IDataParameter()
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
