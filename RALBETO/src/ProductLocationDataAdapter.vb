Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Globalization
Imports System.Runtime.Serialization
Imports System.Resources
Imports System.Threading
Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils
''' <summary>
''' Serves ProductLocation rows between a typed ProductLocationDataSet and SQL Server. Every public
''' entry point calls InitializeMembers first, which builds a fresh DataStore, and most end with
''' Cleanup. Inheriting MarshalByRefObject lets remoting hand callers a proxy to this adapter
''' instead of a copy.
''' </summary>
Public Class ProductLocationDataAdapter
		Inherits MarshalByRefObject
		Implements IDataAdapter
		Implements IProductLocationDataAdapter
#Region " Member Variables "
		''' <summary>
		''' The typed set being filled or saved. Each public Fill or Update call replaces it with
		''' the caller's set before any row is read or written.
		''' </summary>
		Public ProductLocationSet As ProductLocationDataSet

		''' <summary>
		''' Passed to GetReadWriteConnection in Update. When it is Nothing, Initialize takes it from
		''' the thread's "_Deklarit_Transaction" data slot.
		''' </summary>
		Public daCurrentTransaction As IDbTransaction
		''' <summary>
		''' The row being processed. The scan, key lookup, concurrency check, insert, update and
		''' delete methods all read or write this field instead of taking a parameter, so it must be
		''' set before any of them runs.
		''' </summary>
		Public rowProductLocation As ProductLocationDataSet.ProductLocationRow

		''' <summary>
		''' Holds the key parameter built by GetFillParameters. When it is set,
		''' Fill(ProductLocationDataSet) loads only the row whose ID is in its first Value.
		''' </summary>
		Public fillDataParameters As SqlClient.SqlParameter()


		''' <summary>
		''' Set to 1 when the last key lookup or scan step found a row and to 0 otherwise.
		''' FillByProductLocationID and the scan loop decide what to do from it.
		''' </summary>
		Private RcdFound27 As Short
		Private scmdbuf As String
		''' <summary>
		''' True while the current row in Update is a deleted row. Set in ReadRowProductlocation.
		''' </summary>
		Private _Gxremove As Boolean

		Private dsDefault As DataStore
		Private resManager As System.Resources.ResourceManager
		''' <summary>
		''' Connection, command and reader used only by the record count query.
		''' </summary>
		Private connProductLocationSelect1 As ReadOnlyConnection
		Private cmProductLocationSelect1 As ReadOnlyCommand
		Private ProductLocationSelect1 As IDataReader
		Private connDefault As ReadWriteConnection
		''' <summary>
		''' Connection, command and reader kept open across the scan methods: ScanStart opens them,
		''' ScanNext advances them and ScanEnd closes them.
		''' </summary>
		Private connProductLocationSelect4 As ReadOnlyConnection
		Private cmProductLocationSelect4 As ReadOnlyCommand
		Private ProductLocationSelect4 As IDataReader
		Private Gx_mode As StatementType
		Private sMode27 As StatementType
		''' <summary>
		''' Original column values taken by ReadRowProductlocation.
		''' CheckOptimisticConcurrencyProductlocation compares them with the database to see whether
		''' another user changed the row.
		''' </summary>
		Private m__ProductLocationDescriptionOriginal As Object
		Private m__ProductLocationActiveOriginal As Object

#End Region

