Imports System
Imports System.Data
Imports System.Threading
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' The public fill and update methods call InitializeMembers first and Cleanup at the end. As a
''' result, no connection stays open between calls. The private steps pass the current row, the
''' statement mode and the found flag through fields rather than parameters, so calls on one
''' instance must not overlap.
''' </summary>
Public Class ProductAreaDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter, IProductAreaDataAdapter

	''' <summary>
	''' This is the typed dataset being filled or saved. Each fill or update replaces it with
	''' the dataset passed in, after InitializeMembers has created a fresh one.
	''' </summary>
	Public ProductAreaSet As ProductAreaDataSet
	''' <summary>
	''' Update hands this transaction to GetReadWriteConnection. When it is Nothing at
	''' initialization, it is taken from the thread's named data slot.
	''' </summary>
	Public daCurrentTransaction As IDbTransaction
	''' <summary>
	''' Holds the row currently being loaded or saved. The private steps read and write it in
	''' place, and a delete swaps it for a copy of the row's original values.
	''' </summary>
	Public rowProductArea As ProductAreaDataSet.ProductAreaRow
	''' <summary>
	''' When set, usually through GetFillParameters, Fill(ProductAreaDataSet) loads only the row
	''' whose ID is in element 0.
	''' </summary>
	Public fillDataParameters() As SqlParameter
	Public Event ProductAreaUpdated As ProductAreaUpdateEventHandler
	Public Event ProductAreaUpdating As ProductAreaUpdateEventHandler
	''' <summary>
	''' Set to 1 when the last key lookup or scan step found a row, and to 0 otherwise. The load
	''' loops stop on 0.
	''' </summary>
	Private RcdFound36 As Int16
	Private scmdbuf As String
	''' <summary>
	''' True while the row being saved is marked Deleted; Update uses it to choose Delete.
	''' </summary>
	Private _Gxremove As Boolean
	''' <summary>
	''' Built anew by each InitializeMembers call and disposed by Cleanup.
	''' </summary>
	Private dsDefault As DataStore
	Private resourceManager As System.Resources.ResourceManager
	Private connProductAreaSelect1 As ReadOnlyConnection
	Private cmProductAreaSelect1 As ReadOnlyCommand
	Private ProductAreaSelect1 As IDataReader
	Private connDefault As ReadWriteConnection
	Private connProductAreaSelect4 As ReadOnlyConnection
	Private cmProductAreaSelect4 As ReadOnlyCommand
	Private ProductAreaSelect4 As IDataReader
	''' <summary>
	''' Holds the statement mode of the current save step. The concurrency check is skipped when
	''' it is Insert, and the updating event reports it.
	''' </summary>
	Private Gx_mode As StatementType
	Private sMode36 As StatementType
	''' <summary>
	''' These three fields keep the values the row held when it was loaded. ReadRowProductarea
	''' captures them before each save, and the concurrency check compares them with the stored
	''' row.
	''' </summary>
	Private m__ProductAreaDescriptionOriginal As Object
	Private m__ProductAreaSortOrderOriginal As Object
	Private m__ProductAreaActiveOriginal As Object

	''' <summary>
	''' Must run before any database work. It resets the state fields, picks up an ambient
	''' transaction and builds a data store from the configured connection string. Because it
	''' also replaces ProductAreaSet, callers assign their dataset after it.
	''' </summary>
	Private Sub InitializeMembers()
		ProductAreaSet = New ProductAreaDataSet()
		Initialize()
		dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
	End Sub 

	Public Property Transaction() As IDbTransaction 
		Get 
			Return daCurrentTransaction
		End Get 
		Set 
			daCurrentTransaction = Value
		End Set 
	End Property 

	''' <summary>
	''' The setter ignores its value; the getter is always Passthrough.
	''' </summary>
	Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set
		End Set
	End Property  

	''' <summary>
	''' The setter ignores its value; the getter is always Ignore.
	''' </summary>
	Public Property MissingSchemaAction As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set 
		End Set 
	End Property 

	''' <summary>
	''' Each get returns a new empty collection, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get 
			Return New DataTableMappingCollection()
		End Get 
	End Property 

	''' <summary>
	''' Returns the dataset's existing tables; no schema is read from the database.
	''' </summary>
	Public Overridable Function FillSchema(ByVal dataSet As DataSet,ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim dataTable(dataSet.Tables.Count - 1) As DataTable
		dataSet.Tables.CopyTo(dataTable, 0)
		Return dataTable
	End Function 

	''' <summary>
	''' Both record overloads take only the ProductAreaID column and reload the row from the
	''' database, so other values in the record are ignored.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As ProductAreaDataSet,ByVal dataRecord As IDataRecord) As Int32
		Return Fill(dataSet,CInt(dataRecord.Item("ProductAreaID")))
	End Function

	Public Overridable Overloads Function Fill(ByVal dataSet As ProductAreaDataSet,ByVal dataRecord As DataRow) As Int32
		Return Fill(dataSet,CInt(dataRecord.Item("ProductAreaID")))
	End Function

	''' <summary>
	''' The new row is added to the table only if the lookup finds the key, so a missing ID adds
	''' nothing and returns False. AcceptChanges marks the loaded row Unchanged, so a following
	''' Update does not write it back.
	''' </summary>
	Public Overridable Overloads Function FillByProductAreaID(ByVal dataSet As ProductAreaDataSet,ByVal productAreaID As Int32) As Boolean
		InitializeMembers()
		Me.ProductAreaSet = dataSet
		rowProductArea = ProductAreaSet.ProductArea.NewProductAreaRow()
		rowProductArea.ProductAreaID = productAreaID
		Try
			LoadTableProductarea()
			If RcdFound36 = 1 Then
				rowProductArea.AcceptChanges()
			End If
		Finally
			Cleanup()
		End Try
		If RcdFound36 = 0 Then
			Return False
		End If
		Return True
	End Function

	Public Overridable Overloads Function Fill(ByVal dataSet As ProductAreaDataSet,ByVal productAreaID As Int32) As Int32
		If FillByProductAreaID(dataSet, productAreaID) = False Then
			' Unlike FillByProductAreaID, a missing key is an error here; the message comes
			' from the resource manager, formatted with the table name.
			Throw New ProductAreaNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture,resourceManager.GetString("inex"),"ProductArea"))
		End If
		Return 1
	End Function

	Public Overridable Overloads Function Fill(ByVal dataSet As ProductAreaDataSet) As Int32
		' The parameter value passes through ToString and Int32.Parse, so it must hold integer
		' text.
		If fillDataParameters IsNot Nothing AndAlso fillDataParameters(0).Value IsNot Nothing Then
			Return Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString()))
		Else
			Try
				InitializeMembers()
				Me.ProductAreaSet = dataSet
				Dim rowsBefore As Int32 = dataSet.ProductArea.Rows.Count
				' A startRow of 0 with a maxRows of -1 selects the whole table in ID order,
				' with no TOP clause.
				LoadChildProductarea(0,-1)
				dataSet.AcceptChanges()
				Return dataSet.ProductArea.Rows.Count - rowsBefore
			Finally
				Cleanup()
			End Try
		End If
	End Function

	Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Int32  Implements IDataAdapter.Fill, IProductAreaDataAdapter.Fill
		' TryCast gives Nothing for an untyped dataset. That dataset is then filled through a
		' temporary typed dataset and merged in.
		Me.ProductAreaSet = TryCast(dataSet, ProductAreaDataSet)
		If Me.ProductAreaSet IsNot Nothing Then
			Return Fill(Me.ProductAreaSet)
		End If
		Me.ProductAreaSet = New ProductAreaDataSet()
		Dim rowsLoaded As Int32 = Fill(Me.ProductAreaSet)
		dataSet.Merge(Me.ProductAreaSet)
		Return rowsLoaded
	End Function

	''' <summary>
	''' startRow counts the rows skipped in ID order, and maxRows the rows returned. A negative
	''' maxRows returns all rows and ignores startRow.
	''' </summary>
	Public Overridable Overloads Function FillPage(ByVal dataSet As ProductAreaDataSet,ByVal startRow As Int32,ByVal maxRows As Int32) As Int32 Implements IProductAreaDataAdapter.FillPage
		InitializeMembers()
		Me.ProductAreaSet = dataSet
		Try
			LoadChildProductarea(startRow, maxRows)
			dataSet.AcceptChanges()
		Finally
			Cleanup()
		End Try
		Return 0
	End Function

	Public Overridable Overloads Function GetRecordCount() As Int32
		InitializeMembers()
		Try
			Return GetInternalRecordCount()
		Finally
			Cleanup()
		End Try
	End Function

	Private Function GetInternalRecordCount() As Int32
		Dim rowCount As Int32
		connProductAreaSelect1 = dsDefault.GetReadOnlyConnection()
		' NOLOCK reads without shared locks, so the count can include rows from transactions
		' that are not yet committed.
		cmProductAreaSelect1 = connProductAreaSelect1.GetCommand("SELECT COUNT(*) FROM [ProductArea] (NOLOCK) ", false)
		ProductAreaSelect1 = cmProductAreaSelect1.FetchData()
		' A null count is read as zero.
		If ProductAreaSelect1.IsDBNull(0) Then
			rowCount = 0
		Else
			rowCount = ProductAreaSelect1.GetInt32(0)
		End If
		ProductAreaSelect1.Close()
		dsDefault.CloseConnection(connProductAreaSelect1)
		Return rowCount
	End Function

	''' <summary>
	''' Creates the single ID parameter on the first call and returns the same array afterwards.
	''' Setting its Value makes Fill(ProductAreaDataSet) load just that row.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
		If Me.fillDataParameters Is Nothing Then
			Dim productAreaIDParam As New SqlParameter("ProductAreaID", SqlDbType.Int)
			Me.fillDataParameters = New SqlParameter()	{ _
				productAreaIDParam}

		End If
		Return Me.fillDataParameters
	End Function 

	Public Overridable Overloads Function Update(ByVal dataSet As DataSet) As Int32 Implements IDataAdapter.Update, IProductAreaDataAdapter.Update
		Dim typedSet As ProductAreaDataSet = CType(dataSet, ProductAreaDataSet)
		InitializeMembers()
		connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
		Me.ProductAreaSet = typedSet
		If Not Me.ProductAreaSet Is Nothing Then
			Try
				' Every insert, update and delete of one call runs in this single transaction,
				' so a failure on any row rolls back all of them.
				connDefault.BeginTransaction()
				For Each rowProductArea As ProductAreaDataSet.ProductAreaRow In Me.ProductAreaSet.ProductArea
					Me.rowProductArea = rowProductArea
					' Unchanged rows are skipped. ReadRowProductarea must run before the
					' action is chosen, because it sets the mode and the delete flag and
					' captures the original values.
					If Helpers.IsRowChanged(Me.rowProductArea) Then
						ReadRowProductarea()
						If Me.rowProductArea.RowState = DataRowState.Added Then
							InsertProductarea()
						ElseIf _Gxremove Then
							Delete()
						Else
							UpdateProductarea()
						End If
					End If
				Next rowProductArea
				' AcceptChanges clears the Added, Modified and Deleted states, so a later
				' Update does not save the same rows again.
				connDefault.Commit()
				dataSet.AcceptChanges()
			Catch ex As Exception
				connDefault.Rollback()
				' don't clear the dataset on update error so the user can still use the
				' data that failed to update.
				Throw ex
			Finally
				Cleanup()
			End Try
		Else
			' Reached when Nothing is passed, since CType of Nothing gives Nothing.
			Cleanup()
			Throw New ArgumentException(resourceManager.GetString("nulldset"))
		End If 
		Return 0
	End Function 

	Private Sub LoadTableProductarea()
		' Uses the ID already set on rowProductArea, and adds the row to the table only on a
		' hit.
		GetByPrimaryKey()
		If Me.RcdFound36 = 1 Then
			AddRowProductarea()
		End If
	End Sub

	Private Sub LoadRowProductarea()
		AddRowProductarea()
	End Sub

	Private Sub ReadRowProductarea()
		' Added rows have no original version, so their current values stand in as originals.
		' The concurrency check does not compare them when the mode is Insert.
		Gx_mode = Deklarit.Utils.Mode.FromRowState(rowProductArea.RowState)
		If Me.rowProductArea.RowState <> DataRowState.Added Then
			m__ProductAreaDescriptionOriginal  = rowProductArea.Item("ProductAreaDescription", DataRowVersion.Original)
			m__ProductAreaSortOrderOriginal  = rowProductArea.Item("ProductAreaSortOrder", DataRowVersion.Original)
			m__ProductAreaActiveOriginal  = rowProductArea.Item("ProductAreaActive", DataRowVersion.Original)
		else
			m__ProductAreaDescriptionOriginal  = rowProductArea.Item("ProductAreaDescription")
			m__ProductAreaSortOrderOriginal  = rowProductArea.Item("ProductAreaSortOrder")
			m__ProductAreaActiveOriginal  = rowProductArea.Item("ProductAreaActive")
		End If
		_Gxremove = Me.rowProductArea.RowState = DataRowState.Deleted
		If _Gxremove Then
			' A deleted DataRow's current values cannot be read, so the rest of the delete
			' works on a copy built from its original values.
			rowProductArea = CType(DataSetUtil.CloneOriginalDataRow(rowProductArea), ProductAreaDataSet.ProductAreaRow)
		End If
	End Sub

	Private Sub GetByPrimaryKey()
		Dim cmGetByPrimaryKey As ReadOnlyCommand
		Dim connGetByPrimaryKey As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
		cmGetByPrimaryKey = connGetByPrimaryKey.GetCommand("SELECT [ProductAreaID], [ProductAreaDescription], [ProductAreaSortOrder], [ProductAreaActive] FROM [ProductArea] (NOLOCK) WHERE [ProductAreaID] = @ProductAreaID ", false)
		If cmGetByPrimaryKey.IDbCommand.Parameters.Count = 0 Then
			cmGetByPrimaryKey.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaID", SqlDbType.Int))
		End If
		' The key comes from the row object itself, so callers set ProductAreaID on
		' rowProductArea before this lookup.
		cmGetByPrimaryKey.SetParameter(0, rowProductArea.Item("ProductAreaID"))
		Dim ProductAreaGetByPrimaryKey As IDataReader = cmGetByPrimaryKey.FetchData()
		If cmGetByPrimaryKey.HasMoreRows Then
			RcdFound36 = 1
		   ' The stored values overwrite the row object, which LoadTableProductarea then adds
		   ' to the table.
		   rowProductArea.Item("ProductAreaID") = dsDefault.Db.GetInt32(ProductAreaGetByPrimaryKey, 0)
		   rowProductArea.Item("ProductAreaDescription") = dsDefault.Db.GetString(ProductAreaGetByPrimaryKey, 1)
		   rowProductArea.Item("ProductAreaSortOrder") = dsDefault.Db.GetInt32(ProductAreaGetByPrimaryKey, 2)
		   rowProductArea.Item("ProductAreaActive") = dsDefault.Db.GetBoolean(ProductAreaGetByPrimaryKey, 3)
		   ' The mode is saved and restored around Select, so the lookup leaves Gx_mode as it
		   ' found it.
		   sMode36 = Gx_mode
			Gx_mode = StatementType.Select
			Gx_mode = sMode36
		Else
			RcdFound36 = 0
		End If
		ProductAreaGetByPrimaryKey.Close()
		dsDefault.CloseConnection(connGetByPrimaryKey)
	End Sub

	Private Sub CheckOptimisticConcurrencyProductarea()
		If Gx_mode <> StatementType.Insert Then
			Dim cmOptimisticConcurrency As ReadWriteCommand
			' UPDLOCK inside the update transaction holds the stored row until commit or
			' rollback. This keeps other writers from changing it between this check and the
			' write that follows.
			cmOptimisticConcurrency = connDefault.GetCommand("SELECT [ProductAreaID], [ProductAreaDescription], [ProductAreaSortOrder], [ProductAreaActive] FROM [ProductArea] (UPDLOCK) WHERE [ProductAreaID] = @ProductAreaID ", false)
			If cmOptimisticConcurrency.IDbCommand.Parameters.Count = 0 Then
				cmOptimisticConcurrency.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaID", SqlDbType.Int))
			End If
			cmOptimisticConcurrency.SetParameter(0, rowProductArea.Item("ProductAreaID"))
			Dim ProductAreaConcurrency As IDataReader = cmOptimisticConcurrency.FetchData()
			' When the command reports the row locked, the save stops with
			' ProductAreaDataLockedException, and Update rolls back.
			If cmOptimisticConcurrency.Locked Then
				ProductAreaConcurrency.Close()
				Throw New ProductAreaDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture,resourceManager.GetString("lock"),"ProductArea"))
			End If
			' For example, a row loaded with sort order 3 that another user changed to 5 fails
			' here, because 3 does not equal 5. A row deleted meanwhile fails because no row
			' comes back. The description is compared with ObjectStringEquals; sort order and
			' active use Equals on the boxed originals.
			If (cmOptimisticConcurrency.HasMoreRows = False OrElse Not StringUtil.ObjectStringEquals(m__ProductAreaDescriptionOriginal, dsDefault.Db.GetString(ProductAreaConcurrency, 1))) OrElse Not m__ProductAreaSortOrderOriginal.Equals(dsDefault.Db.GetInt32(ProductAreaConcurrency, 2)) OrElse Not m__ProductAreaActiveOriginal.Equals(dsDefault.Db.GetBoolean(ProductAreaConcurrency, 3)) Then
				ProductAreaConcurrency.Close()
				Throw New ProductAreaDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture,resourceManager.GetString("waschg"),"ProductArea"))
			End If
			ProductAreaConcurrency.Close()
		End If
	End Sub

	Private Sub InsertProductarea()
		' Start of Perform Insert
		CheckOptimisticConcurrencyProductarea()
		AfterConfirmProductarea()
		' SCOPE_IDENTITY returns the identity created in this scope as a decimal, hence
		' GetDecimal and the conversion. The new ID is written back into the dataset row, so
		' the caller sees the key the database assigned.
		Dim cmInsert As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [ProductArea] ([ProductAreaDescription], [ProductAreaSortOrder], [ProductAreaActive]) VALUES (@ProductAreaDescription, @ProductAreaSortOrder, @ProductAreaActive); SELECT SCOPE_IDENTITY()", false)
		If cmInsert.IDbCommand.Parameters.Count = 0 Then
			cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaDescription", SqlDbType.VarChar,50))
			cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaSortOrder", SqlDbType.Int))
			cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaActive", SqlDbType.Bit))
		End If
		cmInsert.SetParameter(0, rowProductArea.Item("ProductAreaDescription"))
		cmInsert.SetParameter(1, rowProductArea.Item("ProductAreaSortOrder"))
		cmInsert.SetParameter(2, rowProductArea.Item("ProductAreaActive"))
		Dim identityReadProductArea As IDataReader = cmInsert.FetchData()
		rowProductArea.ProductAreaID = Convert.ToInt32(identityReadProductArea.GetDecimal(0))
		identityReadProductArea.Close()
		If cmInsert.DupKey Then
		End If
		' Updated handlers see the row after the write; Updating handlers, raised through
		' AfterConfirmProductarea, see it before the write.
		OnProductAreaUpdated(New ProductAreaEventArgs(rowProductArea, StatementType.Insert))
		EndLevelProductarea()
	End Sub

	Private Sub UpdateProductarea()
		' Start of Update General
		CheckOptimisticConcurrencyProductarea()
		AfterConfirmProductarea()
		' All three value columns are written, whether or not they changed.
		Dim cmUpdate As ReadWriteCommand = connDefault.GetCommand("UPDATE [ProductArea] SET [ProductAreaDescription]=@ProductAreaDescription, [ProductAreaSortOrder]=@ProductAreaSortOrder, [ProductAreaActive]=@ProductAreaActive  WHERE [ProductAreaID] = @ProductAreaID", false)
		If cmUpdate.IDbCommand.Parameters.Count = 0 Then
			cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaDescription", SqlDbType.VarChar,50))
			cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaSortOrder", SqlDbType.Int))
			cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaActive", SqlDbType.Bit))
			cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaID", SqlDbType.Int))
		End If
		cmUpdate.SetParameter(0, rowProductArea.Item("ProductAreaDescription"))
		cmUpdate.SetParameter(1, rowProductArea.Item("ProductAreaSortOrder"))
		cmUpdate.SetParameter(2, rowProductArea.Item("ProductAreaActive"))
		cmUpdate.SetParameter(3, rowProductArea.Item("ProductAreaID"))
		cmUpdate.ExecuteStmt()
		OnProductAreaUpdated(New ProductAreaEventArgs(rowProductArea, StatementType.Update))
		EndLevelProductarea()
	End Sub

	Private Sub Delete()
		' Delete mode is set here, so the concurrency check compares the values and the
		' updating event reports a delete.
		Gx_mode = StatementType.Delete
		' Start of Delete
		CheckOptimisticConcurrencyProductarea()
		AfterConfirmProductarea()
		Dim cmDeleteProductarea As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [ProductArea]  WHERE [ProductAreaID] = @ProductAreaID", false)
		If cmDeleteProductarea.IDbCommand.Parameters.Count = 0 Then
			cmDeleteProductarea.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaID", SqlDbType.Int))
		End If
		' With foreign keys in the error mask, a foreign-key failure is reported through
		' ForeignKeyError, which is checked below.
		cmDeleteProductarea.ErrorMask = ErrorMask.ForeignKey
		cmDeleteProductarea.SetParameter(0, rowProductArea.Item("ProductAreaID"))
		cmDeleteProductarea.ExecuteStmt()
		If cmDeleteProductarea.ForeignKeyError Then
			' Works out why the delete failed, and throws when products still reference the
			' area.
			CheckDeleteErrorsProductarea()
		End If
		OnProductAreaUpdated(New ProductAreaEventArgs(rowProductArea, StatementType.Delete))
		rowProductArea.Delete()
		sMode36 = Gx_mode
		Gx_mode = StatementType.Delete
		EndLevelProductarea()
		Gx_mode = sMode36
	End Sub

	Private Sub CheckDeleteErrorsProductarea()
		Dim cmCheckProduct As ReadOnlyCommand
		Dim connCheckProduct As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
		' Any Product row with this area ID blocks the delete. The exception it raises rolls
		' back the whole Update.
		cmCheckProduct = connCheckProduct.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [ProductAreaID] = @ProductAreaID ", false)
		If cmCheckProduct.IDbCommand.Parameters.Count = 0 Then
			cmCheckProduct.IDbCommand.Parameters.Add(New SqlParameter("@ProductAreaID", SqlDbType.Int))
		End If
		cmCheckProduct.SetParameter(0, rowProductArea.Item("ProductAreaID"))
		Dim ProductCheck As IDataReader = cmCheckProduct.FetchData()
		If cmCheckProduct.HasMoreRows Then
			ProductCheck.Close()
			dsDefault.CloseConnection(connCheckProduct)
			Throw New ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"),"Product"))
		End If
		ProductCheck.Close()
		dsDefault.CloseConnection(connCheckProduct)
	End Sub

	Private Sub EndLevelProductarea()
		If Not (Gx_mode = StatementType.Insert) Then
		End If
	End Sub

	Private Sub ScanStartProductarea(ByVal startRow As Int32,ByVal maxRows As Int32)
		' For example, startRow 20 and maxRows 10 work like this. The innermost query takes
		' the first 20 IDs, the middle query the next 10 IDs not among them, and the outer
		' query returns rows 21 to 30 in ID order. A startRow of 0 uses a plain TOP.
		connProductAreaSelect4 = dsDefault.GetReadOnlyConnection()
		If maxRows >= 0 Then
			If startRow = 0 Then
				' The counts are Int32 values formatted into the SQL text, so only digits and
				' a sign can reach it.
				scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [ProductAreaID], [ProductAreaDescription], [ProductAreaSortOrder], [ProductAreaActive] FROM [ProductArea] (NOLOCK) ORDER BY [ProductAreaID]"
			Else
				scmdbuf = "SELECT [ProductAreaID], [ProductAreaDescription], [ProductAreaSortOrder], [ProductAreaActive] FROM [ProductArea] (NOLOCK) WHERE [ProductAreaID] IN ( SELECT TOP " & maxRows.ToString() & " [ProductAreaID]  FROM [ProductArea] (NOLOCK) WHERE [ProductAreaID] NOT IN ( SELECT TOP " & startRow.ToString() & " [ProductAreaID]  FROM [ProductArea] (NOLOCK) ORDER BY [ProductAreaID]) ORDER BY [ProductAreaID]) ORDER BY [ProductAreaID]"
			End If
		Else
			scmdbuf = "SELECT [ProductAreaID], [ProductAreaDescription], [ProductAreaSortOrder], [ProductAreaActive] FROM [ProductArea] (NOLOCK) ORDER BY [ProductAreaID] "
		End If
		cmProductAreaSelect4 = connProductAreaSelect4.GetCommand(scmdbuf, false)
		' The found flag is reset, then ScanLoadProductarea sets it from HasMoreRows for the
		' first result.
		ProductAreaSelect4 = cmProductAreaSelect4.FetchData()
		RcdFound36 = 0
		ScanLoadProductarea()
	End Sub

	Private Sub ScanNextProductarea()
		' Read advances the reader, and its result becomes HasMoreRows, so ScanLoadProductarea
		' sees the end of the data.
		cmProductAreaSelect4.HasMoreRows = ProductAreaSelect4.Read()
		RcdFound36 = 0
		ScanLoadProductarea()
	End Sub

	Private Sub ScanLoadProductarea()
		' Every scanned row is handled in Select mode.
		Gx_mode = StatementType.Select
		If cmProductAreaSelect4.HasMoreRows Then
			RcdFound36 = 1
		   ' The values go into the current row object; they reach the table only when
		   ' LoadRowProductarea adds it.
		   rowProductArea.Item("ProductAreaID") = dsDefault.Db.GetInt32(ProductAreaSelect4, 0)
		   rowProductArea.Item("ProductAreaDescription") = dsDefault.Db.GetString(ProductAreaSelect4, 1)
		   rowProductArea.Item("ProductAreaSortOrder") = dsDefault.Db.GetInt32(ProductAreaSelect4, 2)
		   rowProductArea.Item("ProductAreaActive") = dsDefault.Db.GetBoolean(ProductAreaSelect4, 3)
		End If
	End Sub

	Private Sub ScanEndProductarea()
		ProductAreaSelect4.Close()
		dsDefault.CloseConnection(connProductAreaSelect4)
	End Sub

	Private Sub AfterConfirmProductarea()
		OnProductAreaUpdating(New ProductAreaEventArgs(rowProductArea, Gx_mode))
	End Sub

	Private Sub CreateNewRowProductarea()
		rowProductArea = ProductAreaSet.ProductArea.NewProductAreaRow()
	End Sub

	Private Sub LoadChildProductarea(ByVal startRow As Int32,ByVal maxRows As Int32)
		CreateNewRowProductarea()
		ScanStartProductarea(startRow, maxRows)
		LoadDataProductarea(maxRows)
	End Sub

	Private Sub LoadDataProductarea(ByVal maxRows As Int32)
		Dim rowReadCount As Int32 = 0
		' BeginLoadData suspends notifications and constraint checks during the bulk add, and
		' EndLoadData restores them.
		ProductAreaSet.ProductArea.BeginLoadData()
		' ScanStartProductarea has already set the found flag. With no rows, nothing is added,
		' but the reader and connection are still closed below.
		If Me.RcdFound36 <> 0 Then
			ScanLoadProductarea()
			' rowReadCount never equals a negative maxRows, so -1 reads to the end, while 10
			' stops after ten rows. Each pass adds the filled row, makes a fresh row for the
			' next record and advances the reader.
			Do While (Me.RcdFound36 <> 0 AndAlso rowReadCount <> maxRows)
				rowReadCount = rowReadCount + 1
				LoadRowProductarea()
				CreateNewRowProductarea()
				ScanNextProductarea()
			Loop
		End If
		ScanEndProductarea()
		ProductAreaSet.ProductArea.EndLoadData()
	End Sub

	Private Sub AddRowProductarea()
		ProductAreaSet.ProductArea.AddProductAreaRow(rowProductArea)
	End Sub

	Private Sub OnProductAreaUpdated(ByVal e As ProductAreaEventArgs)
		' The event is raised only when a handler is attached.
		If Not ProductAreaUpdatedEvent Is Nothing Then
			RaiseEvent ProductAreaUpdated(Me, e)
		End If
	End Sub

	Private Sub OnProductAreaUpdating(ByVal e As ProductAreaEventArgs)
		If Not ProductAreaUpdatingEvent Is Nothing Then
			RaiseEvent ProductAreaUpdating(Me, e)
		End If
	End Sub

	Protected Sub Cleanup()
		' Disposes the data store built by InitializeMembers, so any later call must run
		' InitializeMembers again before touching the database.
		dsDefault.Dispose()
	End Sub

	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance
		RcdFound36 = 0
		_Gxremove = False
		m__ProductAreaDescriptionOriginal  = New Object()
		m__ProductAreaSortOrderOriginal  = New Object()
		m__ProductAreaActiveOriginal  = New Object()
		scmdbuf = ""
		If Transaction Is Nothing Then
			' A transaction that other code placed in this named thread slot is picked up when
			' none was set on the adapter.
			Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If
	End Sub

	''' <summary>
	''' Passed to both events, carrying the row and the statement type; handlers can replace
	''' Row.
	''' </summary>
	Public Class ProductAreaEventArgs
		Inherits EventArgs
		Public _statementType As System.Data.StatementType
		Public _dataRow As ProductAreaDataSet.ProductAreaRow
		Public Sub New(ByVal row As ProductAreaDataSet.ProductAreaRow, ByVal statementType As System.Data.StatementType)
			_dataRow = row
			_statementType = statementType
		End Sub
		Public ReadOnly Property StatementType() As System.Data.StatementType
			Get
				Return _statementType
			End Get
		End Property
		Public Property Row() As ProductAreaDataSet.ProductAreaRow
			Get
				Return _dataRow
			End Get
			Set
				_dataRow = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Marked Serializable so it can travel back to a remote caller of this MarshalByRefObject
	''' adapter. It is thrown by Fill when the key is missing.
	''' </summary>
	<Serializable()> _
	Public Class ProductAreaNotFoundException
		Inherits Deklarit.DataNotFoundException
		Sub New()
		End Sub
		Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
		Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub
