Option Strict Off

Imports Deklarit 
Imports Deklarit.Data
Imports System
Imports System.Data
Imports System.Text
Imports System.Globalization
Imports System.Collections
Imports System.Data.SqlClient
Imports System.Resources

''' <summary>
''' Adapter between the Config table and a ConfigDataSet. Every public entry point starts with
''' InitializeMembers, so state from an earlier call is discarded. The private helpers share
''' rowConfig, RcdFound16 and Gx_mode as a working cursor, so they must run in the order the
''' public methods call them.
''' </summary>
Public Class ConfigDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, IConfigDataAdapter

	''' <summary>
	''' The dataset being filled or saved. Each Fill and Update replaces it with the caller's
	''' dataset, so loaded rows go straight into the caller's Config table.
	''' </summary>
	Public ConfigSet As ConfigDataSet
       ''' <summary>
       ''' Passed to GetReadWriteConnection in Update. If it is Nothing when Initialize runs, it is
       ''' taken from the thread data slot "_Deklarit_Transaction".
       ''' </summary>
       Public daCurrentTransaction As IDbTransaction

	''' <summary>
	''' The current row shared by the helpers. Key lookups read its fldConfigKey, the scan
	''' helpers write fetched columns into it, and the insert, update and delete helpers bind
	''' its values as parameters.
	''' </summary>
	Public rowConfig As ConfigDataSet.ConfigRow
	
	''' <summary>
	''' When set, Fill(ConfigDataSet) loads only the row whose key equals the first parameter's
	''' value, instead of the whole table.
	''' </summary>
	Public fillDataParameters() As SqlParameter

       ''' <summary>
       ''' Set to 1 when the last read produced a row and 0 otherwise. It gives FillByfldConfigKey
       ''' its result and ends the scan loop in LoadDataConfig.
       ''' </summary>
       Private RcdFound16 As Short
       Private scmdbuf As String
	''' <summary>
	''' True while the row being saved is a deleted row. ReadRowConfig sets it, and Update uses
	''' it to choose Delete.
	''' </summary>
	Private _Gxremove As Boolean 
	Private dsDefault As DataStore
       ''' <summary>
       ''' The value the row had when it was loaded. CheckOptimisticConcurrencyConfig compares it
       ''' with the value now stored in the database.
       ''' </summary>
       Private m__fldConfigValueOriginal As Object

	''' <summary>
	''' Resets the per-call state, then builds a new DataStore on
	''' Configuration.ConnectionString. Cleanup disposes that store when the call ends.
	''' </summary>
	Private Sub InitializeMembers()

		ConfigSet = New ConfigDataSet()
		Initialize()
		
		dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
	End Sub
	
	Public Property Transaction() As IDbTransaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal value As IDbTransaction)
			daCurrentTransaction = value
		End Set
	End Property
	
	''' <summary>
	''' The setter ignores its value, so the adapter always reports Passthrough.
	''' </summary>
	Public Property MissingMappingAction() As MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
		Get
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As MissingMappingAction)
		End Set
	End Property

	Public Property MissingSchemaAction() As MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As MissingSchemaAction)
		End Set
	End Property
	
	''' <summary>
	''' A new empty collection is returned on every read, so mappings added through it are not
	''' kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection()
		End Get
	End Property
	
	''' <summary>
	''' Works only from the tables already present in dataSet and never queries the database;
	''' schemaType is not used.
	''' </summary>
	Public Overridable Overloads Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema

		Dim tab As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}

		dataSet.Tables.CopyTo(tab, 0)

		Return tab
	End Function
	
	''' <summary>
	''' Both record overloads read only the fldConfigKey column and hand it to the key overload,
	''' so a missing key raises ConfigNotFoundException.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As ConfigDataSet, ByVal dataRecord As System.Data.IDataRecord) As Integer
		Return Fill(dataSet, CType(dataRecord("fldConfigKey"), String))
	End Function

	Public Overridable Overloads Function Fill(ByVal dataSet As ConfigDataSet, ByVal dataRecord As DataRow) As Integer
		Return Fill(dataSet, CType(dataRecord("fldConfigKey"), String))
	End Function

	''' <summary>
	''' Adds at most one row. The new row stays detached unless the lookup finds the key.
	''' AcceptChanges marks the loaded row Unchanged, so a later Update does not insert it
	''' again. Cleanup runs even if the read throws.
	''' </summary>
	Public Overridable Overloads Function FillByfldConfigKey(ByVal dataSet As ConfigDataSet, ByVal fldConfigKey As String) As Boolean
		InitializeMembers()

		ConfigSet = dataSet

		rowConfig = ConfigSet.Config.NewConfigRow
		
		rowConfig.fldConfigKey = fldConfigKey
		
		Try
			LoadTableConfig()
			
			If RcdFound16 = 1 Then
				rowConfig.AcceptChanges()
			End If
		Finally
			Cleanup()
		End Try

		' GetByPrimaryKey sets RcdFound16 during LoadTableConfig.
		If RcdFound16 = 0 Then
			Return False
		End If

		Return True
	End Function
			
	''' <summary>
	''' Throws when the key is absent. Returns 1, the one row loaded.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As ConfigDataSet, ByVal fldConfigKey As String) As Integer
			If Not FillByfldConfigKey(dataSet, fldConfigKey) Then
			Throw New ConfigNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Config"))
		End If

		Return 1
	End Function
	
	Public Overridable Overloads Function Fill(ByVal dataSet As ConfigDataSet) As Integer
		' Example: after GetFillParameters, setting the parameter's Value to "Theme" makes
		' this call load only the Theme row, and it throws if that row is missing.
		If Not Me.fillDataParameters Is Nothing AndAlso Not Me.fillDataParameters(0).Value Is Nothing Then
			Return Fill(dataSet, fillDataParameters(0).Value.ToString())
		Else
			Try
				InitializeMembers()

				ConfigSet = dataSet

				' A start of 0 and a maximum of -1 make ScanStartConfig load the whole table
				' with no TOP clause.
				Dim rowsBefore As Integer = dataSet.Config.Rows.Count
				LoadChildConfig(0, -1)

				dataSet.AcceptChanges()
				Return dataSet.Config.Rows.Count - rowsBefore
			Finally
				Cleanup()
			End Try
		End If

		Return 0
	End Function

	Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IConfigDataAdapter.Fill
		Me.ConfigSet = TryCast(dataSet, ConfigDataSet)
		
		If Not Me.ConfigSet Is Nothing Then
			Return Fill(Me.ConfigSet)
		Else
			Me.ConfigSet = New ConfigDataSet
			Dim rowsLoaded As Integer = Fill(Me.ConfigSet)
			dataSet.Merge(Me.ConfigSet)
			Return rowsLoaded
		End If
	End Function

       ''' <summary>
       ''' Rows are ordered by key. The first startRow rows are skipped, then up to maxRows rows
       ''' are loaded; a negative maxRows loads all rows. Example: startRow 20 and maxRows 10 load
       ''' the 21st to 30th keys. The return value is always 0.
       ''' </summary>
       Overridable Function FillPage(ByVal dataSet As ConfigDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IConfigDataAdapter.FillPage
           InitializeMembers()

           ConfigSet = dataSet

           Try
               LoadChildConfig(startRow, maxRows)

               dataSet.AcceptChanges()
           Finally
               Cleanup()
           End Try

           Return 0
       End Function

	''' <summary>
	''' Counts all rows. The read uses NOLOCK, so rows from other transactions that are not yet
	''' committed can be counted.
	''' </summary>
	Overridable Function GetRecordCount() As Integer
           InitializeMembers()

		Try
			Return GetInternalRecordCount()
		Finally
			Cleanup()
		End Try
	End Function

	Private Function GetInternalRecordCount() As Integer
		connConfigSelect1 = dsDefault.GetReadOnlyConnection
		cmConfigSelect1 = connConfigSelect1.GetCommand("SELECT COUNT(*) FROM [Config] (NOLOCK) ", False)
		ConfigSelect1 = cmConfigSelect1.FetchData
		Dim count As Integer
		If ConfigSelect1.IsDBNull(0) Then
			count = 0
		Else
			count = ConfigSelect1.GetInt32(0)
		End If
		ConfigSelect1.Close()
		dsDefault.CloseConnection(connConfigSelect1)
		Return count
	End Function
	
	''' <summary>
	''' Creates the single VarChar parameter the first time it is called and returns the same
	''' array afterwards. Setting its Value therefore steers the next Fill(ConfigDataSet).
	''' </summary>
	Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements IDataAdapter.GetFillParameters
		If (Me.fillDataParameters Is Nothing) Then
			Me.fillDataParameters = New SqlParameter() { New SqlParameter("fldConfigKey", System.Data.SqlDbType.VarChar)}
		End If
		Return Me.fillDataParameters
	End Function

	''' <summary>
	''' Saves all changed rows inside one transaction on a connection bound to
	''' daCurrentTransaction. Any exception, including one from an event handler, rolls back
	''' every statement and is rethrown, so AcceptChanges runs only when every row has been
	''' written.
	''' </summary>
	Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update, IConfigDataAdapter.Update
		Dim typedSet As ConfigDataSet = CType(dataSet, ConfigDataSet)
		InitializeMembers()

		connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

		ConfigSet = typedSet

		If Not ConfigSet Is Nothing Then
               Try
                   connDefault.BeginTransaction()
                   Dim rowConfigEnum As System.Collections.IEnumerator
                   rowConfigEnum = ConfigSet.Config.GetEnumerator
                   Do While rowConfigEnum.MoveNext
                       rowConfig = CType(rowConfigEnum.Current, ConfigDataSet.ConfigRow)
                       ' Only rows that Helpers.IsRowChanged reports as changed are written.
                       If Helpers.IsRowChanged(rowConfig) Then
                           ReadRowConfig()
                           ' ReadRowConfig has just set Gx_mode, the original value and _Gxremove
                           ' for this row. Added rows are checked first; deleted rows go to
                           ' Delete and all others to UpdateConfig.
                           If rowConfig.RowState = DataRowState.Added Then
                               InsertConfig()
                           ElseIf _Gxremove Then
                               Delete()
                           Else
                               UpdateConfig()
                           End If
                       End If
                   Loop

                   connDefault.Commit()
                   ' AcceptChanges marks saved rows Unchanged and removes deleted ones, so saving
                   ' the same dataset again does not repeat these statements.
                   dataSet.AcceptChanges()
               Catch e As Exception
                   connDefault.Rollback()
                   Throw e
               Finally
                   Cleanup()
               End Try
           Else
               ' Reached when dataSet is Nothing.
               Cleanup()
               Throw New ArgumentException(resourceManager.GetString("nulldset"))
           End If

           Return 0
       End Function

       ''' <summary>
       ''' The row is added to the table only when the key was found; otherwise the detached row is
       ''' simply dropped.
       ''' </summary>
       Private Sub LoadTableConfig()
		GetByPrimaryKey()
		
		If RcdFound16 = 1 Then
			AddRowConfig()
		End If
	End Sub
	
	Private Sub LoadRowConfig()
		AddRowConfig()
	End Sub
	
	''' <summary>
	''' Captures, before any SQL runs, the state that the concurrency check and the events need.
	''' </summary>
	Private Sub ReadRowConfig()

           Gx_mode = Deklarit.Utils.Mode.FromRowState(rowConfig.RowState)

           ' Modified and deleted rows use their Original version, which holds the value as it
           ' was loaded. Added rows have no original version, so their current value is used;
           ' inserts skip the concurrency check anyway.
           If rowConfig.RowState <> DataRowState.Added Then
               Me.m__fldConfigValueOriginal = rowConfig.Item("fldConfigValue", DataRowVersion.Original)
           Else
               Me.m__fldConfigValueOriginal = rowConfig.Item("fldConfigValue")
           End If

		_Gxremove = rowConfig.RowState = DataRowState.Deleted
		
		If _Gxremove Then
			' A deleted row's current values cannot be read, so a copy holding its original
			' values supplies the key to the SQL and becomes the row passed to the events.
			rowConfig = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowConfig), ConfigDataSet.ConfigRow)
		End If
	End Sub
	
	Private Sub GetByPrimaryKey()
		Dim ro_connection1 As ReadOnlyConnection
		Dim ro_cmConfig2 As ReadOnlyCommand
		Dim configselect3 As IDataReader
		ro_connection1 = dsDefault.GetReadOnlyConnection
		' Reads with NOLOCK on a separate read-only connection, not inside the write
		' transaction.
		ro_cmConfig2 = ro_connection1.GetCommand("SELECT [fldConfigKey], [fldConfigValue] FROM [Config] (NOLOCK) WHERE [fldConfigKey] = @fldConfigKey ", False)
		' The guard adds the parameter only when the command has none, so it is never added
		' twice.
		If ro_cmConfig2.IDbCommand.Parameters.Count = 0 Then
			ro_cmConfig2.IDbCommand.Parameters.Add(New SqlParameter("@fldConfigKey",SqlDbType.VarChar,50))
		End If

		ro_cmConfig2.SetParameter(0, rowConfig("fldConfigKey"))
		configselect3 = ro_cmConfig2.FetchData()
		If ro_cmConfig2.HasMoreRows Then
			RcdFound16 = 1
			' Both columns are copied into rowConfig as strings, overwriting the key the
			' caller supplied with the stored one.
			rowConfig("fldConfigKey") = dsDefault.Db.GetString(configselect3, 0)
			rowConfig("fldConfigValue") = dsDefault.Db.GetString(configselect3, 1)

               sMode16 = Gx_mode
			Gx_mode = StatementType.Select
			Gx_mode = sMode16
		Else
			RcdFound16 = 0
		End If
		configselect3.Close()
		dsDefault.CloseConnection(ro_connection1)
	End Sub

	
	Dim sMode16 As StatementType

	''' <summary>
	''' Skipped for inserts. Inside the write transaction the row is read WITH UPDLOCK, so it
	''' stays locked until commit or rollback. The check fails if the row is locked, missing, or
	''' holds a value different from m__fldConfigValueOriginal. Example: loaded "A", another
	''' user saved "B" meanwhile, so ConfigDataChangedException is raised and the whole Update
	''' rolls back.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyConfig()
		Dim rw_cmConfig20 As ReadWriteCommand
		Dim configselect19 As IDataReader
		If Gx_mode <> StatementType.Insert Then
			rw_cmConfig20 = connDefault.GetCommand("SELECT [fldConfigKey], [fldConfigValue] FROM [Config] (UPDLOCK) WHERE [fldConfigKey] = @fldConfigKey ", False)
			If rw_cmConfig20.IDbCommand.Parameters.Count = 0 Then
				rw_cmConfig20.IDbCommand.Parameters.Add(New SqlParameter("@fldConfigKey",SqlDbType.VarChar,50))
			End If
			rw_cmConfig20.SetParameter(0, rowConfig("fldConfigKey"))
			configselect19 = rw_cmConfig20.FetchData()
			If rw_cmConfig20.Locked Then
				configselect19.Close()
				Throw New ConfigDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Config"))
			End If
			' A row that no longer exists counts as changed. The two values are compared by
			' ObjectStringEquals.
			If Not ((rw_cmConfig20.HasMoreRows) AndAlso ((Deklarit.Utils.StringUtil.ObjectStringEquals(Me.m__fldConfigValueOriginal, dsDefault.Db.GetString(configselect19, 1))))) Then
				configselect19.Close()
				Throw New ConfigDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Config"))
			End If
			configselect19.Close()
		End If
	End Sub

       ''' <summary>
       ''' Order of steps: concurrency check (a no-op for inserts), the ConfigUpdating event, the
       ''' INSERT, the duplicate-key check, then ConfigUpdated. The parameter sizes cap the key at
       ''' 50 characters and the value at 500.
       ''' </summary>
       Private Sub InsertConfig()
           Dim rw_cmConfig44 As ReadWriteCommand

           CheckOptimisticConcurrencyConfig()

           AfterConfirmConfig()

           rw_cmConfig44 = connDefault.GetCommand("INSERT INTO [Config] ([fldConfigKey], [fldConfigValue]) VALUES (@fldConfigKey, @fldConfigValue)", False)
           If rw_cmConfig44.IDbCommand.Parameters.Count = 0 Then
               rw_cmConfig44.IDbCommand.Parameters.Add(New SqlParameter("@fldConfigKey", SqlDbType.VarChar, 50))
               rw_cmConfig44.IDbCommand.Parameters.Add(New SqlParameter("@fldConfigValue", SqlDbType.VarChar, 500))
           End If
           rw_cmConfig44.SetParameter(0, rowConfig("fldConfigKey"))
           rw_cmConfig44.SetParameter(1, rowConfig("fldConfigValue"))
           rw_cmConfig44.ExecuteStmt()

           ' An existing key becomes ConfigDuplicateKeyException, which the catch in Update turns
           ' into a rollback.
           If rw_cmConfig44.DupKey Then
               Throw New ConfigDuplicateKeyException(resourceManager.GetString("noupdate"))
           End If

           OnConfigUpdated(New ConfigEventArgs(rowConfig, StatementType.Insert))

           EndLevelConfig()
       End Sub

       ''' <summary>
       ''' Only the value is written; the key in rowConfig picks the row in the WHERE clause.
       ''' Parameters are added in the order the SQL uses them: value at index 0, key at index 1.
       ''' </summary>
       Private Sub UpdateConfig()
           Dim rw_cmConfig46 As ReadWriteCommand

           CheckOptimisticConcurrencyConfig()

           AfterConfirmConfig()

           rw_cmConfig46 = connDefault.GetCommand("UPDATE [Config] SET [fldConfigValue]=@fldConfigValue  WHERE [fldConfigKey] = @fldConfigKey", False)
           If rw_cmConfig46.IDbCommand.Parameters.Count = 0 Then
               rw_cmConfig46.IDbCommand.Parameters.Add(New SqlParameter("@fldConfigValue", SqlDbType.VarChar, 500))
               rw_cmConfig46.IDbCommand.Parameters.Add(New SqlParameter("@fldConfigKey", SqlDbType.VarChar, 50))
           End If
           rw_cmConfig46.SetParameter(0, rowConfig("fldConfigValue"))
           rw_cmConfig46.SetParameter(1, rowConfig("fldConfigKey"))
           rw_cmConfig46.ExecuteStmt()

           OnConfigUpdated(New ConfigEventArgs(rowConfig, StatementType.Update))

           EndLevelConfig()
       End Sub

       Private Sub Delete()
           Dim rw_cmConfig48 As ReadWriteCommand

           ' Forcing Delete mode makes the concurrency check run and the ConfigUpdating event
           ' report a delete.
           Gx_mode = StatementType.Delete

           CheckOptimisticConcurrencyConfig()

           AfterConfirmConfig()

           rw_cmConfig48 = connDefault.GetCommand("DELETE FROM [Config]  WHERE [fldConfigKey] = @fldConfigKey", False)
           If rw_cmConfig48.IDbCommand.Parameters.Count = 0 Then
               rw_cmConfig48.IDbCommand.Parameters.Add(New SqlParameter("@fldConfigKey", SqlDbType.VarChar, 50))
           End If
           rw_cmConfig48.ErrorMask = ErrorMask.FKChild
           rw_cmConfig48.SetParameter(0, rowConfig("fldConfigKey"))
           rw_cmConfig48.ExecuteStmt()

           OnConfigUpdated(New ConfigEventArgs(rowConfig, StatementType.Delete))

           rowConfig.Delete()
           sMode16 = Gx_mode
           Gx_mode = StatementType.Delete
           EndLevelConfig()
           Gx_mode = sMode16
       End Sub

       Private Sub EndLevelConfig()
           If Gx_mode <> StatementType.Insert Then
           End If
       End Sub

	Dim connConfigSelect4 As Deklarit.Data.ReadOnlyConnection  
	Dim cmConfigSelect4 As Deklarit.Data.ReadOnlyCommand
	Dim ConfigSelect4 As IDataReader
	
	''' <summary>
	''' Builds the SELECT from integer values only. With maxRows 0 or more and startRow 0, TOP
	''' maxRows is used. With startRow above 0, the query keeps keys outside the first startRow
	''' keys and takes TOP maxRows of them; for example, 20 and 10 give keys 21 to 30. A
	''' negative maxRows selects everything. ScanLoadConfig then copies the first row, if there
	''' is one.
	''' </summary>
	Private Sub ScanStartConfig(ByVal startRow As Integer, ByVal maxRows As Integer)
		connConfigSelect4 = dsDefault.GetReadOnlyConnection
		If Not (maxRows < 0) Then
			If startRow = 0 Then
				Me.scmdbuf = "SELECT TOP " + maxRows.ToString + "  [fldConfigKey], [fldConfigValue] FROM [Config] (NOLOCK) ORDER BY [fldConfigKey]"				
			Else
				Me.scmdbuf = "SELECT [fldConfigKey], [fldConfigValue] FROM [Config] (NOLOCK) WHERE [fldConfigKey] IN ( SELECT TOP " + maxRows.ToString + " [fldConfigKey]  FROM [Config] (NOLOCK) WHERE [fldConfigKey] NOT IN ( SELECT TOP " + startRow.ToString + " [fldConfigKey]  FROM [Config] (NOLOCK) ORDER BY [fldConfigKey]) ORDER BY [fldConfigKey]) ORDER BY [fldConfigKey]"
			End If
		Else
			Me.scmdbuf = "SELECT [fldConfigKey], [fldConfigValue] FROM [Config] (NOLOCK) ORDER BY [fldConfigKey] "
		End If
		cmConfigSelect4 = connConfigSelect4.GetCommand(Me.scmdbuf, False)
		ConfigSelect4 = cmConfigSelect4.FetchData
		RcdFound16 = 0
		ScanLoadConfig()
	End Sub
	
	''' <summary>
	''' Advances the reader and stores Read's result in HasMoreRows, so ScanLoadConfig can tell
	''' when the rows run out.
	''' </summary>
	Private Sub ScanNextConfig()
		cmConfigSelect4.HasMoreRows = ConfigSelect4.Read
		RcdFound16 = 0
		ScanLoadConfig()
	End Sub
	
	''' <summary>
	''' Leaves RcdFound16 at 0 when no row remains, which the callers rely on after resetting it
	''' themselves.
	''' </summary>
	Private Sub ScanLoadConfig()
           Gx_mode = StatementType.Select
		If (cmConfigSelect4.HasMoreRows) Then
			RcdFound16 = 1
			rowConfig("fldConfigKey") = dsDefault.Db.GetString(ConfigSelect4, 0)
			rowConfig("fldConfigValue") = dsDefault.Db.GetString(ConfigSelect4, 1)
		End If
	End Sub
	
	Private Sub ScanEndConfig()
		ConfigSelect4.Close()
		dsDefault.CloseConnection(connConfigSelect4)
	End Sub
	
	Private Sub AfterConfirmConfig()
		OnConfigUpdating(New ConfigEventArgs(rowConfig, Gx_mode))
	End Sub
	
	Private Sub CreateNewRowConfig()
		rowConfig = ConfigSet.Config.NewConfigRow
	End Sub
	
	''' <summary>
	''' A fresh row must exist before the scan writes the first record into it.
	''' </summary>
	Private Sub LoadChildConfig(ByVal startRow As Integer, ByVal maxRows As Integer)
		CreateNewRowConfig()
		ScanStartConfig(startRow, maxRows)
		LoadDataConfig(maxRows)
	End Sub

	''' <summary>
	''' BeginLoadData and EndLoadData bracket the bulk add. Each pass adds the filled row,
	''' creates the next empty row and advances the reader. The loop stops at the end of the
	''' data or once count reaches maxRows; a negative maxRows never equals count, so every row
	''' is read. Example: maxRows 10 over 25 rows adds 10. The empty row created last is never
	''' added.
	''' </summary>
	Private Sub LoadDataConfig(ByVal maxRows As Integer)
		Dim count As Integer

		ConfigSet.Config.BeginLoadData()

		count = 0

		If RcdFound16 <> 0 Then
			ScanLoadConfig()

			Do Until RcdFound16 = 0 OrElse count = maxRows
				count += 1

				LoadRowConfig()

				CreateNewRowConfig()

				ScanNextConfig()
               Loop
		End If

		ScanEndConfig()

		ConfigSet.Config.EndLoadData()
	End Sub

       Private Sub AddRowConfig()
		ConfigSet.Config.AddConfigRow(rowConfig)
	End Sub

	''' <summary>
	''' Raised after each statement has run but before commit, so a handler that throws rolls
	''' back the whole Update.
	''' </summary>
	Public Event ConfigUpdated As ConfigUpdateEventHandler
	
	Private Sub OnConfigUpdated(ByVal e As ConfigEventArgs)
		RaiseEvent ConfigUpdated(Me, e)
	End Sub
	
	''' <summary>
	''' Raised after the concurrency check and before the SQL. e.Row is the same object as
	''' rowConfig, so field edits a handler makes to it are the values that get written.
	''' </summary>
	Public Event ConfigUpdating As ConfigUpdateEventHandler
	
	Private Sub OnConfigUpdating(ByVal e As ConfigEventArgs)
		RaiseEvent ConfigUpdating(Me, e)
	End Sub

	''' <summary>
	''' Disposes the DataStore created by InitializeMembers.
	''' </summary>
	Protected Sub Cleanup()
		dsDefault.Dispose()
	End Sub
	
	Private resourceManager As ResourceManager
	Private connConfigSelect1 As ReadOnlyConnection
	Private cmConfigSelect1 As ReadOnlyCommand
	Private ConfigSelect1 As IDataReader
	Private connDefault As ReadWriteConnection
	
	''' <summary>
	''' The kind of the current statement. It gates the concurrency check and is the mode
	''' reported by ConfigUpdating.
	''' </summary>
	Private Gx_mode As StatementType

	''' <summary>
	''' The thread-slot transaction is used only when none was assigned, so an explicitly set
	''' Transaction takes precedence.
	''' </summary>
	Private Sub Initialize()
           resourceManager = Deklarit.Utils.ResourceManager.Instance

           Me.RcdFound16 = 0
           Me._Gxremove = False
           ' Starts as a plain object, so it matches no string value until ReadRowConfig sets it.
           Me.m__fldConfigValueOriginal = New Object
           Me.scmdbuf = ""

           If Transaction Is Nothing Then
               Transaction = DirectCast(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
           End If
       End Sub

	Public Delegate Sub ConfigUpdateEventHandler(ByVal sender As Object, ByVal e As ConfigEventArgs)

	''' <summary>
	''' Carries the affected row and the statement kind to handlers of both events. Setting Row
	''' changes only the args object, not the row that is written.
	''' </summary>
	Public Class ConfigEventArgs
		Inherits EventArgs			

		Public _statementType As StatementType
		Public _dataRow As ConfigDataSet.ConfigRow

		Public Sub New(ByVal row As ConfigDataSet.ConfigRow, ByVal statementType As StatementType)
			_dataRow = row
			_statementType = statementType
		End Sub

		Public ReadOnly Property StatementType() As StatementType
			Get
				Return _statementType
			End Get
		End Property

           Public Property Row() As ConfigDataSet.ConfigRow
               Get
                   Return _dataRow
               End Get
               Set(ByVal Value As ConfigDataSet.ConfigRow)
                   _dataRow = Value
               End Set
           End Property
	End Class

	''' <summary>
	''' Raised by Fill when a key is absent. The serialization constructor lets the exception be
	''' serialized.
	''' </summary>
	<Serializable()> _
	Public Class ConfigNotFoundException
		Inherits Deklarit.DataNotFoundException
		Public Sub New()
		End Sub
		
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub
		
		Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
	
	''' <summary>
	''' Raised by the concurrency check when the row it reads is reported as locked.
	''' </summary>
	<Serializable()> _
	Public Class ConfigDataLockedException
		Inherits Deklarit.DataLockedException
		Public Sub New()
		End Sub
		
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub
		
		Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
	
	''' <summary>
	''' Raised by the concurrency check when the row is missing or its stored value differs from
	''' the loaded one.
	''' </summary>
	<Serializable()> _
	Public Class ConfigDataChangedException
		Inherits Deklarit.DataChangedException
		Public Sub New()
		End Sub
		
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub
		
		Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
	
	''' <summary>
	''' Raised by InsertConfig when the key already exists in the table.
	''' </summary>
	<Serializable()> _
	Public Class ConfigDuplicateKeyException
		Inherits Deklarit.DuplicateKeyException
		Public Sub New()
		End Sub
		
		Public Sub New(message As String)
			MyBase.New(message)
		End Sub
		Public Sub New(message As String, inner As Exception)
			MyBase.New(message, inner)
		End Sub
		
		Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class
End Class

''' <summary>
''' What callers reach on ConfigDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IConfigDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As ConfigDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