#Region " Public methods "
		''' <summary>
		''' Called at the start of each public operation. Each call replaces dsDefault with a new
		''' DataStore on the configured connection string, so no store is shared between calls.
		''' Cleanup disposes that store.
		''' </summary>
		Private Sub InitializeMembers()
			ProductLocationSet = New ProductLocationDataSet()
			Initialize()
			dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
		End Sub

#Region " Interface IProductLocationDataAdapter and IDataAdapter "
		''' <summary>
		''' The transaction Update runs under. Setting it here overrides the thread-slot transaction
		''' Initialize would otherwise pick up.
		''' </summary>
		Public Property Transaction() As IDbTransaction Implements IProductLocationDataAdapter.Transaction
			Get
				Return daCurrentTransaction
			End Get
			Set(ByVal Value As IDbTransaction)
				daCurrentTransaction = Value
			End Set
		End Property

		''' <summary>
		''' Always reports Passthrough. Values passed to the setter are discarded, as they are for
		''' MissingSchemaAction below.
		''' </summary>
		Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
			Get
				Return Data.MissingMappingAction.Passthrough
			End Get
			Set(ByVal Value As MissingMappingAction)
			End Set
		End Property

		Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
			Get
				Return Data.MissingSchemaAction.Ignore
			End Get
			Set(ByVal Value As MissingSchemaAction)
			End Set
		End Property

		''' <summary>
		''' Returns a new, empty mapping collection on every call, so mappings added by a caller are
		''' not kept.
		''' </summary>
		Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
			Get
				Return New Common.DataTableMappingCollection()
			End Get
		End Property

		Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema, IProductLocationDataAdapter.FillSchema
			Dim datatables(dataSet.Tables.Count - 1) As System.Data.DataTable
			dataSet.Tables.CopyTo(datatables, 0)
			Return datatables
		End Function

		''' <summary>
		''' Both overloads take the ProductLocationID column from the given record and load that
		''' single row through Fill(dataSet, id), which throws when no row has that ID.
		''' </summary>
		Public Overridable Overloads Function Fill(ByVal dataSet As ProductLocationDataSet, ByVal dataRecord As IDataRecord) As Integer
			Return Fill(dataSet, CType(dataRecord("ProductLocationID"), Integer))
		End Function

		Public Overridable Overloads Function Fill(ByVal dataSet As ProductLocationDataSet, ByVal dataRecord As DataRow) As Integer
			Return Fill(dataSet, CType(dataRecord("ProductLocationID"), Integer))
		End Function

		''' <summary>
		''' Loads one location by key into the caller's set. Returns False, and adds no row, when no
		''' row has that ID.
		''' </summary>
		Public Overridable Overloads Function FillByProductLocationID(ByVal dataSet As ProductLocationDataSet, ByVal productLocationID As Integer) As Boolean Implements IProductLocationDataAdapter.FillByProductLocationID
			InitializeMembers()

			Me.ProductLocationSet = dataSet

			' A new detached row carries the key into GetByPrimaryKey, which overwrites its
			' columns with the stored values if the row exists.
			rowProductLocation = ProductLocationSet.ProductLocation.NewProductLocationRow()

			rowProductLocation.ProductLocationID = productLocationID


			Try
				LoadTableProductlocation()

				' Marks the loaded row Unchanged, so a later Update does not treat it as a new row
				' and try to insert it again.
				If RcdFound27 = 1 Then
					rowProductLocation.AcceptChanges()
				End If
			Finally

				Cleanup()
			End Try

			If RcdFound27 = 0 Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' Throws ProductLocationNotFoundException when the key is absent. The message is the
		''' "inex" resource format with the table name filled in.
		''' </summary>
		Public Overridable Overloads Function Fill(ByVal dataSet As ProductLocationDataSet, ByVal productLocationID As Integer) As Integer Implements IProductLocationDataAdapter.Fill
			If Not Me.FillByProductLocationID(dataSet, productLocationID) Then
				Throw New ProductLocationNotFoundException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("inex"), "ProductLocation"))
			End If
			Return 1
		End Function

		''' <summary>
		''' With fill parameters set, loads only the row whose ID is in the first parameter; its
		''' Value must parse as an Integer. Otherwise loads every row: a maxRows of -1 means no
		''' limit in both the scan and the load loop.
		''' </summary>
		Public Overridable Overloads Function Fill(ByVal dataSet As ProductLocationDataSet) As Integer Implements IProductLocationDataAdapter.Fill
			If Not (fillDataParameters Is Nothing) AndAlso Not (fillDataParameters(0).Value Is Nothing) Then
				Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
			Else

				Try
					InitializeMembers()
					Me.ProductLocationSet = dataSet
					Dim rowsBefore As Integer = dataSet.ProductLocation.Rows.Count
					LoadChildProductlocation(0, -1)

					dataSet.AcceptChanges()
					Return dataSet.ProductLocation.Rows.Count - rowsBefore
				Finally
					Cleanup()
				End Try
			End If
		End Function

		''' <summary>
		''' A typed set is filled directly. Any other DataSet gets a temporary
		''' ProductLocationDataSet that is filled and then merged in, so the caller's tables gain
		''' the ProductLocation data and schema.
		''' </summary>
		Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IProductLocationDataAdapter.Fill
			Me.ProductLocationSet = TryCast(dataSet, ProductLocationDataSet)

			If Not (Me.ProductLocationSet Is Nothing) Then
				Return Fill(Me.ProductLocationSet)
			Else
				Me.ProductLocationSet = New ProductLocationDataSet()
				Dim rowsLoaded As Integer = Fill(Me.ProductLocationSet)
				dataSet.Merge(Me.ProductLocationSet)
				Return rowsLoaded
			End If
		End Function

		''' <summary>
		''' Loads one page ordered by ProductLocationID. startRow is the number of rows to skip and
		''' maxRows the page size; a negative maxRows loads everything from the start.
		''' </summary>
		Public Overridable Overloads Function FillPage(ByVal dataSet As ProductLocationDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IProductLocationDataAdapter.FillPage
			InitializeMembers()

			Me.ProductLocationSet = dataSet
			Try
				LoadChildProductLocation(startRow, maxRows)
				dataSet.AcceptChanges()
			Finally
				Cleanup()

			End Try
		End Function

		''' <summary>
		''' Opens its own DataStore through InitializeMembers and returns the number of rows in the
		''' table.
		''' </summary>
		Public Overridable Overloads Function GetRecordCount() As Integer Implements IProductLocationDataAdapter.GetRecordCount
			InitializeMembers()
			Try
				Return GetInternalRecordCount()
			Finally
				Cleanup()
			End Try
		End Function

		Private Function GetInternalRecordCount() As Integer

			connProductLocationSelect1 = dsDefault.GetReadOnlyConnection()
			' NOLOCK reads without taking shared locks, so the count can include rows other
			' transactions have not yet committed. A NULL result is treated as 0.
			cmProductLocationSelect1 = connProductLocationSelect1.GetCommand("SELECT COUNT(*) FROM [ProductLocation] (NOLOCK) " & "", False)
			ProductLocationSelect1 = cmProductLocationSelect1.FetchData()

			Dim recordCount As Integer
			If (ProductLocationSelect1.IsDBNull(0)) Then
				recordCount = 0
			Else
				recordCount = ProductLocationSelect1.GetInt32(0)
			End If
			ProductLocationSelect1.Close()
			dsDefault.CloseConnection(connProductLocationSelect1)
			Return recordCount
		End Function

		''' <summary>
		''' Builds the single Int parameter only once and then returns the same array. A caller sets
		''' its Value to choose the row Fill(ProductLocationDataSet) loads.
		''' </summary>
		Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
			If fillDataParameters Is Nothing Then
				Dim parameterProductLocationID As New SqlClient.SqlParameter("ProductLocationID", SqlDbType.Int)
				Me.fillDataParameters = New SqlClient.SqlParameter() {parameterProductLocationID}
			End If
			Return fillDataParameters
		End Function

		''' <summary>
		''' Saves every changed row in one transaction. Inserts, updates and deletes run row by row
		''' in table order. Any exception, including a concurrency or delete check failure, rolls
		''' back all the work and is thrown again. A Nothing set raises ArgumentException.
		''' </summary>
		Public Overridable Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Update, IProductLocationDataAdapter.Update
			Dim typedSet As ProductLocationDataSet = CType(dataSet, ProductLocationDataSet)
			InitializeMembers()


			' InitializeMembers must run first: it creates dsDefault and may fill
			' daCurrentTransaction from the thread slot before the connection is requested.
			connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

			Me.ProductLocationSet = typedSet
			If Not (Me.ProductLocationSet Is Nothing) Then
				Try

					'Update Active Transaction


					connDefault.BeginTransaction()

					' The loop walks every row, including deleted ones. Unchanged rows are skipped
					' by IsRowChanged.
					For Each changedRow As ProductLocationDataSet.ProductLocationRow In ProductLocationSet.ProductLocation
						rowProductLocation = changedRow
						' ReadRowProductlocation must run before the branch below, because it sets
						' Gx_mode, the original values and _Gxremove, and replaces a deleted row
						' with a readable copy.
						If Deklarit.Data.Helpers.IsRowChanged(rowProductLocation) Then
							ReadRowProductlocation()
							If rowProductLocation.RowState = DataRowState.Added Then
								' Insert record
								InsertProductlocation()
							ElseIf _Gxremove Then
								' Delete record
								Delete()
							Else
								' Update record
								UpdateProductlocation()
							End If
						End If
					Next

					connDefault.Commit()

					' Accepting changes only after the commit succeeds means a failure
					' leaves the set's row states untouched, so the caller can retry.
					dataSet.AcceptChanges()
				Catch e As System.Exception
					' Undoes every statement run in this call, including rows saved before the one
					' that failed.
					connDefault.Rollback()
					Throw e
				Finally

					Cleanup()
				End Try
			Else
				Cleanup()
				Throw New System.ArgumentException(resManager.GetString("nulldset"))
			End If
		End Function