#If TARGET_JVM OrElse ANDROID OrElse MONOTOUCH OrElse WINDOWS_PHONE OrElse SILVERLIGHT OrElse NETSTANDARD1_4 OrElse NETSTANDARD1_6 Then
#Else
		''' <summary>
		''' The serialization constructor is compiled only for targets other than those listed
		''' above.
		''' </summary>
		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
#End If
	End Class

    ''' <summary>
    ''' Thrown by the concurrency check when the stored row is locked.
    ''' </summary>
    <Serializable()> _
	Public Class ProductAreaDataLockedException
		Inherits Deklarit.DataLockedException
		Sub New()
		End Sub
		Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
		Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub
#If TARGET_JVM OrElse ANDROID OrElse MONOTOUCH OrElse WINDOWS_PHONE OrElse SILVERLIGHT OrElse NETSTANDARD1_4 OrElse NETSTANDARD1_6 Then
#Else
		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
#End If
	End Class

	''' <summary>
	''' Thrown by the concurrency check when the stored row is gone or differs from the loaded
	''' values.
	''' </summary>
	<Serializable()> _
	Public Class ProductAreaDataChangedException
		Inherits Deklarit.DataChangedException
		Sub New()
		End Sub
		Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
		Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub
#If TARGET_JVM OrElse ANDROID OrElse MONOTOUCH OrElse WINDOWS_PHONE OrElse SILVERLIGHT OrElse NETSTANDARD1_4 OrElse NETSTANDARD1_6 Then
#Else
		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
#End If
	End Class

	''' <summary>
	''' Thrown on delete when Product rows still use the area.
	''' </summary>
	<Serializable()> _
	Public Class ProductInvalidDeleteException
		Inherits Deklarit.InvalidDeleteException
		Sub New()
		End Sub
		Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub
		Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub
#If TARGET_JVM OrElse ANDROID OrElse MONOTOUCH OrElse WINDOWS_PHONE OrElse SILVERLIGHT OrElse NETSTANDARD1_4 OrElse NETSTANDARD1_6 Then
#Else
		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub
#End If
	End Class

	''' <summary>
	''' The signature shared by ProductAreaUpdating and ProductAreaUpdated.
	''' </summary>
	Public Delegate Sub ProductAreaUpdateEventHandler(ByVal sender As Object, ByVal e As ProductAreaEventArgs)
End Class

''' <summary>
''' What callers reach on ProductAreaDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductAreaDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Int32
  Function FillPage(ByVal dataSet As ProductAreaDataSet, ByVal startRow As Int32, ByVal maxRows As Int32) As Int32
  Overloads Function Update(ByVal dataSet As DataSet) As Int32
#End Region
End Interface
