Option Explicit On
Option Strict On
Imports System
Imports System.Data
'**************************************************************
' DataAdapter class for the LogType table/view
'**************************************************************

Public Class LogTypeDataAdapter : Inherits MarshalByRefObject : Implements IDataAdapter, ILogTypeDataAdapter
	#Region " Public DataSet "
	''' <summary>
	''' Reads and writes rows of the LogType table through Deklarit data-store commands and exposes
	''' them through the IDataAdapter contract. Each public entry point first rebuilds its working
	''' state with InitializeMembers, and the private methods then share that state: rowLogType is
	''' the row being loaded or saved, RcdFound38 says whether the last read found a record, and
	''' Gx_mode holds the current statement kind. Reads fill the typed LogTypeDataSet either through
	''' GetByPrimaryKey or through the ScanStart, ScanNext and ScanEnd cursor. Update walks the
	''' changed rows inside one read-write transaction and, for each row, runs a locked concurrency
	''' check, the LogTypeUpdating event, the SQL statement and the LogTypeUpdated event. Fill,
	''' FillPage and Update release their data store through Cleanup in a Finally block.
	''' </summary>
	Public LogTypeSet As LogTypeDataSet
	''' <summary>
	''' Used when the read-write connection is opened in Update. If it is still Nothing when
	''' Initialize runs, it is taken from the thread's "_Deklarit_Transaction" named data slot.
	''' </summary>
	Public daCurrentTransaction As IDbTransaction
	#End Region


	#Region " Data Rows "
	''' <summary>
	''' The single row that every private load, scan and save step reads from and writes to. Callers
	''' set it before each step, so the steps must run in sequence on one adapter.
	''' </summary>
	Public rowLogType As LogTypeDataSet.LogTypeRow
	#End Region


	#Region " Fill Parameters "
	''' <summary>
	''' When this is set, the parameterless typed Fill loads only the record whose key is in the
	''' first parameter's Value.
	''' </summary>
	Public fillDataParameters As System.Data.SqlClient.SqlParameter()
	#End Region


	''' <summary>
	'''  Occurs during Update, after a command is executed against the data source. </summary>
	Public Event LogTypeUpdated As LogTypeUpdateEventHandler

	''' <summary>
	'''  Occurs during Update, before a command is executed against the data source. </summary>
	Public Event LogTypeUpdating As LogTypeUpdateEventHandler

	#Region " Variables "
	''' <summary>
	''' Set to 1 when the last key lookup or cursor read produced a row, and 0 otherwise.
	''' FillByfldLogTypeID and LoadDataLogtype use it to decide what happens next.
	''' </summary>
	Dim RcdFound38 As Short
	Dim scmdbuf As String
	''' <summary>
	''' True while the row being saved was deleted in the DataSet, which sends Update to Delete
	''' instead of UpdateLogtype.
	''' </summary>
	Dim _Gxremove As Boolean
	Private dsDefault As Deklarit.Data.DataStore
	Private resourceManager As System.Resources.ResourceManager

	' LogTypeSelect1 Variables
	Private connLogTypeSelect1 As Deklarit.Data.ReadOnlyConnection
	Private cmLogTypeSelect1 As Deklarit.Data.ReadOnlyCommand
	Private LogTypeSelect1 As IDataReader

	' LogType Variables
	Private connDefault As Deklarit.Data.ReadWriteConnection

	' LogTypeSelect4 Variables
	Private connLogTypeSelect4 As Deklarit.Data.ReadOnlyConnection
	Private cmLogTypeSelect4 As Deklarit.Data.ReadOnlyCommand
	Private LogTypeSelect4 As IDataReader

	Private Gx_mode As StatementType
	Private sMode38 As StatementType


	''' <summary>
	''' The description and active values the row had when it was loaded.
	''' CheckOptimisticConcurrencyLogtype compares them with the database copy to detect changes
	''' made by someone else.
	''' </summary>
	Private m__fldLogTypeDescriptionOriginal As Object
	Private m__fldLogTypeActiveOriginal As Object

	#End Region

	#Region " Constructors&Destructors "
	Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Runs at the start of every public entry point so that each call gets a fresh data set, fresh
	''' flags and a new data store built from the configured connection string. Initialize must run
	''' before the data store is built, because it sets up the resource manager and the ambient
	''' transaction.
	''' </summary>
	Private Sub InitializeMembers()
		LogTypeSet = New LogTypeDataSet
		Me.Initialize()
		dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
	End Sub
	#End Region


	#Region " Properties "

	''' <summary>
	''' The transaction used by the data adapter for
	'''  updating the datasource </summary>
	Public Property Transaction() As IDbTransaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal value As IDbTransaction)
			daCurrentTransaction = value
		End Set
	End Property

	''' <summary>
	''' The setter discards the assigned value, and the getter always returns Passthrough.
	''' </summary>
	Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			Return MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As MissingMappingAction)
		End Set
	End Property

	Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As MissingSchemaAction)
    End Set
	End Property

	''' <summary>
	''' Returns a new, empty mapping collection on each call, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection
		End Get
	End Property

	#End Region

	#Region " Fill Dataset "

	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim dataTables(dataSet.Tables.Count - 1) As DataTable
		dataSet.Tables.CopyTo(dataTables, 0)
		Return dataTables
	End Function


	''' <summary>
	''' Loads one record, using the integer found in the record's fldLogTypeID column as the key.
	''' </summary>
	Overloads Overridable Function Fill(ByVal dataSet As LogTypeDataSet, ByVal dataRecord As IDataRecord) As Integer
		Return Fill(dataSet, CInt(dataRecord("fldLogTypeID")))
	End Function

	Overloads Overridable Function Fill(ByVal dataSet As LogTypeDataSet, ByVal dataRecord As DataRow) As Integer
		Return Fill(dataSet, CInt(dataRecord("fldLogTypeID")))
	End Function

	''' <summary>
	''' Creates a detached row that carries only the key, lets LoadTableLogtype look the key up and
	''' add the row when it is found, then marks that row unchanged. The return value reports
	''' whether the key existed: for example, key 7 with no matching row leaves the data set
	''' untouched and returns False.
	''' </summary>
	Overloads Overridable Function FillByfldLogTypeID(ByVal dataSet As LogTypeDataSet, ByVal fldLogTypeID As Int32) As Boolean
		Me.InitializeMembers()

		' Initialization
		LogTypeSet = dataSet
		rowLogType = LogTypeSet.LogType.NewLogTypeRow()

		rowLogType.fldLogTypeID = fldLogTypeID

		' Get record / Load Data

		Try
			LoadTableLogtype()


			' Cleanup
			If RcdFound38 = 1 Then
				rowLogType.AcceptChanges()
			End If
		Finally
			Cleanup()
		End Try

		If RcdFound38 = 0 Then
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' Unlike FillByfldLogTypeID, a missing key raises LogTypeNotFoundException instead of
	''' returning False. The result is 1, the row loaded.
	''' </summary>
	Overloads Overridable Function Fill(ByVal dataSet As LogTypeDataSet, ByVal fldLogTypeID As Int32) As Integer
		If Not FillByfldLogTypeID(dataSet, fldLogTypeID) Then
			Throw New LogTypeNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "LogType"))
		End If

		Return 1
	End Function


	Overloads Overridable Function Fill(ByVal dataSet As LogTypeDataSet) As Integer
		' Before calling, the caller must set the first parameter's Value to text that parses as
		' an integer, for example from GetFillParameters. That parameter switches this overload
		' from loading every row to loading a single keyed record.
		If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
			Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
		Else
			' Create Command
			' Read Data
			Try
				Me.InitializeMembers()
				LogTypeSet = dataSet
				Dim rowsBefore As Integer = dataSet.LogType.Rows.Count
				' A start row of 0 with a row limit of -1 loads every row, ordered by key.
				LoadChildLogtype(0, -1)
				' Cleanup
				dataSet.AcceptChanges()
				Return dataSet.LogType.Rows.Count - rowsBefore
			Finally
				Cleanup()
			End Try
		End If
	End Function

	Overloads Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ILogTypeDataAdapter.Fill
		' A typed data set is filled directly. Any other data set receives a temporary typed set
		' through Merge, so its tables gain the LogType schema and rows.
		LogTypeSet = TryCast(dataSet, LogTypeDataSet)
		If Not LogTypeSet Is Nothing Then
			Return Fill(LogTypeSet)
		Else
			LogTypeSet = New LogTypeDataSet
			Dim rowsLoaded As Integer = Fill(LogTypeSet)
			dataSet.Merge(LogTypeSet)
			Return rowsLoaded
		End If
	End Function


	''' <summary>
	''' Loads up to maxRows rows after skipping the first startRow rows in key order. See
	''' ScanStartLogtype for the SQL that each argument produces.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As LogTypeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ILogTypeDataAdapter.FillPage
		Me.InitializeMembers()

		LogTypeSet = dataSet

		' Create Command
		' Read Data
		Try
			LoadChildLogtype(startRow, maxRows)

			' Cleanup
			dataSet.AcceptChanges()
		Finally
			Cleanup()
		End Try

		Return 0
	End Function

	Public Overridable Function GetRecordCount() As Integer
		Me.InitializeMembers()

		Try
			Return GetInternalRecordCount()
		Finally
			Cleanup()
		End Try
	End Function

	Private Function GetInternalRecordCount() As Integer
		Dim Count As Integer

		connLogTypeSelect1 = dsDefault.GetReadOnlyConnection() 
		' NOLOCK reads without taking shared locks, so the count can include rows from
		' transactions that have not been committed yet.
		cmLogTypeSelect1 = connLogTypeSelect1.GetCommand("SELECT COUNT(*) FROM [LogType] (NOLOCK) ", False) 
		LogTypeSelect1 = cmLogTypeSelect1.FetchData() 

		' A NULL in the first column is counted as 0.
		If LogTypeSelect1.IsDBNull(0) Then
			Count = 0
		Else
			Count = LogTypeSelect1.GetInt32(0)
		End If
		LogTypeSelect1.Close()
		dsDefault.CloseConnection(connLogTypeSelect1) 

		Return Count
	End Function

	''' <summary>
	''' Builds the parameter array once and caches it. Because the cached array is the same one the
	''' typed Fill checks, calling this method switches Fill into single-record mode.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements ILogTypeDataAdapter.GetFillParameters, IDataAdapter.GetFillParameters
		If Not fillDataParameters Is Nothing Then Return fillDataParameters

		Dim param1 As New System.Data.SqlClient.SqlParameter("fldLogTypeID", SqlDbType.Int)
		fillDataParameters = New System.Data.SqlClient.SqlParameter() {param1}

		Return fillDataParameters
	End Function

	#End Region


	#Region " Update Dataset "
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, ILogTypeDataAdapter.Update
		Me.InitializeMembers()

		' The connection is tied to the current transaction before the data set is even checked.
		connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction) 

		' CType throws InvalidCastException for a data set that is not a LogTypeDataSet, so only a
		' Nothing argument reaches the ArgumentException branch.
		Try
			LogTypeSet = CType(dataSet, LogTypeDataSet)
		Catch
			Cleanup()
			Throw
		End Try
		If Not LogTypeSet Is Nothing Then

			Dim tRow As LogTypeDataSet.LogTypeRow

			Try
				' All inserts, updates and deletes in this loop share this one transaction. The
				' first exception, whether a concurrency failure, a lock or a blocked delete,
				' rolls back every statement already run and is then thrown again.
				connDefault.BeginTransaction()

				For Each tRow In LogTypeSet.LogType
					rowLogType = tRow

					' Rows that have not changed are skipped, so an unchanged row is never checked
					' for concurrency or written.
					If Deklarit.Data.Helpers.IsRowChanged(rowLogType) Then
						' Captures the statement kind and the original values before the branch
						' below, because every save path relies on them.
						ReadRowLogtype()

						If rowLogType.RowState = DataRowState.Added Then
							InsertLogtype()
						ElseIf _Gxremove Then
							Delete()
						Else
							UpdateLogtype()
						End If
					End If
				Next 

				connDefault.Commit()
				' Accepting the changes clears the Added, Modified and Deleted states, so a second
				' Update on the same data set does not write the rows again.
				dataSet.AcceptChanges()
			Catch ex As Exception
				connDefault.Rollback() 
				Throw ex
			Finally
				Cleanup()
			End Try
		Else
			Cleanup()
			Throw New ArgumentException(resourceManager.GetString("nulldset"))
		End If

		Return 0
	End Function
	#End Region


	#Region " CRUD Methods "

	''' <summary>
	''' When the key is not found, no row is added and RcdFound38 stays 0.
	''' </summary>
	Private Sub LoadTableLogtype()
		GetByPrimaryKey() 

		If RcdFound38 = 1 Then
			AddRowLogtype()
		End If
	End Sub

	Private Sub LoadRowLogtype()
		AddRowLogtype()
	End Sub

	''' <summary>
	''' Deleted rows do not expose their current values, so their original version is read. For a
	''' deleted row, rowLogType is also replaced with a clone built from the original values, so the
	''' later delete steps can read its key. For added rows the current values stand in as
	''' originals, and no concurrency check uses them.
	''' </summary>
	Private Sub ReadRowLogtype()
		' Obtain the current mode
		Gx_mode = Deklarit.Utils.Mode.FromRowState(rowLogType.RowState)

		If Not (rowLogType.RowState = DataRowState.Added) Then
			m__fldLogTypeDescriptionOriginal = rowLogType("fldLogTypeDescription", DataRowVersion.Original)
			m__fldLogTypeActiveOriginal = rowLogType("fldLogTypeActive", DataRowVersion.Original)

		Else
			m__fldLogTypeDescriptionOriginal = rowLogType("fldLogTypeDescription")
			m__fldLogTypeActiveOriginal = rowLogType("fldLogTypeActive")
		End If

		_Gxremove = (rowLogType.RowState = DataRowState.Deleted)
		If _Gxremove Then
			rowLogType = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowLogType), LogTypeDataSet.LogTypeRow)
		End If
	End Sub

	#Region " Data-Retrieval Methods "
	Private Sub GetByPrimaryKey()
		Dim connReadOnly As Deklarit.Data.ReadOnlyConnection
		Dim cmdReadOnly As Deklarit.Data.ReadOnlyCommand
		Dim readerReadOnly As IDataReader

		connReadOnly = dsDefault.GetReadOnlyConnection() 
		cmdReadOnly = connReadOnly.GetCommand("SELECT [fldLogTypeID], [fldLogTypeDescription], [fldLogTypeActive] FROM [LogType] (NOLOCK) WHERE [fldLogTypeID] = @fldLogTypeID ", False) 

		' The parameter is added only when the command has none, so a command that already carries
		' it is used as it is.
		If cmdReadOnly.IDbCommand.Parameters.Count = 0 Then
			cmdReadOnly.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
		End If
		cmdReadOnly.SetParameter(0, rowLogType("fldLogTypeID")) 
		readerReadOnly = cmdReadOnly.FetchData() 
		' When a row exists, its values overwrite the key, description and active flag of
		' rowLogType.
		If cmdReadOnly.HasMoreRows Then
			RcdFound38 = 1

			rowLogType("fldLogTypeID") = dsDefault.Db.GetInt32(readerReadOnly, 0)

			rowLogType("fldLogTypeDescription") = dsDefault.Db.GetString(readerReadOnly, 1)

			rowLogType("fldLogTypeActive") = dsDefault.Db.GetBoolean(readerReadOnly, 2)

			' Gx_mode ends with the value it had on entry, because it is saved in sMode38 and then
			' restored.
			sMode38 = Gx_mode
			Gx_mode = StatementType.Select
			Gx_mode = sMode38
		Else
			RcdFound38 = 0
		End If
		readerReadOnly.Close() 
		dsDefault.CloseConnection(connReadOnly) 
	End Sub
	#End Region

	#Region " Concurrency-Checking Methods "
	''' <summary>
	''' Skipped for inserts. For updates and deletes, the row is re-read on the transaction's
	''' connection with UPDLOCK, which holds the row until commit. The save is refused if another
	''' session holds a lock, if the row is gone, or if its description or flag differs from the
	''' loaded values. For example, a row loaded as "Error" that another user renamed to "Errors"
	''' fails here with LogTypeDataChangedException.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyLogtype()
		Dim cmdOptimistic As Deklarit.Data.ReadWriteCommand
		Dim readerOptimistic As IDataReader
		If Not Gx_mode = StatementType.Insert Then

			cmdOptimistic = connDefault.GetCommand("SELECT [fldLogTypeID], [fldLogTypeDescription], [fldLogTypeActive] FROM [LogType] (UPDLOCK) WHERE [fldLogTypeID] = @fldLogTypeID ", False) 

			If cmdOptimistic.IDbCommand.Parameters.Count = 0 Then
				cmdOptimistic.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
			End If
			cmdOptimistic.SetParameter(0, rowLogType("fldLogTypeID")) 
			readerOptimistic = cmdOptimistic.FetchData() 

			If cmdOptimistic.Locked Then
				readerOptimistic.Close() 
				Throw New LogTypeDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "LogType"))
			End If

			' The empty Then branch is the success path: all three conditions must hold, and any
			' failure falls through to the exception in the Else branch.
			If cmdOptimistic.HasMoreRows AndAlso _
				Deklarit.Utils.StringUtil.ObjectStringEquals(m__fldLogTypeDescriptionOriginal, dsDefault.Db.GetString(readerOptimistic, 1)) AndAlso _
				m__fldLogTypeActiveOriginal.Equals(dsDefault.Db.GetBoolean(readerOptimistic, 2)) Then

			Else
				readerOptimistic.Close() 
				Throw New LogTypeDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "LogType"))
			End If
			readerOptimistic.Close() 
		End If
	End Sub

	#End Region

	#Region " CUD Methods "
	Private Sub InsertLogtype()
		' The Updating event is raised before the parameters are read from rowLogType, so a
		' handler that changes the row changes the values that get inserted.
		CheckOptimisticConcurrencyLogtype() 
		AfterConfirmLogtype() 
		Dim cmd As Deklarit.Data.ReadWriteCommand
		Dim reader As IDataReader
		' The database generates the key. SCOPE_IDENTITY returns the new identity value from this
		' same statement batch.
		cmd = connDefault.GetCommand("INSERT INTO [LogType] ([fldLogTypeDescription], [fldLogTypeActive]) VALUES (@fldLogTypeDescription, @fldLogTypeActive); SELECT SCOPE_IDENTITY()", False) 

		If cmd.IDbCommand.Parameters.Count = 0 Then
			cmd.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeDescription", SqlDbType.VarChar, 50))
			cmd.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeActive", SqlDbType.Bit))
		End If
		cmd.SetParameter(0, rowLogType("fldLogTypeDescription")) 
		cmd.SetParameter(1, rowLogType("fldLogTypeActive")) 
		reader = cmd.FetchData() 
		' SCOPE_IDENTITY comes back as a decimal, so it is read with GetDecimal and narrowed. For
		' example, an identity of 42 is read as 42D and stored as 42. The new key is written back
		' into the row before the changes are accepted.
		rowLogType.fldLogTypeID = Convert.ToInt32(reader.GetDecimal(0))
		reader.Close() 

		If cmd.DupKey Then
		End If
		OnLogTypeUpdated(New LogTypeEventArgs(rowLogType, StatementType.Insert)) 
		EndLevelLogtype() 
	End Sub

	''' <summary>
	''' Uses the same sequence as an insert: concurrency check, then the Updating event, then the
	''' statement. All columns except the key are written from the current row values.
	''' </summary>
	Private Sub UpdateLogtype()
		CheckOptimisticConcurrencyLogtype() 
		AfterConfirmLogtype() 
		Dim cmd As Deklarit.Data.ReadWriteCommand
		cmd = connDefault.GetCommand("UPDATE [LogType] SET [fldLogTypeDescription]=@fldLogTypeDescription, [fldLogTypeActive]=@fldLogTypeActive  WHERE [fldLogTypeID] = @fldLogTypeID", False) 

		If cmd.IDbCommand.Parameters.Count = 0 Then
			cmd.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeDescription", SqlDbType.VarChar, 50))
			cmd.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeActive", SqlDbType.Bit))
			cmd.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
		End If
		cmd.SetParameter(0, rowLogType("fldLogTypeDescription")) 
		cmd.SetParameter(1, rowLogType("fldLogTypeActive")) 
		cmd.SetParameter(2, rowLogType("fldLogTypeID")) 
		cmd.ExecuteStmt() 
		OnLogTypeUpdated(New LogTypeEventArgs(rowLogType, StatementType.Update)) 
		EndLevelLogtype() 
	End Sub

	''' <summary>
	''' Gx_mode is set to Delete first so that the concurrency check is not skipped, even though the
	''' row's mode was derived from its state.
	''' </summary>
	Private Sub Delete()
		Gx_mode = StatementType.Delete
		CheckOptimisticConcurrencyLogtype() 
		AfterConfirmLogtype() 
		Dim cmd As Deklarit.Data.ReadWriteCommand
		cmd = connDefault.GetCommand("DELETE FROM [LogType]  WHERE [fldLogTypeID] = @fldLogTypeID", False) 

		If cmd.IDbCommand.Parameters.Count = 0 Then
			cmd.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
		End If
		' The foreign-key error mask makes a blocked delete show up through ForeignKeyError, which
		' is checked just below.
		cmd.ErrorMask = Deklarit.Data.ErrorMask.ForeignKeyMask 
		cmd.SetParameter(0, rowLogType("fldLogTypeID")) 
		cmd.ExecuteStmt() 
		' When the delete hits a foreign key, the reason is looked up so that the blocked delete
		' can be reported as LogInvalidDeleteException.
		If cmd.ForeignKeyError Then
			CheckDeleteErrorsLogtype() 
		End If
		OnLogTypeUpdated(New LogTypeEventArgs(rowLogType, StatementType.Delete)) 
		' rowLogType is the clone made in ReadRowLogtype, so this call marks the clone as deleted.
		rowLogType.Delete() 

		sMode38 = Gx_mode
		Gx_mode = StatementType.Delete
		EndLevelLogtype() 
		Gx_mode = sMode38

	End Sub

	#End Region

	#Region " Check-Delete-Errors Methods "
	''' <summary>
	''' Queries the Log table on a separate read-only connection. If any log entry still references
	''' this category, the connection is closed and LogInvalidDeleteException is thrown, which makes
	''' Update roll back the transaction. If no entry references it, the method returns without an
	''' error.
	''' </summary>
	Private Sub CheckDeleteErrorsLogtype()
		Dim connCheck As Deklarit.Data.ReadOnlyConnection
		Dim cmdCheck As Deklarit.Data.ReadOnlyCommand
		Dim readerCheck As IDataReader

		connCheck = dsDefault.GetReadOnlyConnection() 
		cmdCheck = connCheck.GetCommand("SELECT [fldLogID] FROM [Log] (NOLOCK) WHERE [fldLogTypeID] = @fldLogTypeID ", False) 

		If cmdCheck.IDbCommand.Parameters.Count = 0 Then
			cmdCheck.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@fldLogTypeID", SqlDbType.Int))
		End If
		cmdCheck.SetParameter(0, rowLogType("fldLogTypeID")) 
		readerCheck = cmdCheck.FetchData() 
		If cmdCheck.HasMoreRows Then
			readerCheck.Close() 
			dsDefault.CloseConnection(connCheck) 
			Throw New LogInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Log"))
		End If
		readerCheck.Close() 
		dsDefault.CloseConnection(connCheck) 
	End Sub

	#End Region

	#Region " End-Level Methods "
	Private Sub EndLevelLogtype()
		If Not Gx_mode = StatementType.Insert Then
		End If
	End Sub
	#End Region

	#End Region

	#Region " Scan-Related Methods "

	''' <summary>
	''' Picks the SQL from the paging arguments. A negative maxRows reads every row. A startRow of 0
	''' takes the first maxRows keys. Otherwise the query skips the first startRow keys and takes
	''' the next maxRows. For example, startRow 20 with maxRows 10 returns the 21st to 30th rows in
	''' key order. Both numbers are inserted into the SQL text as integers.
	''' </summary>
	Private Sub ScanStartLogtype(ByVal startRow As Integer, ByVal maxRows As Integer)
		connLogTypeSelect4 = dsDefault.GetReadOnlyConnection() 
		If maxRows >= 0  Then
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [fldLogTypeID], [fldLogTypeDescription], [fldLogTypeActive] FROM [LogType] (NOLOCK) ORDER BY [fldLogTypeID]" 
			Else
				scmdbuf = "SELECT [fldLogTypeID], [fldLogTypeDescription], [fldLogTypeActive] FROM [LogType] (NOLOCK) WHERE [fldLogTypeID] IN ( SELECT TOP " + maxRows.ToString() + " [fldLogTypeID]  FROM [LogType] (NOLOCK) WHERE [fldLogTypeID] NOT IN ( SELECT TOP " + startRow.ToString() + " [fldLogTypeID]  FROM [LogType] (NOLOCK) ORDER BY [fldLogTypeID]) ORDER BY [fldLogTypeID]) ORDER BY [fldLogTypeID]" 
			End If
		Else 
			scmdbuf = "SELECT [fldLogTypeID], [fldLogTypeDescription], [fldLogTypeActive] FROM [LogType] (NOLOCK) ORDER BY [fldLogTypeID] " 
		End If
		cmLogTypeSelect4 = connLogTypeSelect4.GetCommand(scmdbuf, False) 
		' The reader and connection stay open across the scan until ScanEndLogtype closes them.
		LogTypeSelect4 = cmLogTypeSelect4.FetchData() 
		RcdFound38 = 0
		ScanLoadLogtype()
	End Sub


	Private Sub ScanNextLogtype()
		' Advances the reader and records whether a row was read. When the reader is exhausted,
		' ScanLoadLogtype leaves RcdFound38 at 0, and the scan ends.
		cmLogTypeSelect4.HasMoreRows = LogTypeSelect4.Read()
		RcdFound38 = 0
		ScanLoadLogtype()
	End Sub

	''' <summary>
	''' Copies the reader's current row into rowLogType and sets RcdFound38 to 1 only while rows
	''' remain. Gx_mode is set to Select on every call.
	''' </summary>
	Private Sub ScanLoadLogtype()
		Gx_mode = StatementType.Select

		If cmLogTypeSelect4.HasMoreRows Then
			RcdFound38 = 1
			rowLogType("fldLogTypeID") = dsDefault.Db.GetInt32(LogTypeSelect4, 0)

			rowLogType("fldLogTypeDescription") = dsDefault.Db.GetString(LogTypeSelect4, 1)

			rowLogType("fldLogTypeActive") = dsDefault.Db.GetBoolean(LogTypeSelect4, 2)

		End If
	End Sub


	Private Sub ScanEndLogtype()
		LogTypeSelect4.Close() 
		dsDefault.CloseConnection(connLogTypeSelect4) 
	End Sub

	#End Region

	#Region " After-Confirm Methods "
	''' <summary>
	''' Raises LogTypeUpdating with the row and the current statement kind. It runs after the
	''' concurrency check and before any statement executes.
	''' </summary>
	Private Sub AfterConfirmLogtype()
		OnLogTypeUpdating(New LogTypeEventArgs(rowLogType, Gx_mode))
	End Sub
	#End Region

	#Region " Load-Related Methods "

	Private Sub CreateNewRowLogtype()
		rowLogType = LogTypeSet.LogType.NewLogTypeRow()
	End Sub

	''' <summary>
	''' Creates the first empty row, opens the cursor, and then loads rows until the limit is
	''' reached or the reader runs out.
	''' </summary>
	Private Sub LoadChildLogtype(ByVal startRow As Integer, ByVal maxRows As Integer)
		CreateNewRowLogtype() 
		ScanStartLogtype(startRow, maxRows) 
		LoadDataLogtype(maxRows) 
	End Sub


	Private Sub LoadDataLogtype(ByVal maxRows As Integer)
		' BeginLoadData suspends notifications and constraint checks until EndLoadData, while rows
		' are added in bulk.
		LogTypeSet.LogType.BeginLoadData() 


		Dim numRows As Integer = 0
		If Not (RcdFound38 = 0) Then
			ScanLoadLogtype() 
			' Each pass adds the filled row, creates a fresh one and advances the reader. A
			' maxRows of -1 never equals the counter, so all rows are read; a maxRows of 0 stops
			' before any row is added. The last empty row, created after the final read, is never
			' added.
			Do While RcdFound38 <> 0 And (Not numRows = maxRows)
				numRows += 1
				LoadRowLogtype() 
				CreateNewRowLogtype() 
				ScanNextLogtype() 
			Loop
		End If
		ScanEndLogtype() 
		LogTypeSet.LogType.EndLoadData() 
	End Sub
	#End Region


	#Region " AddRow To DataSet "
	''' <summary>
	''' Adds rowLogType to the typed table. The row must still be detached, so a new row is created
	''' before each add.
	''' </summary>
	Private Sub AddRowLogtype()
		LogTypeSet.LogType.AddLogTypeRow(rowLogType) 
	End Sub
	#End Region

	#Region " Event-Related "

	''' <summary>
	'''  Raises the LogTypeUpdated event.
	''' </summary>
	''' <param name="e"></param>
	Private Sub OnLogTypeUpdated(ByVal e As LogTypeEventArgs)
		' The check skips RaiseEvent when no handler is attached.
		If Not LogTypeUpdatedEvent Is Nothing Then
			RaiseEvent LogTypeUpdated(Me, e)
		End If
	End Sub

	''' <summary>
	'''  Raises the LogTypeUpdating event.
	''' </summary>
	''' <param name="e"></param>
	Private Sub OnLogTypeUpdating(ByVal e As LogTypeEventArgs)
		If Not LogTypeUpdatingEvent Is Nothing Then
			RaiseEvent LogTypeUpdating(Me, e)
		End If
	End Sub

	#End Region

	''' <summary>
	''' Disposes the data store that InitializeMembers created. The next public call builds a new
	''' one.
	''' </summary>
	Protected Sub Cleanup()
		dsDefault.Dispose() 
	End Sub

	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance
		RcdFound38 = 0
		_Gxremove = False
		m__fldLogTypeDescriptionOriginal = New Object
		m__fldLogTypeActiveOriginal = New Object


		scmdbuf = ""

		' Set the Tansaction
		If Transaction Is Nothing Then
			' A transaction stored by other code in the thread's named data slot becomes the one
			' used for saves, unless a transaction was already assigned.
			Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
		End If
	End Sub

	#Region " Nested Classes "


	''' <summary>
	''' Carries the affected row and the statement kind to LogTypeUpdating and LogTypeUpdated
	''' handlers. For deletes the row is the clone that holds the original values.
	''' </summary>
	Public class LogTypeEventArgs
		Inherits Eventargs

		Public _statementType As StatementType
		Public _dataRow As LogTypeDataSet.LogTypeRow

		Public Sub New(ByVal row As LogTypeDataSet.LogTypeRow, ByVal statementType As StatementType)
			_dataRow = row
			_statementType = statementType
		End Sub 'New

		Public ReadOnly Property StatementType() As StatementType
			Get
				Return _statementType
			End Get
		End Property

		Public Property Row() As LogTypeDataSet.LogTypeRow
			Get
				Return _dataRow
			End Get
			Set(ByVal Value As LogTypeDataSet.LogTypeRow)
				_dataRow = Value
			End Set
		End Property 'Row
	End Class 'LogTypeEventArgs

	''' <summary>
	''' Raised by the keyed Fill when no record has the requested key.
	''' </summary>
	<Serializable()> Public Class LogTypeNotFoundException 

		Inherits Deklarit.DataNotFoundException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		''' <summary>
		''' The protected constructor that takes SerializationInfo lets the exception be rebuilt
		''' when it is deserialized.
		''' </summary>
		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub

	End Class

	''' <summary>
	''' Raised when the UPDLOCK read during a save reports that another session holds the row.
	''' </summary>
	<Serializable()> Public Class LogTypeDataLockedException 


		Inherits Deklarit.DataLockedException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub

	End Class


	''' <summary>
	''' Raised when the row being updated or deleted no longer exists or no longer matches its
	''' loaded values.
	''' </summary>
	<Serializable()> Public Class LogTypeDataChangedException 

		Inherits Deklarit.DataChangedException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub

	End Class

	''' <summary>
	''' Raised when a category cannot be deleted because rows in the Log table still reference it.
	''' </summary>
	<Serializable()> Public Class LogInvalidDeleteException 

		Inherits Deklarit.InvalidDeleteException
		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Handler signature shared by the LogTypeUpdating and LogTypeUpdated events.
	''' </summary>
	Public Delegate Sub LogTypeUpdateEventHandler(ByVal sender As Object, ByVal e As LogTypeEventArgs)

	#End Region

End Class

''' <summary>
''' What callers reach on LogTypeDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ILogTypeDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As LogTypeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function GetFillParameters() As IDataParameter()
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