#End Region

#End Region

#Region " Private methods "

		''' <summary>
		''' Adds the looked-up row to the set only when GetByPrimaryKey found it.
		''' </summary>
		Private Sub LoadTableProductlocation()
			GetByPrimaryKey()
			If RcdFound27 = 1 Then
				AddRowProductlocation()
			End If
		End Sub

		Private Sub LoadRowProductlocation()
			AddRowProductlocation()
		End Sub

		''' <summary>
		''' Gx_mode comes from the row state. For rows that already existed, the Original version is
		''' kept for the concurrency check. For added rows the current values are kept; the check is
		''' skipped for inserts.
		''' </summary>
		Private Sub ReadRowProductlocation()
			Gx_mode = Deklarit.Utils.Mode.FromRowState(rowProductLocation.RowState)
			If rowProductLocation.RowState <> DataRowState.Added Then
				m__ProductLocationDescriptionOriginal = rowProductLocation("ProductLocationDescription", DataRowVersion.Original)
				m__ProductLocationActiveOriginal = rowProductLocation("ProductLocationActive", DataRowVersion.Original)
			Else
				m__ProductLocationDescriptionOriginal = rowProductLocation("ProductLocationDescription")
				m__ProductLocationActiveOriginal = rowProductLocation("ProductLocationActive")
			End If
			_Gxremove = (rowProductLocation.RowState = DataRowState.Deleted)

			If _Gxremove Then
				' A deleted DataRow cannot be read through its current version, so the row is
				' swapped for a copy made from its original values. The delete statement and the
				' events then use that copy.
				rowProductLocation = CType(DataSetUtil.CloneOriginalDataRow(rowProductLocation), ProductLocationDataSet.ProductLocationRow)
			End If
		End Sub

		''' <summary>
		''' Reads one row by ProductLocationID without locks, copies its three columns into
		''' rowProductLocation and sets RcdFound27. It opens and closes its own read-only
		''' connection.
		''' </summary>
		Private Sub GetByPrimaryKey()
			Dim connProductlocation As ReadOnlyConnection
			Dim cmProductlocation As ReadOnlyCommand
			connProductlocation = dsDefault.GetReadOnlyConnection()
			cmProductlocation = connProductlocation.GetCommand("SELECT [ProductLocationID], [ProductLocationDescription], [ProductLocationActive] FROM " & _
																   "[ProductLocation] (NOLOCK) WHERE [ProductLocationID] = @ProductLocationID " & "", False)

			' Parameters are added only when the command has none, so a command that already has
			' them keeps them. SetParameter then fills them by position.
			If cmProductlocation.IDbCommand.Parameters.Count = 0 Then
				cmProductlocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationID", SqlDbType.Int))
			End If
			cmProductlocation.SetParameter(0, rowProductLocation("ProductLocationID"))
			Dim ProductLocationSelect As IDataReader
			ProductLocationSelect = cmProductlocation.FetchData()
			' A single match sets RcdFound27 to 1 and overwrites the row's values with the stored
			' ones. A miss leaves the row as it was.
			If cmProductlocation.HasMoreRows Then
				RcdFound27 = 1
				rowProductLocation("ProductLocationID") = dsDefault.Db.GetInt32(ProductLocationSelect, 0)
				rowProductLocation("ProductLocationDescription") = dsDefault.Db.GetString(ProductLocationSelect, 1)
				rowProductLocation("ProductLocationActive") = dsDefault.Db.GetBoolean(ProductLocationSelect, 2)

				sMode27 = Gx_mode
				Gx_mode = StatementType.Select
				Gx_mode = sMode27
			Else
				RcdFound27 = 0
			End If
			ProductLocationSelect.Close()
			dsDefault.CloseConnection(connProductlocation)
		End Sub

		''' <summary>
		''' Does nothing for inserts. For updates and deletes it reads the stored row with UPDLOCK
		''' on the transaction's connection, so the row stays locked for writing until this
		''' transaction ends. The check fails if the row is gone or differs from the original
		''' values.
		''' </summary>
		Private Sub CheckOptimisticConcurrencyProductlocation()

			If Not (Gx_mode = StatementType.Insert) Then
				Dim cmOptimisticProductlocation As ReadWriteCommand
				Dim ProductLocationSelect As IDataReader
				cmOptimisticProductlocation = connDefault.GetCommand("SELECT [ProductLocationID], [ProductLocationDescription], [ProductLocationActive] FROM " & _
					"[ProductLocation] (UPDLOCK) WHERE [ProductLocationID] = @ProductLocationID " & "", False)
				If cmOptimisticProductlocation.IDbCommand.Parameters.Count = 0 Then
					cmOptimisticProductlocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationID", SqlDbType.Int))
				End If
				cmOptimisticProductlocation.SetParameter(0, rowProductLocation("ProductLocationID"))
				ProductLocationSelect = cmOptimisticProductlocation.FetchData()

				' A lock held elsewhere raises ProductLocationDataLockedException, and the row is
				' not compared.
				If cmOptimisticProductlocation.Locked Then
					ProductLocationSelect.Close()
					Throw New ProductLocationDataLockedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("lock"), "ProductLocation"))
				Else
					' Example: a row loaded with Description "Shelf A", then changed in the
					' database to "Shelf B" by someone else, fails the description comparison
					' here. A row deleted in the meantime fails the HasMoreRows test. Either case
					' raises ProductLocationDataChangedException.
					If (Not cmOptimisticProductlocation.HasMoreRows) OrElse (Not StringUtil.ObjectStringEquals(m__ProductLocationDescriptionOriginal, dsDefault.Db.GetString(ProductLocationSelect, 1))) OrElse Not m__ProductLocationActiveOriginal.Equals(dsDefault.Db.GetBoolean(ProductLocationSelect, 2)) Then
						ProductLocationSelect.Close()
						Throw New ProductLocationDataChangedException(String.Format(CultureInfo.InvariantCulture, resManager.GetString("waschg"), "ProductLocation"))
					End If

				End If
				ProductLocationSelect.Close()
			End If

		End Sub

		''' <summary>
		''' Raises ProductLocationUpdating, inserts the row, writes the new identity back into the
		''' row and raises ProductLocationUpdated.
		''' </summary>
		Private Sub InsertProductlocation()
			CheckOptimisticConcurrencyProductlocation()

			AfterConfirmProductlocation()

			Dim cmdProductlocation As ReadWriteCommand
			' The ID is not sent: the table generates it, and SCOPE_IDENTITY in the same batch
			' returns the value generated by this insert. SCOPE_IDENTITY returns a decimal, which
			' is why the key is read with GetDecimal and converted to Integer.
			cmdProductlocation = connDefault.GetCommand("INSERT INTO [ProductLocation] ([ProductLocationDescription], [ProductLocationActive]) VALUES (@ProductLocationDescription, @ProductLocationActive); " & "SELECT SCOPE_IDENTITY()", False)
			If cmdProductlocation.IDbCommand.Parameters.Count = 0 Then
				cmdProductlocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationDescription", SqlDbType.VarChar, 100))
				cmdProductlocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationActive", SqlDbType.Bit))
			End If
			cmdProductlocation.SetParameter(0, rowProductLocation("ProductLocationDescription"))
			cmdProductlocation.SetParameter(1, rowProductLocation("ProductLocationActive"))
			Dim ProductLocationSelectKey As IDataReader
			ProductLocationSelectKey = cmdProductlocation.FetchData()
			' Read ID of inserted row
			rowProductLocation.ProductLocationID = Convert.ToInt32(ProductLocationSelectKey.GetDecimal(0))
			ProductLocationSelectKey.Close()
			If cmdProductlocation.DupKey Then
				' Duplicate key
			End If
			' End of DupKey
			OnProductLocationUpdated(New ProductLocationEventArgs(rowProductLocation, StatementType.Insert))

			EndLevelProductlocation()

		End Sub

		''' <summary>
		''' Writes description and active flag for the row's ID after the concurrency check and the
		''' Updating event, then raises ProductLocationUpdated.
		''' </summary>
		Private Sub UpdateProductlocation()
			CheckOptimisticConcurrencyProductlocation()

			AfterConfirmProductlocation()

			Dim cmdProductLocation As ReadWriteCommand
			cmdProductLocation = connDefault.GetCommand("UPDATE [ProductLocation] SET [ProductLocationDescription]=@ProductLocationDescription" &
						", [ProductLocationActive]=@ProductLocationActive" &
						"  " &
						"WHERE [ProductLocationID] = @ProductLocationID", False)
			If cmdProductLocation.IDbCommand.Parameters.Count = 0 Then
				cmdProductLocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationDescription", SqlDbType.VarChar, 100))
				cmdProductLocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationActive", SqlDbType.Bit))
				cmdProductLocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationID", SqlDbType.Int))
			End If
			cmdProductLocation.SetParameter(0, rowProductLocation("ProductLocationDescription"))
			cmdProductLocation.SetParameter(1, rowProductLocation("ProductLocationActive"))
			cmdProductLocation.SetParameter(2, rowProductLocation("ProductLocationID"))
			cmdProductLocation.ExecuteStmt()
			OnProductLocationUpdated(New ProductLocationEventArgs(rowProductLocation, StatementType.Update))

			EndLevelProductlocation()
		End Sub

		''' <summary>
		''' Gx_mode is forced to Delete so the concurrency check runs and the Updating event reports
		''' a delete.
		''' </summary>
		Private Sub Delete()
			Gx_mode = StatementType.Delete
			CheckOptimisticConcurrencyProductlocation()
			AfterConfirmProductlocation()

			Dim cmdProductLocation As ReadWriteCommand
			cmdProductLocation = connDefault.GetCommand("DELETE FROM [ProductLocation]  " & "WHERE [ProductLocationID] = @ProductLocationID", False)
			If cmdProductLocation.IDbCommand.Parameters.Count = 0 Then
				cmdProductLocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationID", SqlDbType.Int))
			End If
			' With the foreign key mask set, a foreign key failure of this statement is checked
			' afterwards through ForeignKeyError.
			cmdProductLocation.ErrorMask = ErrorMask.ForeignKeyMask
			cmdProductLocation.SetParameter(0, rowProductLocation("ProductLocationID"))
			cmdProductLocation.ExecuteStmt()

			' On a foreign key failure, this looks for Product rows that use the location and
			' throws ProductInvalidDeleteException if any are found. That exception ends Update
			' and rolls back the transaction.
			If cmdProductLocation.ForeignKeyError Then
				CheckDeleteErrorsProductlocation()
			End If

			OnProductLocationUpdated(New ProductLocationEventArgs(rowProductLocation, StatementType.Delete))
			' The Updated event is raised before the copied row is marked deleted, so handlers
			' still see its values.
			rowProductLocation.Delete()

			sMode27 = Gx_mode
			Gx_mode = StatementType.Delete
			EndLevelProductlocation()
			Gx_mode = sMode27

		End Sub

		''' <summary>
		''' Finds Product rows whose ProductLocationID equals the one being deleted. At least one
		''' such row raises ProductInvalidDeleteException with the "del" resource format and
		''' "Product". The read-only connection is closed on both paths.
		''' </summary>
		Private Sub CheckDeleteErrorsProductlocation()

			Dim connProductTest As ReadOnlyConnection
			Dim cmProductTest As ReadOnlyCommand
			connProductTest = dsDefault.GetReadOnlyConnection()
			cmProductTest = connProductTest.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [ProductLocationID] = @ProductLocationID " & "", False)

			If cmProductTest.IDbCommand.Parameters.Count = 0 Then
				cmProductTest.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductLocationID", SqlDbType.Int))
			End If
			cmProductTest.SetParameter(0, rowProductLocation("ProductLocationID"))
			Dim ProductTest As IDataReader
			ProductTest = cmProductTest.FetchData()
			If cmProductTest.HasMoreRows Then
				ProductTest.Close()
				dsDefault.CloseConnection(connProductTest)
				Throw New ProductInvalidDeleteException(String.Format(resManager.GetString("del"), "Product"))
			End If

			ProductTest.Close()
			dsDefault.CloseConnection(connProductTest)

		End Sub

		Private Sub EndLevelProductlocation()
			If Not Gx_mode = StatementType.Insert Then
			End If
		End Sub
