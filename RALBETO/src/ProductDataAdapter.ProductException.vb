Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Resources
Imports System.Globalization
Imports Deklarit.Data
Imports Deklarit.Utils
Imports Deklarit.Pattern
Imports AppConfig

Partial Public Class ProductDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter
	Implements IProductDataAdapter

	''' <summary>
	''' Every changed product is written in one transaction: added rows are inserted, and other
	''' rows are deleted or updated depending on _Gxremove. Commit happens only after all rows
	''' succeed; any exception rolls back the transaction and is rethrown, and Cleanup runs in
	''' both cases.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update, IProductDataAdapter.Update
		Dim typedSet As ProductDataSet = CType(dataSet, ProductDataSet)
		InitializeMembers()
		connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

		ProductSet = typedSet
		If Not (ProductSet Is Nothing) Then
			Try
				connDefault.BeginTransaction()

				For Each rowProduct In ProductSet.Product

					' Unchanged rows are skipped, so statements are issued only for rows with
					' pending changes.
					If Helpers.IsRowChanged(rowProduct) Then
						ReadRowProduct()

						If rowProduct.RowState = DataRowState.[Added] Then
							InsertProduct()
						Else

							If _Gxremove Then
								Delete()
							Else
								UpdateProduct()
							End If

						End If
					End If

				Next

				' A failure in any row's statement jumps to the Catch before this line, so the
				' dataset's pending changes survive a failed row for a retry.
				connDefault.Commit()
				dataSet.AcceptChanges()

			Catch ex As Exception
				' Undoes every statement issued in this call before the exception is passed
				' on.
				connDefault.Rollback()
				Throw ex
			Finally
				Cleanup()
			End Try

		Else
			' Reached only when dataSet is Nothing; a DataSet of another type already fails in
			' the CType above.
			Cleanup()
			Throw New ArgumentException(resourceManager.GetString("nulldset"))
		End If
		Return 0
	End Function

	Private Sub LoadRowProductexception()
		AddRowProductexception()
	End Sub

	Private Sub ReadRowProductexception()
		' Gx_mode follows the row state, so the later checks, such as skipping the concurrency
		' check on insert, act on it.
		Gx_mode = Mode.FromRowState(rowProductException.RowState)
		' For existing rows the Original version holds the values as read, which the database
		' should still hold; an added row has no Original version, so its current values are
		' stored instead.
		If Not (rowProductException.RowState = DataRowState.[Added]) Then

			m__ExceptionPriceOriginal = rowProductException("ExceptionPrice", DataRowVersion.Original)

			m__ExceptionStartDateOriginal = rowProductException("ExceptionStartDate", DataRowVersion.Original)

			m__ExceptionEndDateOriginal = rowProductException("ExceptionEndDate", DataRowVersion.Original)

			m__ExceptionDateRequiredOriginal = rowProductException("ExceptionDateRequired", DataRowVersion.Original)

			m__ExceptionActiveOriginal = rowProductException("ExceptionActive", DataRowVersion.Original)
		Else

			m__ExceptionPriceOriginal = rowProductException("ExceptionPrice")

			m__ExceptionStartDateOriginal = rowProductException("ExceptionStartDate")

			m__ExceptionEndDateOriginal = rowProductException("ExceptionEndDate")

			m__ExceptionDateRequiredOriginal = rowProductException("ExceptionDateRequired")

			m__ExceptionActiveOriginal = rowProductException("ExceptionActive")
		End If
		_Gxremove153 = (rowProductException.RowState = DataRowState.Deleted)
		' Reading a Deleted row's columns without naming the Original version throws, so the
		' row is replaced by the object CloneOriginalDataRow returns before the delete path
		' reads ProductID and CompanyID.
		If _Gxremove153 Then
			rowProductException = CType(DataSetUtil.CloneOriginalDataRow(rowProductException), ProductDataSet.ProductExceptionRow)
		End If
	End Sub

	Private Sub CheckExtendedTableProductexception()
		Dim connCompany As ReadOnlyConnection
		connCompany = dsDefault.GetReadOnlyConnection()
		Dim cmCompany As ReadOnlyCommand
		' Confirms that CompanyID exists in Company, reading with NOLOCK on a separate
		' read-only connection rather than inside the write transaction.
		cmCompany = connCompany.getcommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
		' The parameter is added only when the command has none, so a command that already
		' carries it is reused and SetParameter fills index 0.
		If cmCompany.idbcommand.Parameters.Count = 0 Then
			cmCompany.idbcommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
		End If
		cmCompany.SetParameter(0, rowProductException("CompanyID"))
		Dim readerCompany As IDataReader
		readerCompany = cmCompany.FetchData()
		' No row means the company is missing; the reader and connection are closed before
		' throwing so neither stays open.
		If Not (cmCompany.HasMoreRows) Then
			readerCompany.Close()
			dsDefault.CloseConnection(connCompany)
			Throw New CompanyForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Company"))
		End If

		' Copies the company name into the row, so the dataset shows the name that matches the
		' ID.
		rowProductException("CompanyName") = dsDefault.db.GetString(readerCompany, 0)
		readerCompany.Close()
		dsDefault.CloseConnection(connCompany)
	End Sub

	Private Sub CheckOptimisticConcurrencyProductexception()
		' Inserts have no stored row to compare against. Otherwise the stored row is read with
		' UPDLOCK on the transaction's connection, so it stays locked until commit. Example:
		' the row was read with price 10.00 and another user saved 12.00; Equals fails and
		' DataChanged is thrown.
		If Not (Gx_mode = StatementType.Insert) Then
			Dim concurrencyReadLock As ReadWriteCommand
			concurrencyReadLock = connDefault.GetCommand("SELECT [ProductID], [ExceptionPrice], [ExceptionStartDate], [ExceptionEndDate], [ExceptionDateRequired], [ExceptionActive], [CompanyID] FROM [ProductException] (UPDLOCK) WHERE [ProductID] = @ProductID AND [CompanyID] = @CompanyID ", False)
			If concurrencyReadLock.IDbCommand.Parameters.Count = 0 Then
				concurrencyReadLock.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
				concurrencyReadLock.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
			End If

			concurrencyReadLock.SetParameter(0, rowProductException("ProductID"))

			concurrencyReadLock.SetParameter(1, rowProductException("CompanyID"))
			Dim Reader As IDataReader
			Reader = concurrencyReadLock.FetchData()

			' Another transaction holds the row, so the method throws instead of waiting or
			' overwriting it.
			If concurrencyReadLock.Locked Then
				Reader.Close()
				Throw New ProductExceptionDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "ProductException"))
			End If

			' Reader indexes 1 to 5 follow the SELECT order of the data columns; ProductID and
			' CompanyID at 0 and 6 are already matched by the WHERE clause. A missing row or
			' any differing value counts as a change.
			If Not (concurrencyReadLock.HasMoreRows) _
				OrElse Not (m__ExceptionPriceOriginal.Equals(dsDefault.db.GetDecimal(Reader, 1))) _
				OrElse Not (DateTimeUtil.ObjectDateTimeEquals(m__ExceptionStartDateOriginal, dsDefault.db.GetDateTime(Reader, 2))) _
				OrElse Not (DateTimeUtil.ObjectDateTimeEquals(m__ExceptionEndDateOriginal, dsDefault.db.GetDateTime(Reader, 3))) _
				OrElse Not (m__ExceptionDateRequiredOriginal.Equals(dsDefault.db.GetBoolean(Reader, 4))) _
				OrElse Not (m__ExceptionActiveOriginal.Equals(dsDefault.db.GetBoolean(Reader, 5))) Then
				Reader.Close()
				Throw New ProductExceptionDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "ProductException"))
			End If
			Reader.Close()
		End If
	End Sub

	Private Sub InsertProductexception()
		' Fixed order: check the company (fills CompanyName or throws), run the concurrency
		' check (no-op for insert), raise Updating, run INSERT, raise Updated.
		CheckExtendedTableProductexception()

		CheckOptimisticConcurrencyProductexception()

		AfterConfirmProductexception()
		Dim InsertCommand As ReadWriteCommand
		InsertCommand = connDefault.GetCommand("INSERT INTO [ProductException] ([ProductID], [ExceptionPrice], [ExceptionStartDate], [ExceptionEndDate], [ExceptionDateRequired], [ExceptionActive], [CompanyID]) VALUES (@ProductID, @ExceptionPrice, @ExceptionStartDate, @ExceptionEndDate, @ExceptionDateRequired, @ExceptionActive, @CompanyID)", False)
		If InsertCommand.idbcommand.Parameters.Count = 0 Then
			InsertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
			InsertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionPrice", SqlDbType.Decimal))
			InsertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionStartDate", SqlDbType.DateTime))
			InsertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionEndDate", SqlDbType.DateTime))
			InsertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionDateRequired", SqlDbType.Bit))
			InsertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionActive", SqlDbType.Bit))
			InsertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
		End If
		' SetParameter indexes must match the order of Parameters.Add above: 0 is ProductID
		' and 6 is CompanyID.
		InsertCommand.SetParameter(0, rowProductException("ProductID"))
		InsertCommand.SetParameter(1, rowProductException("ExceptionPrice"))
		InsertCommand.SetParameterDateTimeObject(2, rowProductException("ExceptionStartDate"))
		InsertCommand.SetParameterDateTimeObject(3, rowProductException("ExceptionEndDate"))
		InsertCommand.SetParameter(4, rowProductException("ExceptionDateRequired"))
		InsertCommand.SetParameter(5, rowProductException("ExceptionActive"))
		InsertCommand.SetParameter(6, rowProductException("CompanyID"))
		InsertCommand.ExecuteStmt()
		' An existing ProductID and CompanyID pair makes the insert a duplicate key, which is
		' raised as its own exception type.
		If InsertCommand.DupKey Then
			Throw New ProductExceptionDuplicateKeyException(resourceManager.GetString("noupdate"))
		End If
		OnProductExceptionUpdated(New ProductExceptionEventArgs(rowProductException, StatementType.Insert))
		EndLevelProductexception()
	End Sub


	Private Sub UpdateProductexception()
		CheckExtendedTableProductexception()

		CheckOptimisticConcurrencyProductexception()

		AfterConfirmProductexception()
		Dim UpdateCommand As ReadWriteCommand
		' Only the five data columns are set; ProductID and CompanyID pick the row and sit at
		' indexes 5 and 6, after the SET values.
		UpdateCommand = connDefault.GetCommand("UPDATE [ProductException] SET [ExceptionPrice]=@ExceptionPrice, [ExceptionStartDate]=@ExceptionStartDate, [ExceptionEndDate]=@ExceptionEndDate, [ExceptionDateRequired]=@ExceptionDateRequired, [ExceptionActive]=@ExceptionActive  WHERE [ProductID] = @ProductID AND [CompanyID] = @CompanyID", False)
		If UpdateCommand.idbcommand.Parameters.Count = 0 Then
			UpdateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionPrice", SqlDbType.Decimal))
			UpdateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionStartDate", SqlDbType.DateTime))
			UpdateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionEndDate", SqlDbType.DateTime))
			UpdateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionDateRequired", SqlDbType.Bit))
			UpdateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ExceptionActive", SqlDbType.Bit))
			UpdateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
			UpdateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
		End If
		UpdateCommand.SetParameter(0, rowProductException("ExceptionPrice"))
		UpdateCommand.SetParameterDateTimeObject(1, rowProductException("ExceptionStartDate"))
		UpdateCommand.SetParameterDateTimeObject(2, rowProductException("ExceptionEndDate"))
		UpdateCommand.SetParameter(3, rowProductException("ExceptionDateRequired"))
		UpdateCommand.SetParameter(4, rowProductException("ExceptionActive"))
		UpdateCommand.SetParameter(5, rowProductException("ProductID"))
		UpdateCommand.SetParameter(6, rowProductException("CompanyID"))
		UpdateCommand.ExecuteStmt()
		OnProductExceptionUpdated(New ProductExceptionEventArgs(rowProductException, StatementType.Update))
		EndLevelProductexception()
	End Sub

	Private Sub DeleteProductexception()
		' Forced to Delete so the concurrency check runs and the events report Delete whatever
		' mode was set before.
		Gx_mode = StatementType.Delete
		CheckOptimisticConcurrencyProductexception()
		' Refreshes CompanyName; unlike insert and update, a missing company does not stop the
		' delete.
		OnDeleteControlsProductexception()

		AfterConfirmProductexception()
		Dim DeleteCommand As ReadWriteCommand
		DeleteCommand = connDefault.GetCommand("DELETE FROM [ProductException]  WHERE [ProductID] = @ProductID AND [CompanyID] = @CompanyID", False)
		If DeleteCommand.idbcommand.Parameters.Count = 0 Then
			DeleteCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
			DeleteCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
		End If
		DeleteCommand.ErrorMask = ErrorMask.RowNotFound
		DeleteCommand.SetParameter(0, rowProductException("ProductID"))

		DeleteCommand.SetParameter(1, rowProductException("CompanyID"))
		DeleteCommand.ExecuteStmt()
		OnProductExceptionUpdated(New ProductExceptionEventArgs(rowProductException, StatementType.Delete))
		' Runs after the Updated event, so handlers receive the row before it is marked
		' deleted.
		rowProductException.Delete()
		sMode31 = Gx_mode
		Gx_mode = StatementType.Delete
		EndLevelProductexception()
		Gx_mode = sMode31
	End Sub

	Private Sub OnDeleteControlsProductexception()
		Dim connCompany As ReadOnlyConnection
		connCompany = dsDefault.GetReadOnlyConnection()
		Dim cmCompany As ReadOnlyCommand
		cmCompany = connCompany.getcommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
		If cmCompany.idbcommand.Parameters.Count = 0 Then
			cmCompany.idbcommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
		End If
		cmCompany.SetParameter(0, rowProductException("CompanyID"))
		Dim readerCompany As IDataReader
		readerCompany = cmCompany.FetchData()
		' The name is filled only when the company row exists; otherwise the row keeps its
		' current CompanyName.
		If cmCompany.hasmorerows Then
			rowProductException("CompanyName") = dsDefault.db.GetString(readerCompany, 0)
		End If
		readerCompany.Close()
		dsDefault.CloseConnection(connCompany)
	End Sub

	Private Sub EndLevelProductexception()
		If Not (Gx_mode = StatementType.Insert) Then
		End If
	End Sub


	''' <summary>
	''' Precondition: rowProductException already holds the ProductID to scan. Opens a reader
	''' over that product's exceptions, joined to Company for names and ordered by CompanyID,
	''' then loads the first row. Callers must finish with ScanEndProductexception to close the
	''' reader and connection.
	''' </summary>
	Private Sub ScanStartProductexception()
		connProductExceptionSelect2 = dsDefault.GetReadOnlyConnection()
		cmProductExceptionSelect2 = connProductExceptionSelect2.GetCommand("SELECT T1.[ProductID], T2.[CompanyName], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive], T1.[CompanyID] FROM ([ProductException] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[ProductID] = @ProductID ORDER BY T1.[ProductID], T1.[CompanyID] ", False)
		If cmProductExceptionSelect2.IDbCommand.Parameters.Count = 0 Then
			cmProductExceptionSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
		End If
		cmProductExceptionSelect2.SetParameter(0, rowProductException("ProductID"))
		ProductExceptionSelect2 = cmProductExceptionSelect2.FetchData()
		RcdFound31 = 0
		ScanLoadProductexception()
	End Sub

	Private Sub ScanNextProductexception()
		' HasMoreRows mirrors the result of Read, so ScanLoadProductexception and
		' SkipNextProductexception can test it.
		cmProductExceptionSelect2.HasMoreRows = ProductExceptionSelect2.Read()
		RcdFound31 = 0
		ScanLoadProductexception()
	End Sub

	''' <summary>
	''' Advances the reader without copying any columns and only updates RcdFound31.
	''' </summary>
	Private Sub SkipNextProductexception()
		cmProductExceptionSelect2.HasMoreRows = ProductExceptionSelect2.Read()
		RcdFound31 = 0
		If cmProductExceptionSelect2.HasMoreRows Then
			RcdFound31 = 1
		End If
	End Sub

	''' <summary>
	''' Copies columns by their SELECT position (1 CompanyName, 2 price, 3 and 4 dates, 5 and 6
	''' flags, 7 CompanyID); ProductID at 0 is not copied because it equals the row's scanned
	''' ProductID.
	''' </summary>
	Private Sub ScanLoadProductexception()
		Gx_mode = StatementType.Select
		If cmProductExceptionSelect2.HasMoreRows Then
			RcdFound31 = 1
			rowProductException("CompanyName") = dsDefault.db.GetString(ProductExceptionSelect2, 1)
			rowProductException("ExceptionPrice") = dsDefault.db.GetDecimal(ProductExceptionSelect2, 2)
			rowProductException("ExceptionStartDate") = dsDefault.db.GetDateTime(ProductExceptionSelect2, 3)
			rowProductException("ExceptionEndDate") = dsDefault.db.GetDateTime(ProductExceptionSelect2, 4)
			rowProductException("ExceptionDateRequired") = dsDefault.db.GetBoolean(ProductExceptionSelect2, 5)
			rowProductException("ExceptionActive") = dsDefault.db.GetBoolean(ProductExceptionSelect2, 6)
			rowProductException("CompanyID") = dsDefault.db.GetInt32(ProductExceptionSelect2, 7)
			rowProductException("CompanyName") = dsDefault.db.GetString(ProductExceptionSelect2, 1)
		End If
	End Sub

	Private Sub ScanEndProductexception()
		' The reader is closed before its connection is released.
		ProductExceptionSelect2.Close()
		dsDefault.CloseConnection(connProductExceptionSelect2)
	End Sub

	Private Sub AfterConfirmProductexception()
		' Raised before each statement with the current mode; an exception thrown by a handler
		' reaches the caller before any SQL runs.
		OnProductExceptionUpdating(New ProductExceptionEventArgs(rowProductException, Gx_mode))
	End Sub

	Private Sub AddRowProductexception()
		ProductSet.ProductException.AddProductExceptionRow(rowProductException)
	End Sub

	Private Sub LoadTableProduct()
		' Looks up the product by key; the row and its exceptions are added only when the
		' lookup found it.
		GetByPrimaryKey()
		If RcdFound1 = 1 Then
			AddRowProduct()
			LoadChildProductexception()
		End If
	End Sub

	Private Sub LoadRowProduct()
		' Like LoadTableProduct but without the key lookup, for a product row that is already
		' known.
		AddRowProduct()
		LoadChildProductexception()
	End Sub

End Class
