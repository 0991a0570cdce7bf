Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Resources
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports Microsoft.VisualBasic

Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Keeps all per-call state in fields: each public Fill, FillPage, GetRecordCount and Update call
''' first runs InitializeMembers to reset that state and create a fresh data store, so two
''' overlapping calls on one instance would overwrite each other's row, reader and mode fields.
''' </summary>
Public Class GroupDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, IGroupDataAdapter

	''' <summary>
	''' Holds the data set being filled or updated; every public load or update method replaces it
	''' with the caller's data set.
	''' </summary>
	Public GroupSet As GroupDataSet
	''' <summary>
	''' Passed to GetReadWriteConnection in Update; when left Nothing, Initialize takes it from the
	''' "_Deklarit_Transaction" thread slot.
	''' </summary>
	Public daCurrentTransaction As IDbTransaction
	''' <summary>
	''' The current row that every private load and write step reads or writes; scans create a new
	''' detached row for each record.
	''' </summary>
	Public rowGroup As GroupDataSet.GroupRow
	''' <summary>
	''' Created lazily by GetFillParameters; once it exists, Fill(GroupDataSet) loads only the group
	''' whose ID is in element 0 instead of all groups.
	''' </summary>
	Public fillDataParameters As SqlParameter()


	''' <summary>
	''' Must run before any load or write, because it creates dsDefault, which every query here goes
	''' through, and it clears the flags left by an earlier call.
	''' </summary>
	Private Sub InitializeMembers()
		GroupSet = New GroupDataSet
		Initialize()
		dsDefault = New DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
	End Sub

	''' <summary>
	''' Gets or sets a transaction to be used by the DataAdapter.  
	''' </summary>
	Public Property Transaction() As IDbTransaction _
		Implements IGroupDataAdapter.Transaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal Value As IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property

	''' <summary>
	''' Get always returns Passthrough and the setter discards its value, so callers cannot change
	''' how unmapped columns are handled.
	''' </summary>
	Public Property MissingMappingAction() As System.Data.MissingMappingAction _
		Implements System.Data.IDataAdapter.MissingMappingAction, IGroupDataAdapter.MissingMappingAction
		Get
		Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As System.Data.MissingMappingAction)
		End Set
	End Property

	''' <summary>
	''' Fixed to Ignore in the same way; an assigned value is dropped.
	''' </summary>
	Public Property MissingSchemaAction() As System.Data.MissingSchemaAction _
		Implements System.Data.IDataAdapter.MissingSchemaAction, IGroupDataAdapter.MissingSchemaAction
		Get
		Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As System.Data.MissingSchemaAction)
		End Set
	End Property

	Public ReadOnly Property TableMappings() As ITableMappingCollection _
		Implements System.Data.IDataAdapter.TableMappings, IGroupDataAdapter.TableMappings
		Get
			' we aren't exposing TableMappings since this would allow reconfiguration of db-to-dataset mapping
			' A new empty collection is built on every read, so anything added to it is lost by
			' the next read.
			Return New System.Data.Common.DataTableMappingCollection
		End Get
	End Property

	''' <summary>
	''' Reads nothing from the database and ignores schemaType; it copies the tables already in the
	''' data set, and a set with no tables gives a zero-length array because the upper bound is -1.
	''' </summary>
	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema, IGroupDataAdapter.FillSchema
		Dim arr(dataSet.Tables.Count - 1) As DataTable
		dataSet.Tables.CopyTo(arr, 0)
		Return arr
	End Function

	''' <summary>
	''' Loads a bound data set by the data in dataRecord.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As GroupDataSet, ByVal dataRecord As IDataRecord) As Integer
		' Only the GroupID column is used; the call defers to Fill(dataSet, groupID), so a missing
		' group raises GroupNotFoundException and a DBNull key fails in CInt.
		Return Fill(dataSet, CInt(dataRecord("GroupID")))
	End Function

	''' <summary>
	''' Loads the specified row of a bound data set by the data in dataRecord.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As GroupDataSet, ByVal dataRecord As DataRow) As Integer
		Return Fill(dataSet, CInt(dataRecord("GroupID")))
	End Function

	''' <summary>
	''' Builds a detached row that holds only the key, lets GetByPrimaryKey fill its other columns,
	''' and adds it only when found; unlike Fill, it reports absence by returning False instead of
	''' throwing.
	''' </summary>
	Public Overridable Function FillByGroupID(ByVal dataSet As GroupDataSet, ByVal groupID As Integer) As Boolean
		InitializeMembers()
		' Must come after InitializeMembers, which has just replaced GroupSet with a new empty
		' set.
		Me.GroupSet = dataSet
		rowGroup = GroupSet.Group.NewGroupRow()
		rowGroup.GroupID = groupID
		Try
			LoadTableGroup()
			' Marks the loaded row Unchanged, so a later Update skips it instead of inserting it
			' again.
			If RcdFound34 = 1 Then
				rowGroup.AcceptChanges()
			End If
		Finally
			Cleanup()
		End Try
		' RcdFound34 was set by GetByPrimaryKey and survives Cleanup; it is 1 when a row was read.
		Return RcdFound34 <> 0
	End Function

	Public Overridable Function Fill(ByVal dataSet As GroupDataSet, ByVal groupID As Integer) As Integer Implements IGroupDataAdapter.Fill
		If Not FillByGroupID(dataSet, groupID) Then
			Throw New GroupNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Group"))
		End If
		' Returns 1, the one row loaded.
		Return 1
	End Function

	Public Overridable Function Fill(ByVal dataSet As GroupDataSet) As Integer
		' The parameter's Value must hold an integer before this call, since its text goes through
		' Integer.Parse.
		If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
			Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
		Else
			Try
				InitializeMembers()

				GroupSet = dataSet
				Dim rowsBefore As Integer = dataSet.Group.Rows.Count
				' With startRow 0 and maxRows -1, ScanStartGroup builds the unbounded query, and
				' LoadDataGroup's counter never equals -1, so every group is loaded.
				Me.LoadChildGroup(0, -1)
				dataSet.AcceptChanges()
				Return dataSet.Group.Rows.Count - rowsBefore
			Finally
				Cleanup()
			End Try
		End If
	End Function

	Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IGroupDataAdapter.Fill
		' TryCast gives Nothing for any other DataSet type; then a temporary typed set is filled
		' and merged into the caller's set.
		Me.GroupSet = TryCast(dataSet, GroupDataSet)
		If Not Me.GroupSet Is Nothing Then
			Return Fill(Me.GroupSet)
		Else
			Me.GroupSet = New GroupDataSet
			Dim rowsLoaded As Integer = Fill(Me.GroupSet)
			dataSet.Merge(Me.GroupSet)
			Return rowsLoaded
		End If
	End Function

	''' <summary>
	''' Skips startRow groups in GroupID order and loads at most maxRows: startRow 20 with maxRows
	''' 10 loads the 21st to 30th groups. A negative maxRows loads every group and ignores startRow.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As GroupDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IGroupDataAdapter.FillPage
		InitializeMembers()

		Me.GroupSet = dataSet
		Try
			LoadChildGroup(startRow, maxRows)
			dataSet.AcceptChanges()
		Finally
			Cleanup()
		End Try
		Return 0
	End Function

	Public Overridable Function GetRecordCount() As Integer
		InitializeMembers()
		Try
			Return GetInternalRecordCount()
		Finally
			Cleanup()
		End Try
	End Function

	Private Function GetInternalRecordCount() As Integer
		connGroupSelect1 = dsDefault.GetReadOnlyConnection()
		' NOLOCK reads without shared locks, so the count can include rows written by transactions
		' that have not yet committed.
		cmGroupSelect1 = connGroupSelect1.GetCommand("SELECT COUNT(*) FROM [Group] (NOLOCK) ", False)
		GroupSelect1 = cmGroupSelect1.FetchData()
		Dim retCount As Integer
		' A DBNull result is reported as zero.
		If GroupSelect1.IsDBNull(0) Then
			retCount = 0
		Else
			retCount = GroupSelect1.GetInt32(0)
		End If
		GroupSelect1.Close()
		dsDefault.CloseConnection(connGroupSelect1)
		Return retCount
	End Function

	''' <summary>
	''' Builds the single GroupID parameter once and returns the same array afterwards; setting its
	''' Value makes Fill(GroupDataSet) load just that group.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
			Dim parameterGroupID As New SqlParameter("GroupID", SqlDbType.Int)

			fillDataParameters = New SqlParameter() {parameterGroupID}
		End If

		Return fillDataParameters
	End Function

	''' <summary>
	''' Every changed row is written inside one transaction on the read-write connection; any
	''' exception, including lock, concurrency or delete-rule failures, rolls back all rows and is
	''' rethrown. Returns 0 rather than the number of rows written.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer _
		Implements System.Data.IDataAdapter.Update, IGroupDataAdapter.Update

		Dim typedSet As GroupDataSet = CType(dataSet, GroupDataSet)
		InitializeMembers()

		connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

		' CType throws for a DataSet that is not a GroupDataSet, so the Nothing branch below is
		' reached only when dataSet itself is Nothing.
		GroupSet = typedSet

		If Not GroupSet Is Nothing Then
			Try
				connDefault.BeginTransaction()
				Dim irowGroup As GroupDataSet.GroupRow
				For Each irowGroup In GroupSet.Group
					rowGroup = irowGroup
					' Unchanged rows are skipped, so a freshly filled set writes nothing.
					If Deklarit.Data.Helpers.IsRowChanged(rowGroup) Then
						' Must run before the write: it sets Gx_mode, captures the original values
						' that the concurrency check compares, and, for deleted rows, swaps
						' rowGroup for a readable clone.
						Me.ReadRowGroup()
						If rowGroup.RowState = DataRowState.Added Then
							Me.InsertGroup()
						Else
						' _Gxremove is True only for Deleted rows; Modified rows go to
						' UpdateGroup.
						If _Gxremove Then
							Me.Delete()
						Else
							Me.UpdateGroup()
						End If
						End If
					End If
				Next
				connDefault.Commit()
				' Accepting changes drops deleted rows and marks inserted and modified rows
				' Unchanged, so a repeated Update call does not write them again.
				dataSet.AcceptChanges()
			Catch e As Exception
				connDefault.Rollback()
				Throw e
			Finally
				Cleanup()
			End Try
		Else
			Cleanup()
			Throw New ArgumentException(resourceManager.GetString("nulldset"))
		End If
		Return 0
	End Function

	'** Load Methods **
	Private Sub LoadTableGroup()
		' GetByPrimaryKey sets RcdFound34; the row is added only when found, so a missing key
		' leaves the data set untouched.
		Me.GetByPrimaryKey()
		If RcdFound34 = 1 Then
			AddRowGroup()
		End If
	End Sub

	Private Sub LoadRowGroup()
		AddRowGroup()
	End Sub

	'** Read-Row Methods **
	Private Sub ReadRowGroup()
		'** Find Current Mode **
		Gx_mode = Deklarit.Utils.Mode.FromRowState(rowGroup.RowState)

		' Added rows have no Original version, so their current values serve as the originals.
		If rowGroup.RowState <> DataRowState.Added Then
			m__GroupNameOriginal = rowGroup("GroupName", DataRowVersion.Original)
			m__GroupActiveOriginal = rowGroup("GroupActive", DataRowVersion.Original)
		Else
			m__GroupNameOriginal = rowGroup("GroupName")
			m__GroupActiveOriginal = rowGroup("GroupActive")
		End If

		'** Check if record marked for deletion (only possible with original row) **
		_Gxremove = (rowGroup.RowState = DataRowState.Deleted)

		'** If record marked for deletion get data values from original row **
		If _Gxremove Then
			' Reading current values from a Deleted DataRow throws, so the clone of its original
			' values supplies GroupID and the other columns to the delete steps.
			rowGroup = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowGroup), GroupDataSet.GroupRow)
		End If
	End Sub

	''' <summary>
	''' Looks up the key already in rowGroup with a NOLOCK read and copies the columns back into
	''' that same row object, which LoadTableGroup then adds.
	''' </summary>
	Private Sub GetByPrimaryKey()
		Dim conn As ReadOnlyConnection
		Dim cmd As ReadOnlyCommand
		conn = dsDefault.GetReadOnlyConnection()
		cmd = conn.GetCommand("SELECT [GroupID], [GroupName], [GroupActive] " &
						"FROM [Group] (NOLOCK) " &
						"WHERE [GroupID] = @GroupID ", _
			False)


		' Parameters are added only when the command has none, so a command that already carries
		' them is reused with new values.
		If cmd.IDbCommand.Parameters.Count = 0 Then

			cmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))

		End If

		cmd.SetParameter(0, rowGroup("GroupID"))

		Dim reader As System.Data.IDataReader
		reader = cmd.FetchData()
		If cmd.HasMoreRows Then
			RcdFound34 = 1
			
			rowGroup("GroupID") = dsDefault.Db.GetInt32(reader, 0)

			rowGroup("GroupName") = dsDefault.Db.GetString(reader, 1)

			rowGroup("GroupActive") = dsDefault.Db.GetBoolean(reader, 2)

			sMode34 = Gx_mode
			Gx_mode = StatementType.Select
			Gx_mode = sMode34
		Else
			' Zero tells FillByGroupID and LoadTableGroup that no group has this key.
			RcdFound34 = 0
		End If
		reader.Close()
		dsDefault.CloseConnection(conn)
	End Sub

	''' <summary>
	''' This function performs an optimistic concurrency check testing to 
	''' ensure that values in our dataSet have not been updated in the database.
	'''
	''' It does this by reading the record with an update lock and comparing each
	''' field value against the original value; if the record is missing or a value
	''' differs it knows that the record has been modified.
	'''
	''' In this version, it throws an exception which the program can handle.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyGroup()
		' Returns at once for inserts. The UPDLOCK read runs on the transaction's connection, so
		' SQL Server holds the row lock until commit or rollback and no other writer can change
		' the row between this check and the write that follows.
		Dim bcmd As ReadWriteCommand
		Dim reader As System.Data.IDataReader
		If Not Gx_mode = StatementType.Insert Then
			bcmd = connDefault.GetCommand("SELECT [GroupID], [GroupName], [GroupActive] " &
		   						"FROM [Group] (UPDLOCK) " &
								"WHERE [GroupID] = @GroupID ", _
							False)
			If bcmd.IDbCommand.Parameters.Count = 0 Then

				bcmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))

			End If

			bcmd.SetParameter(0, rowGroup("GroupID"))

			reader = bcmd.FetchData()
			' A lock held by another session is reported as GroupDataLockedException, which Update
			' turns into a rollback.
			If bcmd.Locked Then
				reader.Close()
				Throw New GroupDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Group"))
			End If
			' Example: the row was loaded with GroupName "A" and another user renamed it "B"; "B"
			' differs from the stored original "A", so GroupDataChangedException is thrown. A row
			' deleted meanwhile fails the HasMoreRows test and is reported the same way.
			If Not bcmd.HasMoreRows OrElse _
				Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__GroupNameOriginal, dsDefault.Db.GetString(reader, 1)) OrElse _
				Not (m__GroupActiveOriginal.Equals(dsDefault.Db.GetBoolean(reader, 2))) Then
				reader.Close()
				Throw New GroupDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Group"))
			End If
			reader.Close()
		End If
	End Sub

	''' <summary>
	''' GroupID is not sent; the database assigns it, and SCOPE_IDENTITY returns the new value in
	''' the same batch so it can be written back into the row for the caller.
	''' </summary>
	Private Sub InsertGroup()
		CheckOptimisticConcurrencyGroup()
		' GroupUpdating fires before the parameters are read from rowGroup, so a handler's edits
		' to the row's columns are what gets written, and an exception from a handler aborts the
		' whole Update.
		AfterConfirmGroup()

		Dim cmd As Deklarit.Data.ReadWriteCommand
		cmd = connDefault.GetCommand("INSERT INTO [Group] ([GroupName], [GroupActive]) " &
					"VALUES (@GroupName, @GroupActive); SELECT SCOPE_IDENTITY()", _
				False)

		If cmd.IDbCommand.Parameters.Count = 0 Then

			cmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupName", SqlDbType.VarChar, 100))

			cmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupActive", SqlDbType.Bit))

		End If


		cmd.SetParameter(0, rowGroup("GroupName"))

		cmd.SetParameter(1, rowGroup("GroupActive"))

		Dim reader As IDataReader
		reader = cmd.FetchData()
		' SCOPE_IDENTITY returns a numeric value, which the reader exposes as Decimal before
		' conversion to the integer key.
		rowGroup.GroupID = Convert.ToInt32(reader.GetDecimal(0))
		reader.Close()
		If cmd.DupKey Then

		End If
		' GroupUpdated fires after the statement but before the transaction commits, so a later
		' row's failure can still roll this insert back.
		OnGroupUpdated(New GroupEventArgs(rowGroup, StatementType.Insert))

		EndLevelGroup()
	End Sub

	''' <summary>
	''' Writes name and active flag for the row's GroupID after the same concurrency check and
	''' GroupUpdating event; the key itself is never updated.
	''' </summary>
	Private Sub UpdateGroup()

		CheckOptimisticConcurrencyGroup()
		AfterConfirmGroup()

		Dim bcmd As ReadWriteCommand
		bcmd = connDefault.GetCommand("UPDATE [Group] SET [GroupName]=@GroupName, [GroupActive]=@GroupActive  " &
				"WHERE [GroupID] = @GroupID", _
				False)

		If bcmd.IDbCommand.Parameters.Count = 0 Then

			bcmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupName", SqlDbType.VarChar, 100))

			bcmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupActive", SqlDbType.Bit))

			bcmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))

		End If


		bcmd.SetParameter(0, rowGroup("GroupName"))

		bcmd.SetParameter(1, rowGroup("GroupActive"))

		bcmd.SetParameter(2, rowGroup("GroupID"))
		bcmd.ExecuteStmt()
		OnGroupUpdated(New GroupEventArgs(rowGroup, StatementType.Update))

		EndLevelGroup()
	End Sub

	Private Sub Delete()

		' Forcing Delete mode makes the concurrency check run and makes GroupUpdating report
		' Delete.
		Gx_mode = StatementType.Delete

		CheckOptimisticConcurrencyGroup()
		AfterConfirmGroup()

		Dim cmd As ReadWriteCommand
		cmd = connDefault.GetCommand("DELETE FROM [Group]  WHERE [GroupID] = @GroupID", _
			False)

		If cmd.IDbCommand.Parameters.Count = 0 Then
			cmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))
		End If

		' With this mask, a foreign-key violation is examined through ForeignKeyError after
		' execution, which leads to the Company lookup below.
		cmd.ErrorMask = Deklarit.Data.ErrorMask.ForeignKey

		cmd.SetParameter(0, rowGroup("GroupID"))

		cmd.ExecuteStmt()
		If cmd.ForeignKeyError Then
			Me.CheckDeleteErrorsGroup()
		End If
		OnGroupUpdated(New GroupEventArgs(rowGroup, StatementType.Delete))
		rowGroup.Delete()

		sMode34 = Me.Gx_mode
		Gx_mode = StatementType.Delete
		EndLevelGroup()
		Gx_mode = sMode34
	End Sub

	''' <summary>
	''' Any Company row still pointing at this GroupID turns the failure into
	''' CompanyInvalidDeleteException; the reader and connection are closed on both paths before
	''' returning or throwing.
	''' </summary>
	Private Sub CheckDeleteErrorsGroup()
		Dim conn As ReadOnlyConnection
		Dim cmd As ReadOnlyCommand
		conn = dsDefault.GetReadOnlyConnection()
		cmd = conn.GetCommand("SELECT [CompanyID] FROM [Company] (NOLOCK) " &
						"WHERE [GroupID] = @GroupID ", _
					False)


		If cmd.IDbCommand.Parameters.Count = 0 Then

			cmd.IDbCommand.Parameters.Add(New SqlParameter("@GroupID", SqlDbType.Int))

		End If

		cmd.SetParameter(0, rowGroup("GroupID"))

		Dim reader As System.Data.IDataReader
		reader = cmd.FetchData()
		If cmd.HasMoreRows Then
			reader.Close()
			dsDefault.CloseConnection(conn)
			Throw New CompanyInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Company"))
		End If
		reader.Close()
		dsDefault.CloseConnection(conn)
	End Sub

	Private Sub EndLevelGroup()
		If Not Gx_mode = StatementType.Insert Then
		End If
	End Sub

	''' <summary>
	''' Builds the paging query with nested TOP clauses: for startRow 20 and maxRows 10, the
	''' innermost select takes the first 20 IDs, the middle takes the next 10 IDs not among them,
	''' and the outer reads those rows in GroupID order. maxRows 0 yields TOP 0 and no rows.
	''' </summary>
	Private Sub ScanStartGroup(ByVal startRow As Integer, ByVal maxRows As Integer)
		connGroupSelect4 = dsDefault.GetReadOnlyConnection()
		If maxRows >= 0 Then
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [GroupID], [GroupName], [GroupActive] FROM [Group] (NOLOCK) ORDER BY [GroupID]"
			Else
				scmdbuf = "SELECT [GroupID], [GroupName], [GroupActive] FROM [Group] (NOLOCK) WHERE [GroupID] IN ( SELECT TOP " & maxRows.ToString() & " [GroupID]  FROM [Group] (NOLOCK) WHERE [GroupID] NOT IN ( SELECT TOP " & startRow.ToString() & " [GroupID]  FROM [Group] (NOLOCK) ORDER BY [GroupID]) ORDER BY [GroupID]) ORDER BY [GroupID]"
			End If
		Else
			scmdbuf = "SELECT [GroupID], [GroupName], [GroupActive] FROM [Group] (NOLOCK) ORDER BY [GroupID] "
		End If
		cmGroupSelect4 = connGroupSelect4.GetCommand(scmdbuf, False)

		GroupSelect4 = cmGroupSelect4.FetchData()
		' ScanLoadGroup sets RcdFound34 to 1 only if HasMoreRows, as left by FetchData, shows a
		' current record.
		Me.RcdFound34 = 0
		Me.ScanLoadGroup()
	End Sub

	Private Sub ScanNextGroup()
		' Read's result is stored in HasMoreRows so ScanLoadGroup can see the end of the data.
		cmGroupSelect4.HasMoreRows = GroupSelect4.Read()
		Me.RcdFound34 = 0
		Me.ScanLoadGroup()
	End Sub

	''' <summary>
	''' Copies the reader's current record into rowGroup; at end of data it leaves RcdFound34 at the
	''' zero set by its caller.
	''' </summary>
	Private Sub ScanLoadGroup()
		Me.Gx_mode = StatementType.Select

		If cmGroupSelect4.HasMoreRows Then
			Me.RcdFound34 = 1
			rowGroup("GroupID") = dsDefault.Db.GetInt32(GroupSelect4, 0)

			rowGroup("GroupName") = dsDefault.Db.GetString(GroupSelect4, 1)

			rowGroup("GroupActive") = dsDefault.Db.GetBoolean(GroupSelect4, 2)
		End If
	End Sub

	''' <summary>
	''' LoadDataGroup always calls this, even when no record was found, so the reader and connection
	''' are released.
	''' </summary>
	Private Sub ScanEndGroup()
		GroupSelect4.Close()
		dsDefault.CloseConnection(connGroupSelect4)
	End Sub

	Private Sub AfterConfirmGroup()
		OnGroupUpdating(New GroupEventArgs(rowGroup, Gx_mode))
	End Sub

	Private Sub CreateNewRowGroup()
		rowGroup = GroupSet.Group.NewGroupRow
	End Sub

	''' <summary>
	''' A row object must exist before the scan starts, because ScanStartGroup already copies the
	''' first record into rowGroup.
	''' </summary>
	Private Sub LoadChildGroup(ByVal startRow As Integer, ByVal maxRows As Integer)
		Me.CreateNewRowGroup()
		Me.ScanStartGroup(startRow, maxRows)
		Me.LoadDataGroup(maxRows)
	End Sub

	''' <summary>
	''' Counts rows against maxRows: with maxRows 2 and three groups, two rows are added, intRows
	''' reaches 2 and the loop stops; the third record was copied into a fresh row that is never
	''' added. BeginLoadData suspends index maintenance and constraint checks until EndLoadData.
	''' </summary>
	Private Sub LoadDataGroup(ByVal maxRows As Integer)
		Dim intRows As Integer
		GroupSet.Group.BeginLoadData()
		intRows = 0
		If Me.RcdFound34 <> 0 Then
			Me.ScanLoadGroup()
			While (Me.RcdFound34 <> 0 And intRows <> maxRows)
				intRows = intRows + 1
				Me.LoadRowGroup()
				' A new row is needed after each add, otherwise the next record would overwrite
				' the row just added to the table.
				CreateNewRowGroup()
				Me.ScanNextGroup()
			End While
		End If
		Me.ScanEndGroup()
		GroupSet.Group.EndLoadData()
	End Sub

	Private Sub AddRowGroup()
		GroupSet.Group.AddGroupRow(rowGroup)
	End Sub

	''' <summary>
	''' Disposes the data store created by InitializeMembers; the Fill, FillPage and Update paths
	''' call it in Finally blocks.
	''' </summary>
	Protected Sub Cleanup()

		dsDefault.Dispose()
	End Sub

	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance

		RcdFound34 = 0
		_Gxremove = False

		m__GroupNameOriginal = New Object()
		m__GroupActiveOriginal = New Object()

		scmdbuf = ""

		' A caller can share a transaction through the thread slot without setting Transaction;
		' the slot is consulted only while Transaction is Nothing.
		If Transaction Is Nothing Then
			Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If
	End Sub

	''' <summary>
	''' Passed to GroupUpdating and GroupUpdated; replacing Row in a handler changes only this
	''' object, since the adapter never reads it back.
	''' </summary>
	Public Class GroupEventArgs
		Inherits EventArgs

		Public _statementType As System.Data.StatementType
		Public _dataRow As GroupDataSet.GroupRow


		Public Sub New(ByVal row As GroupDataSet.GroupRow, ByVal statementType As System.Data.StatementType)
			MyBase.New()
			_dataRow = row
			_statementType = statementType
		End Sub

		Public ReadOnly Property StatementType() As System.Data.StatementType
			Get
				Return _statementType
			End Get
		End Property

		Public Property Row() As GroupDataSet.GroupRow
			Get
				Return _dataRow
			End Get
			Set(ByVal Value As GroupDataSet.GroupRow)
				_dataRow = Value
			End Set
		End Property
	End Class

	Private GroupSelect1 As IDataReader
	Private connGroupSelect1 As ReadOnlyConnection
	Private cmGroupSelect1 As ReadOnlyCommand
	Private connDefault As ReadWriteConnection
	Private connGroupSelect4 As ReadOnlyConnection
	Private cmGroupSelect4 As ReadOnlyCommand
	Private GroupSelect4 As IDataReader
	Private dsDefault As DataStore
	Private Gx_mode As System.Data.StatementType
	Private sMode34 As System.Data.StatementType
	Private RcdFound34 As Int16
	Private scmdbuf As String
	Private _Gxremove As Boolean
	Private m__GroupNameOriginal As Object
	Private m__GroupActiveOriginal As Object


	''' <summary>
	''' Raised by Fill(dataSet, groupID) when no group has the requested key; the serialization
	''' constructor lets it cross remoting boundaries like the adapter itself.
	''' </summary>
	<Serializable()> Public Class GroupNotFoundException
		Inherits Deklarit.DataNotFoundException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.new(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As System.Exception)
			MyBase.new(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Raised by the concurrency check when another session holds a lock on the row.
	''' </summary>
	<Serializable()> Public Class GroupDataLockedException
		Inherits Deklarit.DataLockedException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.new(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As System.Exception)
			MyBase.new(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Raised when the stored row is missing or differs from the values first read into the data
	''' set.
	''' </summary>
	<Serializable()> Public Class GroupDataChangedException
		Inherits Deklarit.DataChangedException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.new(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As System.Exception)
			MyBase.new(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub
	End Class

	''' <summary>
	''' Raised by CheckDeleteErrorsGroup when companies still refer to the group being deleted.
	''' </summary>
	<Serializable()> Public Class CompanyInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.new(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As System.Exception)
			MyBase.new(message, inner)
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
		End Sub

	End Class

	''' <summary>
	''' Both events share this signature.
	''' </summary>
	Public Delegate Sub GroupUpdateEventHandler(ByVal sender As Object, ByVal e As GroupEventArgs)

	Public Event GroupUpdated As GroupUpdateEventHandler
	Private Sub OnGroupUpdated(ByVal e As GroupEventArgs)
		If Not GroupUpdatedEvent Is Nothing Then
			RaiseEvent GroupUpdated(Me, e)
		End If
	End Sub

	Public Event GroupUpdating As GroupUpdateEventHandler
	''' <summary>
	''' Raised from AfterConfirmGroup before every insert, update and delete; throwing from a
	''' handler cancels the whole Update through its rollback.
	''' </summary>
	Private Sub OnGroupUpdating(ByVal e As GroupEventArgs)
		If Not GroupUpdatingEvent Is Nothing Then
			RaiseEvent GroupUpdating(Me, e)
		End If
	End Sub

	''' <summary>
	''' Set in Initialize from the shared instance; supplies the message templates read by key for
	''' every exception thrown here.
	''' </summary>
	Private resourceManager As System.Resources.ResourceManager

End Class

''' <summary>
''' What callers reach on GroupDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IGroupDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Property MissingMappingAction() As System.Data.MissingMappingAction
  Overloads Property MissingSchemaAction() As System.Data.MissingSchemaAction
  Overloads ReadOnly Property TableMappings() As ITableMappingCollection
  Overloads Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable()
  Overloads Function Fill(ByVal dataSet As GroupDataSet, ByVal groupID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As GroupDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