#End Region

#Region " Scan methods "

		''' <summary>
		''' Builds and runs the scan query for a page, then loads the first row into
		''' rowProductLocation and sets RcdFound27.
		''' </summary>
		Private Sub ScanStartProductlocation(ByVal startRow As Integer, ByVal maxRows As Integer)
			connProductLocationSelect4 = dsDefault.GetReadOnlyConnection()

			If Not (maxRows < 0) Then
				' With no rows to skip, a plain TOP maxRows in key order is enough.
				If (startRow = 0) Then
					scmdbuf = "SELECT TOP " + maxRows.ToString() + "  " & "[ProductLocationID]" & ", [ProductLocationDescription]" & ", [ProductLocationActive]" & " FROM [ProductLocation] (NOLOCK) " & "ORDER BY [ProductLocationID]"
				Else
					' Skips startRow rows with nested TOP queries. Example: startRow 20 and
					' maxRows 10 exclude the first 20 IDs in key order and take the next 10, so
					' rows 21 to 30 come back.
					scmdbuf = "SELECT " & "[ProductLocationID]" & ", [ProductLocationDescription]" & ", [ProductLocationActive]" & " FROM [ProductLocation] (NOLOCK) WHERE [ProductLocationID] IN ( " + _
						"SELECT TOP " + maxRows.ToString() + " " & "[ProductLocationID]" & " " & " FROM [ProductLocation] (NOLOCK) WHERE [ProductLocationID] NOT IN ( " + _
						"SELECT TOP " + startRow.ToString() + " " & "[ProductLocationID]" & " " & " FROM [ProductLocation] (NOLOCK) ORDER BY [ProductLocationID]) ORDER BY [ProductLocationID]) ORDER BY [ProductLocationID]"
				End If
			Else
				' A negative maxRows reads every row in key order.
				scmdbuf = "SELECT " & "[ProductLocationID]" & ", [ProductLocationDescription]" & ", [ProductLocationActive]" & " FROM [ProductLocation] (NOLOCK) " & "ORDER BY " & "[ProductLocationID]" & " "
			End If
			cmProductLocationSelect4 = connProductLocationSelect4.GetCommand(scmdbuf, False)
			ProductLocationSelect4 = cmProductLocationSelect4.FetchData()
			RcdFound27 = 0
			ScanLoadProductlocation()

		End Sub

		''' <summary>
		''' Advances the open reader, keeps HasMoreRows in step with it, and loads the new current
		''' row, if any.
		''' </summary>
		Private Sub ScanNextProductlocation()
			cmProductLocationSelect4.HasMoreRows = ProductLocationSelect4.Read()
			RcdFound27 = 0
			ScanLoadProductlocation()
		End Sub

		''' <summary>
		''' Copies the reader's current row into rowProductLocation, which must be a fresh row so
		''' earlier rows already added to the set keep their values.
		''' </summary>
		Private Sub ScanLoadProductlocation()
			Gx_mode = StatementType.Select
			If cmProductLocationSelect4.HasMoreRows Then
				RcdFound27 = 1
				rowProductLocation("ProductLocationID") = dsDefault.Db.GetInt32(ProductLocationSelect4, 0)
				rowProductLocation("ProductLocationDescription") = dsDefault.Db.GetString(ProductLocationSelect4, 1)
				rowProductLocation("ProductLocationActive") = dsDefault.Db.GetBoolean(ProductLocationSelect4, 2)

			End If

		End Sub



		Private Sub ScanEndProductlocation()
			ProductLocationSelect4.Close()
			dsDefault.CloseConnection(connProductLocationSelect4)
		End Sub

#End Region

#Region " After Confirm methods "
		Private Sub AfterConfirmProductlocation()
			OnProductLocationUpdating(New ProductLocationDataAdapter.ProductLocationEventArgs(Me.rowProductLocation, Me.Gx_mode))
		End Sub
#End Region

#Region " Row Load methods "
		Private Sub CreateNewRowProductlocation()
			rowProductLocation = ProductLocationSet.ProductLocation.NewProductlocationRow()
		End Sub

		''' <summary>
		''' A new row must exist before the scan starts, because the first ScanLoad writes into
		''' rowProductLocation.
		''' </summary>
		Private Sub LoadChildProductlocation(ByVal startRow As Integer, ByVal maxRows As Integer)

			CreateNewRowProductlocation()
			ScanStartProductlocation(startRow, maxRows)
			LoadDataProductlocation(maxRows)
		End Sub

		''' <summary>
		''' BeginLoadData turns off notifications, index upkeep and constraint checks while the rows
		''' are added. EndLoadData turns them back on and checks constraints once at the end.
		''' </summary>
		Private Sub LoadDataProductlocation(ByVal maxRows As Integer)

			Me.ProductLocationSet.ProductLocation.BeginLoadData()
			Dim nrows As Integer = 0
			If RcdFound27 <> 0 Then
				ScanLoadProductlocation()
				' The loop stops at the end of the data or after maxRows rows. A negative maxRows
				' never equals the count, so all rows are loaded.
				Do While ((RcdFound27 <> 0) AndAlso (nrows <> maxRows))
					nrows = nrows + 1
					LoadRowProductlocation()
					' A fresh row is created before the next read so the row just added is not
					' overwritten. The fresh row left after the last read is never added to the
					' set.
					CreateNewRowProductlocation()
					ScanNextProductlocation()
				Loop
			End If
			ScanEndProductlocation()
			Me.ProductLocationSet.ProductLocation.EndLoadData()
		End Sub

		''' <summary>
		''' Attaches the filled row to the ProductLocation table, where it counts as Added until
		''' AcceptChanges runs.
		''' </summary>
		Private Sub AddRowProductlocation()
			ProductLocationSet.ProductLocation.AddProductlocationRow(rowProductLocation)
		End Sub
#End Region

#Region " Events "

		''' <summary>
		''' Passed to both events: the row being saved and the statement type. For deletes the row
		''' is the copy made from the original values.
		''' </summary>
		Public Class ProductLocationEventArgs
			Inherits System.EventArgs

			Public Sub New(ByVal row As ProductLocationDataSet.ProductLocationRow, ByVal statementType As StatementType)
				_dataRow = row
				_statementType = statementType
			End Sub
			Public _statementType As StatementType

			Public ReadOnly Property StatementType() As StatementType
				Get
					Return Me._statementType
				End Get
			End Property
			Public _dataRow As ProductLocationDataSet.ProductLocationRow

			Public Property Row() As ProductLocationDataSet.ProductLocationRow
				Get
					Return Me._dataRow
				End Get
				Set(ByVal Value As ProductLocationDataSet.ProductLocationRow)
					Me._dataRow = Value
				End Set
			End Property
		End Class

		''' <summary>
		''' ProductLocationUpdating is raised before the insert, update or delete runs, after the
		''' concurrency check. ProductLocationUpdated is raised after the statement succeeds, still
		''' inside the transaction.
		''' </summary>
		Public Delegate Sub ProductLocationUpdateEventHandler(ByVal sender As Object, ByVal e As ProductLocationEventArgs)
		Public Event ProductLocationUpdated As ProductLocationUpdateEventHandler
		Private Sub OnProductLocationUpdated(ByVal e As ProductLocationEventArgs)
			RaiseEvent ProductLocationUpdated(Me, e)
		End Sub
		Public Event ProductLocationUpdating As ProductLocationUpdateEventHandler
		Private Sub OnProductLocationUpdating(ByVal e As ProductLocationEventArgs)
			RaiseEvent ProductLocationUpdating(Me, e)
		End Sub
#End Region

#Region " Exceptions "
		''' <summary>
		''' Raised by Fill when the requested ID is not found.
		''' </summary>
		<Serializable()> Public Class ProductLocationNotFoundException
			Inherits DataNotFoundException

			Public Sub New()
				MyBase.New()
			End Sub

			Public Sub New(ByVal message As String)
				MyBase.New(message)
			End Sub

			Public Sub New(ByVal message As String, ByVal inner As System.Exception)
				MyBase.New(message, inner)
			End Sub

			''' <summary>
			''' The serialization constructor lets this exception be rebuilt after crossing a
			''' remoting boundary. The same holds for the other exception classes.
			''' </summary>
			Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
				MyBase.New(info, context)
			End Sub

		End Class

		''' <summary>
		''' Raised by the concurrency check when the row is locked by another transaction.
		''' </summary>
		<Serializable()> Public Class ProductLocationDataLockedException
			Inherits DataLockedException

			Public Sub New()
				MyBase.New()
			End Sub

			Public Sub New(ByVal message As String)
				MyBase.New(message)
			End Sub

			Public Sub New(ByVal message As String, ByVal inner As System.Exception)
				MyBase.New(message, inner)
			End Sub

			Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
				MyBase.New(info, context)
			End Sub
		End Class

		''' <summary>
		''' Raised by the concurrency check when the stored row is gone or no longer matches the
		''' original values.
		''' </summary>
		<Serializable()> Public Class ProductLocationDataChangedException
			Inherits DataChangedException

			Public Sub New()
				MyBase.New()
			End Sub

			Public Sub New(ByVal message As String)
				MyBase.New(message)
			End Sub

			Public Sub New(ByVal message As String, ByVal inner As System.Exception)
				MyBase.New(message, inner)
			End Sub

			Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
				MyBase.New(info, context)
			End Sub
		End Class

		''' <summary>
		''' Raised when a location cannot be deleted because Product rows still refer to it.
		''' </summary>
		<Serializable()> Public Class ProductInvalidDeleteException
			Inherits InvalidDeleteException

			Public Sub New()
				MyBase.New()
			End Sub

			Public Sub New(ByVal message As String)
				MyBase.New(message)
			End Sub

			Public Sub New(ByVal message As String, ByVal inner As System.Exception)
				MyBase.New(message, inner)
			End Sub

			Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
				MyBase.New(info, context)
			End Sub
		End Class
#End Region

#Region " Cleanup, Initialization "

		''' <summary>
		''' Disposes the DataStore created by InitializeMembers. Every method that touches the store
		''' afterwards needs a new InitializeMembers call.
		''' </summary>
		Protected Sub Cleanup()
			dsDefault.Dispose()
		End Sub

		''' <summary>
		''' Resets per-call state. The original-value fields get placeholder objects, which
		''' ReadRowProductlocation replaces before they are compared.
		''' </summary>
		Private Sub Initialize()
			Me.resManager = Deklarit.Utils.ResourceManager.Instance
			RcdFound27 = 0
			_Gxremove = False
			m__ProductLocationDescriptionOriginal = New Object()
			m__ProductLocationActiveOriginal = New Object()
			Me.scmdbuf = ""

			' A transaction placed in the thread's "_Deklarit_Transaction" slot is adopted only
			' when none was set through the Transaction property.
			If (Transaction Is Nothing) Then
				Transaction = Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction"))
			End If
		End Sub
#End Region
End Class

''' <summary>
''' What callers reach on ProductLocationDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductLocationDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable()
  Function FillByProductLocationID(ByVal dataSet As ProductLocationDataSet, ByVal productLocationID As Integer) As Boolean
  Overloads Function Fill(ByVal dataSet As ProductLocationDataSet, ByVal productLocationID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As ProductLocationDataSet) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As ProductLocationDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount() As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
