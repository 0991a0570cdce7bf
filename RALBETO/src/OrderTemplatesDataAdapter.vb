Imports System
Imports System.Resources
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils


''' <summary>
''' Loads order templates (header rows with their detail lines) into an OrderTemplatesDataSet and
''' writes changed rows back. Helpers pass data through the shared fields rowOrderTemplates,
''' rowOrderTemplatesDetails, Gx_mode and the RcdFound flags instead of through parameters, so the
''' order of calls matters. Each public entry point first calls InitializeMembers and ends in
''' Cleanup. An instance should not serve two calls at once.
''' </summary>
Public Class OrderTemplatesDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter
	Implements IOrderTemplatesDataAdapter


	''' <summary>
	''' The dataset being filled or saved. Every public Fill and Update replaces it with the
	''' caller's dataset right after InitializeMembers creates a throwaway one.
	''' </summary>
	Public OrderTemplatesSet As OrderTemplatesDataSet

	''' <summary>
	''' Handed to GetReadWriteConnection in Update. When it is Nothing, Initialize takes whatever
	''' transaction is stored in the "_Deklarit_Transaction" thread data slot.
	''' </summary>
	Public daCurrentTransaction As IDbTransaction

	''' <summary>
	''' Cursor row for detail lines. Scan helpers write into it, and the insert, update and delete
	''' helpers read their parameter values from it.
	''' </summary>
	Public rowOrderTemplatesDetails As OrderTemplatesDataSet.OrderTemplatesDetailsRow

	''' <summary>
	''' Cursor row for headers. Before a scan it also carries the lookup key: OrderTemplateID for
	''' GetByPrimaryKey, CompanyID for ScanByCompanyID.
	''' </summary>
	Public rowOrderTemplates As OrderTemplatesDataSet.OrderTemplatesRow

	''' <summary>
	''' When set, Fill(dataSet) loads only the template whose ID is in element 0. GetFillParameters
	''' creates it.
	''' </summary>
	Public fillDataParameters() As SqlParameter

	''' <summary>
	''' Each is 1 while its scan is positioned on a row and 0 otherwise. The load loops stop when it
	''' reaches 0, and FillByOrderTemplateID returns True only when RcdFound32 is 1.
	''' </summary>
	Private RcdFound32, RcdFound33 As Short

	''' <summary>
	''' SQL text built by the header scans, which depends on the paging arguments.
	''' </summary>
	Private scmdbuf As String

	''' <summary>
	''' True when the header (_Gxremove) or detail row (_Gxremove21) being saved is in the Deleted
	''' state. Update and ProcessNestedLevelOrdertemplatesdetails pick the delete branch from these
	''' flags.
	''' </summary>
	Private _Gxremove, _Gxremove21 As Boolean

	''' <summary>
	''' Created anew by every InitializeMembers and disposed by Cleanup, so it lives for one public
	''' call only.
	''' </summary>
	Private dsDefault As DataStore

	Private resourceManager As System.Resources.ResourceManager

	''' <summary>
	''' Each scan keeps its connection, command and reader in fields because opening, reading and
	''' closing happen in separate methods (ScanStart, ScanNext, ScanEnd).
	''' </summary>
	Private connOrderTemplatesSelect1 As ReadOnlyConnection

	Private cmOrderTemplatesSelect1 As ReadOnlyCommand

	Private OrderTemplatesSelect1 As IDataReader

	Private connOrderTemplatesSelect2 As ReadOnlyConnection

	Private cmOrderTemplatesSelect2 As ReadOnlyCommand

	Private OrderTemplatesSelect2 As IDataReader

	''' <summary>
	''' Read-write connection that holds the transaction opened in Update. The UPDLOCK concurrency
	''' reads and all INSERT, UPDATE and DELETE statements use it, so their locks last until Commit
	''' or Rollback.
	''' </summary>
	Private connDefault As ReadWriteConnection

	Private connOrderTemplatesDetailsSelect2 As ReadOnlyConnection

	Private cmOrderTemplatesDetailsSelect2 As ReadOnlyCommand

	Private OrderTemplatesDetailsSelect2 As IDataReader

	Private connOrderTemplatesSelect5 As ReadOnlyConnection

	Private cmOrderTemplatesSelect5 As ReadOnlyCommand

	Private OrderTemplatesSelect5 As IDataReader

	''' <summary>
	''' Gx_mode is the statement kind currently being processed. It goes into the Updating events
	''' and is tested by the concurrency checks. sMode32 and sMode33 save it around nested calls
	''' that overwrite it.
	''' </summary>
	Private Gx_mode As StatementType, sMode33 As StatementType, sMode32 As StatementType

	''' <summary>
	''' The m__...Original fields snapshot a row's original column values before it is saved. The
	''' optimistic concurrency checks compare these snapshots against what the database holds now.
	''' </summary>
	Private m__OrderTemplateQtyOriginal As Object

	Private m__OrderTemplatePriceOriginal As Object

	Private m__OrderTemplateItemTypeOriginal As Object

	Private m__OrderTemplateNoteOriginal As Object

	Private m__OrderTemplateDescriptionOriginal As Object

	Private m__OrderTemplateActiveOriginal As Object

	Private m__CompanyIDOriginal As Object


	''' <summary>
	''' Does no setup. Each public method calls InitializeMembers itself.
	''' </summary>
	Public Sub New()

		MyBase.New()

	End Sub


	''' <summary>
	''' The order matters: Initialize reads the Transaction property and sets resourceManager before
	''' the data store is built and before any exception message is formatted.
	''' </summary>
	Private Sub InitializeMembers()

		Me.OrderTemplatesSet = New OrderTemplatesDataSet()

		Me.Initialize()
		' Each call builds a new SQL Server data store from Configuration.ConnectionString.
		Me.dsDefault = New DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)

	End Sub


	Public Property Transaction() As IDbTransaction

		Get

			Transaction = Me.daCurrentTransaction

		End Get

		Set(ByVal Value As IDbTransaction)

			Me.daCurrentTransaction = Value

		End Set

	End Property


	''' <summary>
	''' The getter always reports Passthrough, and assignments are ignored.
	''' </summary>
	Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction

		Get

			Return MissingMappingAction.Passthrough

		End Get

		Set(ByVal Value As MissingMappingAction)

		End Set

	End Property


	''' <summary>
	''' The getter always reports Ignore, and assignments are ignored.
	''' </summary>
	Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction

		Get

			Return MissingSchemaAction.Ignore

		End Get

		Set(ByVal Value As MissingSchemaAction)

		End Set

	End Property


	''' <summary>
	''' Returns a new empty collection on every read, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings

		Get

			Dim tableMapping As New System.Data.Common.DataTableMappingCollection()

			Return tableMapping

		End Get

	End Property


	''' <summary>
	''' Does not touch the database. It copies the DataTable references the passed dataset already
	''' holds, and schemaType has no effect.
	''' </summary>
	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema

		Dim tables(dataSet.Tables.Count - 1) As DataTable

		dataSet.Tables.CopyTo(tables, 0)

		Return tables

	End Function


	''' <summary>
	''' Takes OrderTemplateID from the record, converts it with CInt, and delegates to Fill(dataSet,
	''' Integer). A missing template therefore throws.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As OrderTemplatesDataSet, ByVal dataRecord As IDataRecord) As Integer

		Return Fill(dataSet, CInt(dataRecord("OrderTemplateID")))

	End Function


	Public Overridable Function Fill(ByVal dataSet As OrderTemplatesDataSet, ByVal dataRecord As DataRow) As Integer

		Return Fill(dataSet, CInt(dataRecord("OrderTemplateID")))

	End Function


	''' <summary>
	''' Loads one template by key. The key goes on a detached row, LoadTableOrdertemplates adds the
	''' header and its lines only when found, and the return value reflects RcdFound32. Returns
	''' False, without throwing, when the ID does not exist.
	''' </summary>
	Public Overridable Function FillByOrderTemplateID(ByVal dataSet As OrderTemplatesDataSet, ByVal orderTemplateID As Integer) As Boolean

		InitializeMembers()
		Me.OrderTemplatesSet = dataSet

		Me.rowOrderTemplates = Me.OrderTemplatesSet.OrderTemplates.NewOrderTemplatesRow

		' The row is never added to the table here. GetByPrimaryKey reads the key from it and adds
		' it only if the record exists.
		Me.rowOrderTemplates.OrderTemplateID = orderTemplateID

		' Retrieve


		Try

			LoadTableOrdertemplates()

			' Marks the loaded rows as Unchanged so a later Update does not insert them again.
			' Because it is called on the whole dataset, it also accepts any edits the caller
			' already had pending there.
			dataSet.AcceptChanges()

		Finally

			' Runs even when the load throws, so the data store created by InitializeMembers is
			' always disposed.
			Cleanup()

		End Try

		If Me.RcdFound32 = 0 Then
			Return False
		Else
			Return True
		End If

	End Function


	''' <summary>
	''' Throws OrderTemplatesNotFoundException when the ID is absent and otherwise returns 1, the
	''' one template loaded. The message is formatted from the "inex" resource with the table name.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As OrderTemplatesDataSet, ByVal orderTemplateID As Integer) As Integer

		If Not Me.FillByOrderTemplateID(dataSet, orderTemplateID) Then
			Throw New OrderTemplatesNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "OrderTemplates"))
		End If

		Return 1

	End Function


	''' <summary>
	''' Without fill parameters it loads every template with all its lines. startRow 0 and maxRows
	''' -1 select the unpaged query.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As OrderTemplatesDataSet) As Integer

		If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then

			' Element 0's Value is set and its text must parse as an integer. Otherwise
			' Integer.Parse throws before anything is loaded.
			Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString))

		Else

			' Retrieve


			Try

				InitializeMembers()
				Me.OrderTemplatesSet = dataSet
				Dim rowsBefore As Integer = dataSet.OrderTemplates.Rows.Count

				LoadChildOrdertemplates(0, -1)

				dataSet.AcceptChanges()
				Return dataSet.OrderTemplates.Rows.Count - rowsBefore

			Finally

				Cleanup()

			End Try

		End If

	End Function


	''' <summary>
	''' Loads all templates of one company. The CompanyID is passed to the SQL through the detached
	''' cursor row.
	''' </summary>
	Public Overridable Function FillByCompanyID(ByVal dataSet As OrderTemplatesDataSet, ByVal companyID As Integer) As Integer

		InitializeMembers()
		Me.OrderTemplatesSet = dataSet

		Me.rowOrderTemplates = Me.OrderTemplatesSet.OrderTemplates.NewOrderTemplatesRow

		Me.rowOrderTemplates.CompanyID = companyID

		' Retrieve


		Try

			LoadByCompanyID(0, -1)

			dataSet.AcceptChanges()

		Finally

			Cleanup()

		End Try

		Return 0

	End Function


	''' <summary>
	''' Returns one page of a company's templates, ordered by OrderTemplateID. For example, startRow
	''' 20 and maxRows 10 load the 21st through 30th templates. A negative maxRows loads all of them
	''' and ignores startRow.
	''' </summary>
	Public Overridable Function FillPageByCompanyID(ByVal dataSet As OrderTemplatesDataSet, ByVal companyID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

		InitializeMembers()
		Me.OrderTemplatesSet = dataSet

		Me.rowOrderTemplates = Me.OrderTemplatesSet.OrderTemplates.NewOrderTemplatesRow

		Me.rowOrderTemplates.CompanyID = companyID

		' Retrieve


		Try

			LoadByCompanyID(startRow, maxRows)

			dataSet.AcceptChanges()

		Finally

			Cleanup()

		End Try

		Return 0

	End Function


	''' <summary>
	''' InitializeMembers is needed first because the count query runs on the data store it creates.
	''' </summary>
	Public Overridable Function GetRecordCountByCompanyID(ByVal companyID As Integer) As Integer

		InitializeMembers()
		Try
			Return GetInternalRecordCountByCompanyID(companyID)
		Finally
			Cleanup()
		End Try

	End Function


	''' <summary>
	''' Counts the company's rows directly in OrderTemplates, with no join to Company. The paged
	''' loaders inner-join Company, so a template without a matching company row is counted here but
	''' never loaded by them.
	''' </summary>
	Private Function GetInternalRecordCountByCompanyID(ByVal companyID As Integer) As Integer

		Me.connOrderTemplatesSelect1 = dsDefault.GetReadOnlyConnection

		Me.cmOrderTemplatesSelect1 = Me.connOrderTemplatesSelect1.GetCommand("SELECT COUNT(*) FROM [OrderTemplates] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		' Parameters are added only when the command has none. A command that already carries them
		' keeps them, and its values are then set by position.
		If Me.cmOrderTemplatesSelect1.IDbCommand.Parameters.Count = 0 Then

			Me.cmOrderTemplatesSelect1.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

		End If

		Me.cmOrderTemplatesSelect1.SetParameter(0, companyID)

		Me.OrderTemplatesSelect1 = Me.cmOrderTemplatesSelect1.FetchData

		Dim iResult As Integer

		' A NULL in the single result column is turned into 0 rather than letting GetInt32 fail.
		If Me.OrderTemplatesSelect1.IsDBNull(0) Then

			iResult = 0

		Else

			iResult = Me.OrderTemplatesSelect1.GetInt32(0)

		End If

		Me.OrderTemplatesSelect1.Close()
		Me.dsDefault.CloseConnection(Me.connOrderTemplatesSelect1)

		Return iResult

	End Function


	''' <summary>
	''' The IDataAdapter entry point. A typed dataset is filled directly. For a plain DataSet, a
	''' fresh OrderTemplatesDataSet is filled and then merged into the caller's set, and the number
	''' of templates loaded is returned in both cases.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IOrderTemplatesDataAdapter.Fill

		Me.OrderTemplatesSet = TryCast(dataSet, OrderTemplatesDataSet)

		If Not Me.OrderTemplatesSet Is Nothing Then

			Return Fill(Me.OrderTemplatesSet)

		Else

			Me.OrderTemplatesSet = New OrderTemplatesDataSet()

			Dim rowsLoaded As Integer = Fill(Me.OrderTemplatesSet)

			dataSet.Merge(Me.OrderTemplatesSet)

			Return rowsLoaded

		End If

	End Function


	''' <summary>
	''' Same paging rules as FillPageByCompanyID, but across all companies. For example, startRow 0
	''' and maxRows 5 use a single TOP 5 query.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As OrderTemplatesDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderTemplatesDataAdapter.FillPage

		InitializeMembers()
		Me.OrderTemplatesSet = dataSet

		' Retrieve


		Try

			LoadChildOrdertemplates(startRow, maxRows)

			dataSet.AcceptChanges()

		Finally

			Cleanup()

		End Try

		Return 0

	End Function


	''' <summary>
	''' Counts all rows in OrderTemplates. As with the company count, templates lacking a Company
	''' row are included.
	''' </summary>
	Public Overridable Function GetRecordCount() As Integer

		InitializeMembers()
		Try
			Return GetInternalRecordCount()
		Finally
			Cleanup()
		End Try

	End Function


	Private Function GetInternalRecordCount() As Integer

		Me.connOrderTemplatesSelect2 = dsDefault.GetReadOnlyConnection

		Me.cmOrderTemplatesSelect2 = Me.connOrderTemplatesSelect2.GetCommand("SELECT COUNT(*) FROM [OrderTemplates] (NOLOCK) ", False)

		Me.OrderTemplatesSelect2 = cmOrderTemplatesSelect2.FetchData

		Dim iResult As Integer

		If Me.OrderTemplatesSelect2.IsDBNull(0) Then

			iResult = 0

		Else

			iResult = Me.OrderTemplatesSelect2.GetInt32(0)

		End If

		Me.OrderTemplatesSelect2.Close()
		Me.dsDefault.CloseConnection(Me.connOrderTemplatesSelect2)

		Return iResult

	End Function


	''' <summary>
	''' Creates the single Int parameter named OrderTemplateID, with no value, the first time it is
	''' called. Later calls return the same array, so the caller sets its Value and then calls
	''' Fill(dataSet).
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters

		If Me.fillDataParameters Is Nothing Then

			Dim orderTemplateIDParam As New SqlParameter("OrderTemplateID", SqlDbType.Int)

			Me.fillDataParameters = New SqlParameter(0) {orderTemplateIDParam}

		End If

		Return Me.fillDataParameters

	End Function


	''' <summary>
	''' Saves changed headers in one transaction. Each header is inserted, updated or deleted, and
	''' its detail lines are processed from inside that header's operation. On success the dataset's
	''' changes are accepted and the transaction commits, while any exception rolls everything back
	''' and is rethrown.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, IOrderTemplatesDataAdapter.Update

		Dim typedSet As OrderTemplatesDataSet = CType(dataSet, OrderTemplatesDataSet)
		InitializeMembers()
		Me.connDefault = dsDefault.GetReadWriteConnection(Me.daCurrentTransaction)
		' CType on a dataset of another type throws InvalidCastException. The Else branch below is
		' therefore reached only when dataSet is Nothing.
		Me.OrderTemplatesSet = typedSet

		If Not Me.OrderTemplatesSet Is Nothing Then

			Try

				Me.connDefault.BeginTransaction()

				Dim templateRow As OrderTemplatesDataSet.OrderTemplatesRow

				' Only header rows are enumerated. Detail lines are written solely through
				' ProcessNestedLevelOrdertemplatesdetails, which runs inside a header's insert,
				' update or delete. Header rows for which Helpers.IsRowChanged returns False are
				' skipped.
				For Each templateRow In Me.OrderTemplatesSet.OrderTemplates

					Me.rowOrderTemplates = templateRow

					If Helpers.IsRowChanged(Me.rowOrderTemplates) Then

						' Sets Gx_mode, snapshots the original values and sets _Gxremove. For a
						' deleted row it also swaps rowOrderTemplates for a copy whose values can
						' still be read.
						ReadRowOrdertemplates()

						If Me.rowOrderTemplates.RowState = DataRowState.Added Then

							InsertOrdertemplates()

						Else

							If (Me._Gxremove = True) Then

								Delete()

							Else

								UpdateOrdertemplates()


							End If

						End If

					End If

				Next

				Me.connDefault.Commit()
				' Runs after Commit. Accepting changes turns every row to Unchanged and removes
				' rows marked Deleted from their tables.
				dataSet.AcceptChanges()

			Catch ex As Exception

				' Undoes every statement run so far in this call, including changes to other
				' templates, then rethrows.
				Me.connDefault.Rollback()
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

	''' <summary>
	''' Adds the detail row just filled by the scan to the dataset's detail table.
	''' </summary>
	Private Sub LoadRowOrdertemplatesdetails()

		AddRowOrdertemplatesdetails()

	End Sub


	''' <summary>
	''' The detail-line counterpart of ReadRowOrdertemplates. An Added row has no Original version,
	''' so its current values serve as the concurrency snapshot; that snapshot is never compared,
	''' because inserts skip the check.
	''' </summary>
	Private Sub ReadRowOrdertemplatesdetails()

		Gx_mode = Mode.FromRowState(Me.rowOrderTemplatesDetails.RowState)

		If Not (rowOrderTemplatesDetails.RowState = DataRowState.Added) Then

			Me.m__OrderTemplateQtyOriginal = Me.rowOrderTemplatesDetails("OrderTemplateQty", DataRowVersion.Original)

			Me.m__OrderTemplatePriceOriginal = Me.rowOrderTemplatesDetails("OrderTemplatePrice", DataRowVersion.Original)

			Me.m__OrderTemplateItemTypeOriginal = Me.rowOrderTemplatesDetails("OrderTemplateItemType", DataRowVersion.Original)

			Me.m__OrderTemplateNoteOriginal = Me.rowOrderTemplatesDetails("OrderTemplateNote", DataRowVersion.Original)

		Else

			Me.m__OrderTemplateQtyOriginal = Me.rowOrderTemplatesDetails("OrderTemplateQty")

			Me.m__OrderTemplatePriceOriginal = Me.rowOrderTemplatesDetails("OrderTemplatePrice")

			Me.m__OrderTemplateItemTypeOriginal = Me.rowOrderTemplatesDetails("OrderTemplateItemType")

			Me.m__OrderTemplateNoteOriginal = Me.rowOrderTemplatesDetails("OrderTemplateNote")

		End If

		' Values of a Deleted row cannot be read through the default version. The row is therefore
		' replaced by a copy of its original values, so the concurrency check and the DELETE can
		' read OrderTemplateID and ProductID.
		Me._Gxremove21 = (Me.rowOrderTemplatesDetails.RowState = DataRowState.Deleted)

		If (Me._Gxremove21 = True) Then

			Me.rowOrderTemplatesDetails = DirectCast(DataSetUtil.CloneOriginalDataRow(Me.rowOrderTemplatesDetails), OrderTemplatesDataSet.OrderTemplatesDetailsRow)

		End If

	End Sub


	''' <summary>
	''' Requires the line's ProductID to exist in Product and copies ProductPLUCode and
	''' ProductDescription into the row. If the product is missing, the reader and connection are
	''' closed and ProductForeignKeyNotFoundException is thrown, which makes Update roll back.
	''' </summary>
	Private Sub CheckExtendedTableOrdertemplatesdetails()

		Dim connTemp As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection

		Dim cmTemp As ReadOnlyCommand = connTemp.GetCommand("SELECT [ProductPLUCode], [ProductDescription] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, Me.rowOrderTemplatesDetails("ProductID"))

		Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

		If Not cmTemp.HasMoreRows Then

			readOnlyDataReaderTemp.Close()

			Me.dsDefault.CloseConnection(connTemp)

			Throw New ProductForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Product"))

		End If

		Me.rowOrderTemplatesDetails("ProductPLUCode") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 0)

		Me.rowOrderTemplatesDetails("ProductDescription") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 1)

		readOnlyDataReaderTemp.Close()

		Me.dsDefault.CloseConnection(connTemp)

	End Sub


	''' <summary>
	''' Inserts skip this check. Otherwise the stored line is re-read under UPDLOCK inside the save
	''' transaction. It throws DataLocked when the command reports the row as locked, and
	''' DataChanged when the line is gone or its quantity, price, item type or note differs from the
	''' snapshot.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyOrdertemplatesdetails()

		If Not (Me.Gx_mode = StatementType.Insert) Then

			Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("SELECT [OrderTemplateID], [OrderTemplateQty], [OrderTemplatePrice], [OrderTemplateItemType], [OrderTemplateNote], [ProductID] FROM [OrderTemplatesDetails] (UPDLOCK) WHERE [OrderTemplateID] = @OrderTemplateID AND [ProductID] = @ProductID ", False)

			If cmTemp.IDbCommand.Parameters.Count = 0 Then

				cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

				cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", SqlDbType.Int))

			End If

			cmTemp.SetParameter(0, Me.rowOrderTemplatesDetails("OrderTemplateID"))

			cmTemp.SetParameter(1, Me.rowOrderTemplatesDetails("ProductID"))

			Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

			If cmTemp.Locked Then

				readOnlyDataReaderTemp.Close()

				Throw New OrderTemplatesDetailsDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "OrderTemplatesDetails"))

			End If

			' A missing row makes HasMoreRows False, so the whole condition is False and the line
			' is treated as changed. For example, a snapshot quantity of 5 against a stored 6
			' throws OrderTemplatesDetailsDataChangedException. OrderTemplateID and ProductID are
			' the lookup key and are not compared.
			If (cmTemp.HasMoreRows AndAlso (Me.m__OrderTemplateQtyOriginal.Equals(Me.dsDefault.Db.GetDecimal(readOnlyDataReaderTemp, 1))) AndAlso (Me.m__OrderTemplatePriceOriginal.Equals(Me.dsDefault.Db.GetDecimal(readOnlyDataReaderTemp, 2))) AndAlso (StringUtil.ObjectStringEquals(Me.m__OrderTemplateItemTypeOriginal, Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 3))) AndAlso (StringUtil.ObjectStringEquals(Me.m__OrderTemplateNoteOriginal, Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 4)))) = False Then

				readOnlyDataReaderTemp.Close()

				Throw New OrderTemplatesDetailsDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "OrderTemplatesDetails"))


			End If

			readOnlyDataReaderTemp.Close()

		End If

	End Sub


	''' <summary>
	''' The order is fixed: product check (which also refreshes the product columns), concurrency
	''' check (a no-op here because the caller set Gx_mode to Insert), Updating event, INSERT, then
	''' Updated event. A handler that throws from Updating stops the row before any SQL runs.
	''' </summary>
	Private Sub InsertOrdertemplatesdetails()
		CheckExtendedTableOrdertemplatesdetails()

		CheckOptimisticConcurrencyOrdertemplatesdetails()
		AfterConfirmOrdertemplatesdetails()

		'Insert
		Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("INSERT INTO [OrderTemplatesDetails] ([OrderTemplateID], [OrderTemplateQty], [OrderTemplatePrice], [OrderTemplateItemType], [OrderTemplateNote], [ProductID]) VALUES (@OrderTemplateID, @OrderTemplateQty, @OrderTemplatePrice, @OrderTemplateItemType, @OrderTemplateNote, @ProductID)", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateQty", SqlDbType.Decimal))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplatePrice", SqlDbType.Decimal))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateItemType", SqlDbType.VarChar, 50))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateNote", SqlDbType.VarChar, 2000))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, Me.rowOrderTemplatesDetails("OrderTemplateID"))

		cmTemp.SetParameter(1, Me.rowOrderTemplatesDetails("OrderTemplateQty"))

		cmTemp.SetParameter(2, Me.rowOrderTemplatesDetails("OrderTemplatePrice"))

		cmTemp.SetParameter(3, Me.rowOrderTemplatesDetails("OrderTemplateItemType"))

		cmTemp.SetParameter(4, Me.rowOrderTemplatesDetails("OrderTemplateNote"))

		cmTemp.SetParameter(5, Me.rowOrderTemplatesDetails("ProductID"))

		cmTemp.ExecuteStmt()

		' A second line with the same OrderTemplateID and ProductID is rejected with
		' OrderTemplatesDetailsDuplicateKeyException, using the "noupdate" resource text.
		If cmTemp.DupKey Then
			Throw New OrderTemplatesDetailsDuplicateKeyException(resourceManager.GetString("noupdate"))
		End If

		OnOrderTemplatesDetailsUpdated(New OrderTemplatesDetailsEventArgs(Me.rowOrderTemplatesDetails, StatementType.Insert))

		EndLevelOrdertemplatesdetails()

	End Sub


	''' <summary>
	''' Only quantity, price, item type and note are written. ProductID is part of the WHERE clause,
	''' so changing a line's product makes the concurrency read look up the new pair and fail with
	''' DataChanged unless that pair already exists.
	''' </summary>
	Private Sub UpdateOrdertemplatesdetails()
		CheckExtendedTableOrdertemplatesdetails()

		CheckOptimisticConcurrencyOrdertemplatesdetails()
		AfterConfirmOrdertemplatesdetails()

		'Update Record
		Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("UPDATE [OrderTemplatesDetails] SET [OrderTemplateQty]=@OrderTemplateQty, [OrderTemplatePrice]=@OrderTemplatePrice, [OrderTemplateItemType]=@OrderTemplateItemType, [OrderTemplateNote]=@OrderTemplateNote  WHERE [OrderTemplateID] = @OrderTemplateID AND [ProductID] = @ProductID", False)

		' Parameters are added in SET order followed by the two key columns, matching the
		' positions used by SetParameter below.
		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateQty", SqlDbType.Decimal))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplatePrice", SqlDbType.Decimal))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateItemType", SqlDbType.VarChar, 50))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateNote", SqlDbType.VarChar, 2000))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, Me.rowOrderTemplatesDetails("OrderTemplateQty"))

		cmTemp.SetParameter(1, Me.rowOrderTemplatesDetails("OrderTemplatePrice"))

		cmTemp.SetParameter(2, Me.rowOrderTemplatesDetails("OrderTemplateItemType"))

		cmTemp.SetParameter(3, Me.rowOrderTemplatesDetails("OrderTemplateNote"))

		cmTemp.SetParameter(4, Me.rowOrderTemplatesDetails("OrderTemplateID"))

		cmTemp.SetParameter(5, Me.rowOrderTemplatesDetails("ProductID"))

		cmTemp.ExecuteStmt()

		OnOrderTemplatesDetailsUpdated(New OrderTemplatesDetailsEventArgs(Me.rowOrderTemplatesDetails, StatementType.Update))

		EndLevelOrdertemplatesdetails()

	End Sub


	''' <summary>
	''' Works on the copy made by ReadRowOrdertemplatesdetails. It checks concurrency against the
	''' snapshot, refreshes the product columns for the event handlers, raises Updating, deletes by
	''' the (OrderTemplateID, ProductID) key, and raises Updated.
	''' </summary>
	Private Sub DeleteOrdertemplatesdetails()

		Gx_mode = StatementType.Delete

		CheckOptimisticConcurrencyOrdertemplatesdetails()

		OnDeleteControlsOrdertemplatesdetails()

		AfterConfirmOrdertemplatesdetails()

		'Delete
		Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("DELETE FROM [OrderTemplatesDetails]  WHERE [OrderTemplateID] = @OrderTemplateID AND [ProductID] = @ProductID", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", SqlDbType.Int))

		End If

		cmTemp.ErrorMask = ErrorMask.errmdlComposit

		cmTemp.SetParameter(0, Me.rowOrderTemplatesDetails("OrderTemplateID"))

		cmTemp.SetParameter(1, Me.rowOrderTemplatesDetails("ProductID"))

		cmTemp.ExecuteStmt()

		OnOrderTemplatesDetailsUpdated(New OrderTemplatesDetailsEventArgs(Me.rowOrderTemplatesDetails, StatementType.Delete))

		Me.rowOrderTemplatesDetails.Delete()

		' Gx_mode is saved in sMode33 and restored after EndLevelOrdertemplatesdetails, so the
		' caller sees the same mode as before the call.
		sMode33 = Gx_mode
		Gx_mode = StatementType.Delete

		EndLevelOrdertemplatesdetails()

		Gx_mode = sMode33


	End Sub


	''' <summary>
	''' Unlike CheckExtendedTableOrdertemplatesdetails, a missing product is tolerated here. The
	''' product columns are simply left unchanged, so a line whose product was removed can still be
	''' deleted.
	''' </summary>
	Private Sub OnDeleteControlsOrdertemplatesdetails()

		Dim connTemp As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection

		Dim cmTemp As ReadOnlyCommand = connTemp.GetCommand("SELECT [ProductPLUCode], [ProductDescription] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, Me.rowOrderTemplatesDetails("ProductID"))

		Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

		If cmTemp.HasMoreRows Then

			Me.rowOrderTemplatesDetails("ProductPLUCode") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 0)

			Me.rowOrderTemplatesDetails("ProductDescription") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 1)

		End If

		readOnlyDataReaderTemp.Close()

		Me.dsDefault.CloseConnection(connTemp)


	End Sub


	Private Sub EndLevelOrdertemplatesdetails()

		If Not (Me.Gx_mode = StatementType.Insert) Then

		End If

	End Sub


	''' <summary>
	''' Opens the reader for one template's lines, using the OrderTemplateID that
	''' CreateNewRowOrdertemplatesdetails put on the cursor row. Because of the INNER JOIN, lines
	''' whose product no longer exists are not loaded.
	''' </summary>
	Private Sub ScanStartOrdertemplatesdetails()

		Me.connOrderTemplatesDetailsSelect2 = dsDefault.GetReadOnlyConnection

		Me.cmOrderTemplatesDetailsSelect2 = Me.connOrderTemplatesDetailsSelect2.GetCommand("SELECT T1.[OrderTemplateID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderTemplateQty], T1.[OrderTemplatePrice], T1.[OrderTemplateItemType], T1.[OrderTemplateNote], T1.[ProductID] FROM ([OrderTemplatesDetails] T1 (NOLOCK) INNER JOIN [Product] T2 (NOLOCK) ON T2.[ProductID] = T1.[ProductID]) WHERE T1.[OrderTemplateID] = @OrderTemplateID ORDER BY T1.[OrderTemplateID], T1.[ProductID] ", False)

		If Me.cmOrderTemplatesDetailsSelect2.IDbCommand.Parameters.Count = 0 Then

			Me.cmOrderTemplatesDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

		End If

		Me.cmOrderTemplatesDetailsSelect2.SetParameter(0, Me.rowOrderTemplatesDetails("OrderTemplateID"))

		' ScanLoadOrdertemplatesdetails reads the current row right after FetchData, without
		' calling Read, so the command is expected to be positioned on the first row already with
		' HasMoreRows set.
		Me.OrderTemplatesDetailsSelect2 = Me.cmOrderTemplatesDetailsSelect2.FetchData

		Me.RcdFound33 = 0

		ScanLoadOrdertemplatesdetails()


	End Sub


	''' <summary>
	''' Advances the reader, records whether a row is now current, and copies that row into the
	''' fresh cursor row created just before.
	''' </summary>
	Private Sub ScanNextOrdertemplatesdetails()

		Me.cmOrderTemplatesDetailsSelect2.HasMoreRows = Me.OrderTemplatesDetailsSelect2.Read

		Me.RcdFound33 = 0

		ScanLoadOrdertemplatesdetails()

	End Sub


	''' <summary>
	''' Advances past one line without copying it, leaving RcdFound33 at 1 only if a row is now
	''' current.
	''' </summary>
	Private Sub SkipNextOrdertemplatesdetails()

		Me.cmOrderTemplatesDetailsSelect2.HasMoreRows = Me.OrderTemplatesDetailsSelect2.Read

		Me.RcdFound33 = 0

		If Me.cmOrderTemplatesDetailsSelect2.HasMoreRows Then

			Me.RcdFound33 = 1

		End If

	End Sub


	''' <summary>
	''' Copies columns 1 to 7 of the current reader row into rowOrderTemplatesDetails. Column 0
	''' (OrderTemplateID) is skipped because the cursor row already got it from the header in
	''' CreateNewRowOrdertemplatesdetails.
	''' </summary>
	Private Sub ScanLoadOrdertemplatesdetails()

		Me.Gx_mode = StatementType.Select

		If Me.cmOrderTemplatesDetailsSelect2.HasMoreRows Then

			Me.RcdFound33 = 1


			Me.rowOrderTemplatesDetails("ProductPLUCode") = Me.dsDefault.Db.GetString(Me.OrderTemplatesDetailsSelect2, 1)

			Me.rowOrderTemplatesDetails("ProductDescription") = Me.dsDefault.Db.GetString(Me.OrderTemplatesDetailsSelect2, 2)

			Me.rowOrderTemplatesDetails("OrderTemplateQty") = Me.dsDefault.Db.GetDecimal(Me.OrderTemplatesDetailsSelect2, 3)

			Me.rowOrderTemplatesDetails("OrderTemplatePrice") = Me.dsDefault.Db.GetDecimal(Me.OrderTemplatesDetailsSelect2, 4)

			Me.rowOrderTemplatesDetails("OrderTemplateItemType") = Me.dsDefault.Db.GetString(Me.OrderTemplatesDetailsSelect2, 5)

			Me.rowOrderTemplatesDetails("OrderTemplateNote") = Me.dsDefault.Db.GetString(Me.OrderTemplatesDetailsSelect2, 6)

			Me.rowOrderTemplatesDetails("ProductID") = Me.dsDefault.Db.GetInt32(Me.OrderTemplatesDetailsSelect2, 7)

			Me.rowOrderTemplatesDetails("ProductPLUCode") = Me.dsDefault.Db.GetString(Me.OrderTemplatesDetailsSelect2, 1)

			Me.rowOrderTemplatesDetails("ProductDescription") = Me.dsDefault.Db.GetString(Me.OrderTemplatesDetailsSelect2, 2)

		End If

	End Sub


	Private Sub ScanEndOrdertemplatesdetails()

		Me.OrderTemplatesDetailsSelect2.Close()
		Me.dsDefault.CloseConnection(Me.connOrderTemplatesDetailsSelect2)

	End Sub


	''' <summary>
	''' Raises OrderTemplatesDetailsUpdating after the checks and before the SQL statement. An
	''' exception from a handler aborts the whole Update and rolls it back.
	''' </summary>
	Private Sub AfterConfirmOrdertemplatesdetails()

		OnOrderTemplatesDetailsUpdating(New OrderTemplatesDetailsEventArgs(Me.rowOrderTemplatesDetails, Gx_mode))

	End Sub


	Private Sub AddRowOrdertemplatesdetails()

		OrderTemplatesSet.OrderTemplatesDetails.AddOrderTemplatesDetailsRow(rowOrderTemplatesDetails)

	End Sub


	''' <summary>
	''' Looks the template up by key and, only when it exists, adds the header to the dataset and
	''' then loads all of its lines.
	''' </summary>
	Private Sub LoadTableOrdertemplates()

		GetByPrimaryKey()

		If RcdFound32 = 1 Then

			AddRowOrdertemplates()

			LoadChildOrdertemplatesdetails()

		End If

	End Sub


	''' <summary>
	''' Used by the multi-row loader: the scan has already filled the cursor row, so the header is
	''' added without a key lookup, then its lines are loaded.
	''' </summary>
	Private Sub LoadRowOrdertemplates()

		AddRowOrdertemplates()

		LoadChildOrdertemplatesdetails()

	End Sub


	''' <summary>
	''' Starts Gx_mode from Mode.FromRowState and snapshots description, active flag and CompanyID
	''' for CheckOptimisticConcurrencyOrdertemplates. For Added rows it takes current values,
	''' because an Added row has no Original version.
	''' </summary>
	Private Sub ReadRowOrdertemplates()

		Gx_mode = Mode.FromRowState(rowOrderTemplates.RowState)

		If Not (rowOrderTemplates.RowState = DataRowState.Added) Then

			Me.m__OrderTemplateDescriptionOriginal = rowOrderTemplates("OrderTemplateDescription", DataRowVersion.Original)

			Me.m__OrderTemplateActiveOriginal = rowOrderTemplates("OrderTemplateActive", DataRowVersion.Original)

			Me.m__CompanyIDOriginal = rowOrderTemplates("CompanyID", DataRowVersion.Original)

		Else

			Me.m__OrderTemplateDescriptionOriginal = rowOrderTemplates("OrderTemplateDescription")

			Me.m__OrderTemplateActiveOriginal = rowOrderTemplates("OrderTemplateActive")

			Me.m__CompanyIDOriginal = rowOrderTemplates("CompanyID")

		End If

		Me._Gxremove = (rowOrderTemplates.RowState = DataRowState.Deleted)

		If (Me._Gxremove = True) Then

			' A Deleted header's values cannot be read through the default version, so it is
			' replaced by a copy of its original values. Delete then reads OrderTemplateID and
			' CompanyID from that copy.
			rowOrderTemplates = DirectCast(DataSetUtil.CloneOriginalDataRow(rowOrderTemplates), OrderTemplatesDataSet.OrderTemplatesRow)

		End If

	End Sub


	''' <summary>
	''' Fills CompanyName for a header loaded by key. If the company row is missing, the name is
	''' left unset and no error is raised.
	''' </summary>
	Private Sub LoadOrdertemplates()

		Dim connTemp As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection

		Dim cmTemp As ReadOnlyCommand = connTemp.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, rowOrderTemplates("CompanyID"))

		Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

		If cmTemp.HasMoreRows Then

			rowOrderTemplates("CompanyName") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 0)

		End If

		readOnlyDataReaderTemp.Close()

		Me.dsDefault.CloseConnection(connTemp)

	End Sub


	''' <summary>
	''' Saving a header requires its CompanyID to exist in Company. On success CompanyName is
	''' refreshed. On failure the reader and connection are closed and
	''' CompanyForeignKeyNotFoundException aborts the Update.
	''' </summary>
	Private Sub CheckExtendedTableOrdertemplates()

		Dim connTemp As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection

		Dim cmTemp As ReadOnlyCommand = connTemp.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, Me.rowOrderTemplates("CompanyID"))

		Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

		If Not cmTemp.HasMoreRows Then

			readOnlyDataReaderTemp.Close()

			Me.dsDefault.CloseConnection(connTemp)

			Throw New CompanyForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Company"))

		End If

		Me.rowOrderTemplates("CompanyName") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 0)

		readOnlyDataReaderTemp.Close()

		Me.dsDefault.CloseConnection(connTemp)

	End Sub


	''' <summary>
	''' Reads one header by the OrderTemplateID on the cursor row. It sets RcdFound32 to 1 and
	''' copies the columns when the row is found, and sets it to 0 otherwise; company name lookup
	''' follows only on a hit.
	''' </summary>
	Private Sub GetByPrimaryKey()

		Dim connTemp As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection

		Dim cmTemp As ReadOnlyCommand = connTemp.GetCommand("SELECT [OrderTemplateID], [OrderTemplateDescription], [OrderTemplateActive], [CompanyID] FROM [OrderTemplates] (NOLOCK) WHERE [OrderTemplateID] = @OrderTemplateID ", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, rowOrderTemplates("OrderTemplateID"))

		Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

		If cmTemp.HasMoreRows Then

			Me.RcdFound32 = 1

			rowOrderTemplates("OrderTemplateID") = Me.dsDefault.Db.GetInt32(readOnlyDataReaderTemp, 0)

			rowOrderTemplates("OrderTemplateDescription") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 1)

			rowOrderTemplates("OrderTemplateActive") = Me.dsDefault.Db.GetBoolean(readOnlyDataReaderTemp, 2)

			rowOrderTemplates("CompanyID") = Me.dsDefault.Db.GetInt32(readOnlyDataReaderTemp, 3)

			' LoadOrdertemplates runs with Gx_mode set to Select, and the previous mode is
			' restored afterwards.
			sMode32 = Gx_mode
			Gx_mode = StatementType.Select

			LoadOrdertemplates()

			Gx_mode = sMode32

		Else

			Me.RcdFound32 = 0

		End If

		readOnlyDataReaderTemp.Close()

		Me.dsDefault.CloseConnection(connTemp)

	End Sub


	''' <summary>
	''' Same scheme as the detail check, comparing description, active flag and CompanyID. Reading
	''' with UPDLOCK on the save connection also keeps the header row locked until the transaction
	''' ends, so no other writer can change it between this check and the UPDATE or DELETE.
	''' </summary>
	Private Sub CheckOptimisticConcurrencyOrdertemplates()

		If Not (Me.Gx_mode = StatementType.Insert) Then

			Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("SELECT [OrderTemplateID], [OrderTemplateDescription], [OrderTemplateActive], [CompanyID] FROM [OrderTemplates] (UPDLOCK) WHERE [OrderTemplateID] = @OrderTemplateID ", False)

			If cmTemp.IDbCommand.Parameters.Count = 0 Then

				cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

			End If

			cmTemp.SetParameter(0, rowOrderTemplates("OrderTemplateID"))

			Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

			If cmTemp.Locked Then

				readOnlyDataReaderTemp.Close()

				Throw New OrderTemplatesDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "OrderTemplates"))

			End If

			' For example, if the snapshot says OrderTemplateActive is True but the database now
			' holds False, or the header has been deleted, OrderTemplatesDataChangedException is
			' thrown.
			If (cmTemp.HasMoreRows AndAlso (StringUtil.ObjectStringEquals(Me.m__OrderTemplateDescriptionOriginal, Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 1))) AndAlso (Me.m__OrderTemplateActiveOriginal.Equals(Me.dsDefault.Db.GetBoolean(readOnlyDataReaderTemp, 2))) AndAlso (Me.m__CompanyIDOriginal.Equals(Me.dsDefault.Db.GetInt32(readOnlyDataReaderTemp, 3)))) = False Then

				readOnlyDataReaderTemp.Close()

				Throw New OrderTemplatesDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "OrderTemplates"))


			End If

			readOnlyDataReaderTemp.Close()

		End If

	End Sub


	''' <summary>
	''' Inserts the header without its ID: the database assigns it, and the same batch returns the
	''' value with SCOPE_IDENTITY. Detail lines are processed only after the header row exists, so
	''' their INSERTs refer to an existing OrderTemplateID.
	''' </summary>
	Private Sub InsertOrdertemplates()
		CheckExtendedTableOrdertemplates()

		CheckOptimisticConcurrencyOrdertemplates()
		AfterConfirmOrdertemplates()

		'Insert
		Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("INSERT INTO [OrderTemplates] ([OrderTemplateDescription], [OrderTemplateActive], [CompanyID]) VALUES (@OrderTemplateDescription, @OrderTemplateActive, @CompanyID); SELECT SCOPE_IDENTITY()", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateDescription", SqlDbType.VarChar, 50))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateActive", SqlDbType.Bit))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, rowOrderTemplates("OrderTemplateDescription"))

		cmTemp.SetParameter(1, rowOrderTemplates("OrderTemplateActive"))

		cmTemp.SetParameter(2, rowOrderTemplates("CompanyID"))

		Dim readOnlyDataReaderTemp2 As IDataReader = cmTemp.FetchData()

		' SCOPE_IDENTITY comes back as a numeric value, so it is read as Decimal and converted.
		' For example, 42D becomes 42. The nested loop then saves only the detail lines whose
		' OrderTemplateID equals this new value.
		rowOrderTemplates.OrderTemplateID = Convert.ToInt32(readOnlyDataReaderTemp2.GetDecimal(0))

		readOnlyDataReaderTemp2.Close()

		If cmTemp.DupKey Then
		End If

		' OrderTemplatesUpdated is raised once the header statement has run and before its lines
		' are written.
		OnOrderTemplatesUpdated(New OrderTemplatesEventArgs(Me.rowOrderTemplates, StatementType.Insert))

		ProcessLevelOrdertemplates()

		EndLevelOrdertemplates()

	End Sub


	''' <summary>
	''' Updates all three data columns by key. The company check and the concurrency check must both
	''' pass first, and the lines are processed afterwards.
	''' </summary>
	Private Sub UpdateOrdertemplates()
		CheckExtendedTableOrdertemplates()

		CheckOptimisticConcurrencyOrdertemplates()
		AfterConfirmOrdertemplates()

		'Update Record
		Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("UPDATE [OrderTemplates] SET [OrderTemplateDescription]=@OrderTemplateDescription, [OrderTemplateActive]=@OrderTemplateActive, [CompanyID]=@CompanyID  WHERE [OrderTemplateID] = @OrderTemplateID", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateDescription", SqlDbType.VarChar, 50))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateActive", SqlDbType.Bit))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, rowOrderTemplates("OrderTemplateDescription"))

		cmTemp.SetParameter(1, rowOrderTemplates("OrderTemplateActive"))

		cmTemp.SetParameter(2, rowOrderTemplates("CompanyID"))

		cmTemp.SetParameter(3, rowOrderTemplates("OrderTemplateID"))

		cmTemp.ExecuteStmt()

		OnOrderTemplatesUpdated(New OrderTemplatesEventArgs(Me.rowOrderTemplates, StatementType.Update))

		ProcessLevelOrdertemplates()

		EndLevelOrdertemplates()

	End Sub


	''' <summary>
	''' Lines are processed before the header's DELETE, so detail rows marked Deleted in the dataset
	''' are removed while the header still exists. Line rows that are not marked Deleted are left in
	''' place.
	''' </summary>
	Private Sub Delete()

		Gx_mode = StatementType.Delete

		CheckOptimisticConcurrencyOrdertemplates()

		OnDeleteControlsOrdertemplates()

		ProcessNestedLevelOrdertemplatesdetails()

		AfterConfirmOrdertemplates()

		'Delete
		Dim cmTemp As ReadWriteCommand = Me.connDefault.GetCommand("DELETE FROM [OrderTemplates]  WHERE [OrderTemplateID] = @OrderTemplateID", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@OrderTemplateID", SqlDbType.Int))

		End If

		cmTemp.ErrorMask = ErrorMask.errmdlComposit

		cmTemp.SetParameter(0, rowOrderTemplates("OrderTemplateID"))

		cmTemp.ExecuteStmt()

		OnOrderTemplatesUpdated(New OrderTemplatesEventArgs(Me.rowOrderTemplates, StatementType.Delete))

		' Calls Delete on the copy made by ReadRowOrdertemplates, not on the row in the caller's
		' dataset.
		Me.rowOrderTemplates.Delete()

		sMode32 = Gx_mode
		Gx_mode = StatementType.Delete

		EndLevelOrdertemplates()

		Gx_mode = sMode32

	End Sub


	''' <summary>
	''' Refreshes CompanyName before the delete events. A missing company is tolerated, so templates
	''' of removed companies can still be deleted.
	''' </summary>
	Private Sub OnDeleteControlsOrdertemplates()

		Dim connTemp As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection

		Dim cmTemp As ReadOnlyCommand = connTemp.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

		If cmTemp.IDbCommand.Parameters.Count = 0 Then

			cmTemp.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

		End If

		cmTemp.SetParameter(0, rowOrderTemplates("CompanyID"))

		Dim readOnlyDataReaderTemp As IDataReader = cmTemp.FetchData()

		If cmTemp.HasMoreRows Then

			rowOrderTemplates("CompanyName") = Me.dsDefault.Db.GetString(readOnlyDataReaderTemp, 0)

		End If

		readOnlyDataReaderTemp.Close()

		Me.dsDefault.CloseConnection(connTemp)

	End Sub


	''' <summary>
	''' Walks every detail row in the dataset and saves those belonging to the current header. Added
	''' lines are inserted, Deleted lines are deleted and others are updated. For example, with
	''' header 7 being saved, an added line for template 7 is inserted and a line of template 8 is
	''' skipped.
	''' </summary>
	Private Sub ProcessNestedLevelOrdertemplatesdetails()

		Dim rowOrderTemplatesDetailsRow As DataRow

		For Each rowOrderTemplatesDetailsRow In Me.OrderTemplatesSet.OrderTemplatesDetails

			Me.rowOrderTemplatesDetails = DirectCast(rowOrderTemplatesDetailsRow, OrderTemplatesDataSet.OrderTemplatesDetailsRow)

			If Helpers.IsRowChanged(Me.rowOrderTemplatesDetails) Then

				Dim processChildRows As Boolean

				If Not (Me.rowOrderTemplatesDetails.RowState = DataRowState.Deleted) Then

					processChildRows = (Me.rowOrderTemplatesDetails.OrderTemplateID = Me.rowOrderTemplates.OrderTemplateID)

				Else

					' A Deleted row's current values cannot be read, so its owning template is
					' taken from the Original version.
					processChildRows = (Me.rowOrderTemplatesDetails("OrderTemplateID", DataRowVersion.Original).Equals(Me.rowOrderTemplates.OrderTemplateID))

				End If

				If processChildRows Then

					ReadRowOrdertemplatesdetails()

					If Me.rowOrderTemplatesDetails.RowState = DataRowState.Added Then

						Me.Gx_mode = StatementType.Insert

						InsertOrdertemplatesdetails()

					Else

						If Me._Gxremove21 = True Then

							Me.Gx_mode = StatementType.Delete

							DeleteOrdertemplatesdetails()

						Else

							Me.Gx_mode = StatementType.Update

							UpdateOrdertemplatesdetails()


						End If

					End If

				End If

			End If

		Next

	End Sub


	''' <summary>
	''' Child processing changes Gx_mode, so the header's mode is saved in sMode32 and restored
	''' afterwards.
	''' </summary>
	Private Sub ProcessLevelOrdertemplates()

		Me.sMode32 = Me.Gx_mode
		Me.ProcessNestedLevelOrdertemplatesdetails()
		Me.Gx_mode = Me.sMode32

	End Sub


	Private Sub EndLevelOrdertemplates()

		If Not (Me.Gx_mode = StatementType.Insert) Then

		End If

	End Sub


	''' <summary>
	''' Builds one of three queries. A negative maxRows gives all of the company's templates and
	''' ignores startRow. startRow 0 gives TOP maxRows. Otherwise, for example startRow 20 and
	''' maxRows 10, the 20 lowest IDs are excluded and the next 10 by ID are returned.
	''' </summary>
	Private Sub ScanByCompanyID(ByVal startRow As Integer, ByVal maxRows As Integer)
		Me.connOrderTemplatesSelect5 = dsDefault.GetReadOnlyConnection

		If maxRows >= 0 Then

			If startRow = 0 Then

				scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderTemplateID], T1.[OrderTemplateDescription], T2.[CompanyName], T1.[OrderTemplateActive], T1.[CompanyID] FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[CompanyID] = @CompanyID ORDER BY T1.[OrderTemplateID]"

			Else

				scmdbuf = "SELECT T1.[OrderTemplateID], T1.[OrderTemplateDescription], T2.[CompanyName], T1.[OrderTemplateActive], T1.[CompanyID] FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderTemplateID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[OrderTemplateID]  FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[CompanyID] = @CompanyID AND T1.[OrderTemplateID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[OrderTemplateID]  FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[CompanyID] = @CompanyID ORDER BY T1.[OrderTemplateID]) ORDER BY T1.[OrderTemplateID]) ORDER BY T1.[OrderTemplateID]"

			End If

		Else

			scmdbuf = "SELECT T1.[OrderTemplateID], T1.[OrderTemplateDescription], T2.[CompanyName], T1.[OrderTemplateActive], T1.[CompanyID] FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[CompanyID] = @CompanyID ORDER BY T1.[OrderTemplateID] "

		End If

		Me.cmOrderTemplatesSelect5 = Me.connOrderTemplatesSelect5.GetCommand(scmdbuf, False)

		If Me.cmOrderTemplatesSelect5.IDbCommand.Parameters.Count = 0 Then

			Me.cmOrderTemplatesSelect5.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))

		End If

		' The CompanyID comes from the detached cursor row that FillByCompanyID or
		' FillPageByCompanyID prepared.
		Me.cmOrderTemplatesSelect5.SetParameter(0, rowOrderTemplates("CompanyID"))

		Me.OrderTemplatesSelect5 = Me.cmOrderTemplatesSelect5.FetchData

		Me.RcdFound32 = 0

		ScanLoadOrdertemplates()

	End Sub


	''' <summary>
	''' The same three query forms as ScanByCompanyID, without the company filter and therefore
	''' without parameters. maxRows 0 with startRow 0 gives TOP 0, which loads nothing.
	''' </summary>
	Private Sub ScanStartOrdertemplates(ByVal startRow As Integer, ByVal maxRows As Integer)

		Me.connOrderTemplatesSelect5 = dsDefault.GetReadOnlyConnection

		If maxRows >= 0 Then

			If startRow = 0 Then

				scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderTemplateID], T1.[OrderTemplateDescription], T2.[CompanyName], T1.[OrderTemplateActive], T1.[CompanyID] FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) ORDER BY T1.[OrderTemplateID]"

			Else

				scmdbuf = "SELECT T1.[OrderTemplateID], T1.[OrderTemplateDescription], T2.[CompanyName], T1.[OrderTemplateActive], T1.[CompanyID] FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderTemplateID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[OrderTemplateID]  FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderTemplateID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[OrderTemplateID]  FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) ORDER BY T1.[OrderTemplateID]) ORDER BY T1.[OrderTemplateID]) ORDER BY T1.[OrderTemplateID]"

			End If

		Else

			scmdbuf = "SELECT T1.[OrderTemplateID], T1.[OrderTemplateDescription], T2.[CompanyName], T1.[OrderTemplateActive], T1.[CompanyID] FROM ([OrderTemplates] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) ORDER BY T1.[OrderTemplateID] "

		End If

		Me.cmOrderTemplatesSelect5 = Me.connOrderTemplatesSelect5.GetCommand(scmdbuf, False)

		Me.OrderTemplatesSelect5 = Me.cmOrderTemplatesSelect5.FetchData

		Me.RcdFound32 = 0

		ScanLoadOrdertemplates()

	End Sub


	Private Sub ScanNextOrdertemplates()

		' Advances the header reader and records in HasMoreRows whether another row is current.
		' ScanLoadOrdertemplates then sets RcdFound32 from that.
		Me.cmOrderTemplatesSelect5.HasMoreRows = Me.OrderTemplatesSelect5.Read

		Me.RcdFound32 = 0

		ScanLoadOrdertemplates()

	End Sub


	''' <summary>
	''' Copies the current header reader row into rowOrderTemplates, which is still detached at this
	''' point, and sets RcdFound32 to 1. When no row is current, RcdFound32 stays 0 and the row is
	''' untouched.
	''' </summary>
	Private Sub ScanLoadOrdertemplates()

		Me.Gx_mode = StatementType.Select

		If Me.cmOrderTemplatesSelect5.HasMoreRows Then

			Me.RcdFound32 = 1


			Me.rowOrderTemplates("OrderTemplateID") = Me.dsDefault.Db.GetInt32(Me.OrderTemplatesSelect5, 0)

			Me.rowOrderTemplates("OrderTemplateDescription") = Me.dsDefault.Db.GetString(Me.OrderTemplatesSelect5, 1)

			Me.rowOrderTemplates("CompanyName") = Me.dsDefault.Db.GetString(Me.OrderTemplatesSelect5, 2)

			Me.rowOrderTemplates("OrderTemplateActive") = Me.dsDefault.Db.GetBoolean(Me.OrderTemplatesSelect5, 3)

			Me.rowOrderTemplates("CompanyID") = Me.dsDefault.Db.GetInt32(Me.OrderTemplatesSelect5, 4)

			Me.rowOrderTemplates("CompanyName") = Me.dsDefault.Db.GetString(Me.OrderTemplatesSelect5, 2)

		End If

	End Sub


	Private Sub ScanEndOrdertemplates()

		Me.OrderTemplatesSelect5.Close()
		Me.dsDefault.CloseConnection(Me.connOrderTemplatesSelect5)

	End Sub


	Private Sub AfterConfirmOrdertemplates()

		OnOrderTemplatesUpdating(New OrderTemplatesEventArgs(Me.rowOrderTemplates, Gx_mode))

	End Sub


	Private Sub CreateNewRowOrdertemplates()

		rowOrderTemplates = Me.OrderTemplatesSet.OrderTemplates.NewOrderTemplatesRow

	End Sub


	''' <summary>
	''' Creates the first empty cursor row, opens the unfiltered scan and loads up to maxRows
	''' headers with all their lines.
	''' </summary>
	Private Sub LoadChildOrdertemplates(ByVal startRow As Integer, ByVal maxRows As Integer)

		CreateNewRowOrdertemplates()

		ScanStartOrdertemplates(startRow, maxRows)

		LoadDataOrdertemplates(maxRows)

	End Sub


	''' <summary>
	''' Loads headers until the reader is exhausted or count reaches maxRows. With maxRows -1, count
	''' never equals it, so every row is loaded. BeginLoadData suspends constraint checks and index
	''' maintenance on both tables until EndLoadData turns them back on.
	''' </summary>
	Private Sub LoadDataOrdertemplates(ByVal maxRows As Integer)

		Dim count As Integer

		Me.OrderTemplatesSet.OrderTemplatesDetails.BeginLoadData()
		Me.OrderTemplatesSet.OrderTemplates.BeginLoadData()

		count = 0

		If (Me.RcdFound32 <> 0) Then

			ScanLoadOrdertemplates()

			While Not ((Me.RcdFound32 = 0) OrElse (count = maxRows))

				count = (count + 1)

				' Adds the header and loads its lines through a separate reader and connection,
				' while the header reader stays open.
				LoadRowOrdertemplates()

				' A fresh row is created before advancing, so the next read does not overwrite a
				' header already in the table. The last row created when the scan ends is never
				' added.
				CreateNewRowOrdertemplates()

				ScanNextOrdertemplates()

			End While

		End If

		ScanEndOrdertemplates()
		Me.OrderTemplatesSet.OrderTemplatesDetails.EndLoadData()
		Me.OrderTemplatesSet.OrderTemplates.EndLoadData()


	End Sub

	''' <summary>
	''' The paged and unpaged company loaders share LoadDataOrdertemplates, so maxRows limits the
	''' loop as well as the SQL.
	''' </summary>
	Private Sub LoadByCompanyID(ByVal startRow As Integer, ByVal maxRows As Integer)

		ScanByCompanyID(startRow, maxRows)

		LoadDataOrdertemplates(maxRows)

	End Sub


	''' <summary>
	''' The new line row inherits the current header's OrderTemplateID. The detail scan uses it as
	''' its filter, and each loaded line keeps it as its owner.
	''' </summary>
	Private Sub CreateNewRowOrdertemplatesdetails()

		rowOrderTemplatesDetails = Me.OrderTemplatesSet.OrderTemplatesDetails.NewOrderTemplatesDetailsRow

		rowOrderTemplatesDetails.OrderTemplateID = rowOrderTemplates.OrderTemplateID

	End Sub


	Private Sub LoadChildOrdertemplatesdetails()

		CreateNewRowOrdertemplatesdetails()

		ScanStartOrdertemplatesdetails()

		LoadDataOrdertemplatesdetails()

	End Sub


	''' <summary>
	''' Detail lines are not paged: every line of the template is loaded, in ProductID order.
	''' </summary>
	Private Sub LoadDataOrdertemplatesdetails()

		While Not (Me.RcdFound33 = 0)

			LoadRowOrdertemplatesdetails()

			CreateNewRowOrdertemplatesdetails()

			ScanNextOrdertemplatesdetails()

		End While

		ScanEndOrdertemplatesdetails()

	End Sub


	Private Sub AddRowOrdertemplates()

		OrderTemplatesSet.OrderTemplates.AddOrderTemplatesRow(rowOrderTemplates)

	End Sub


	''' <summary>
	''' The Updated events fire after each row's SQL statement has run inside the open transaction.
	''' The Updating events fire before it.
	''' </summary>
	Public Event OrderTemplatesDetailsUpdated As OrderTemplatesDetailsUpdateEventHandler


	Private Sub OnOrderTemplatesDetailsUpdated(ByVal e As OrderTemplatesDetailsEventArgs)

		If (Not (OrderTemplatesDetailsUpdatedEvent) Is Nothing) Then

			RaiseEvent OrderTemplatesDetailsUpdated(Me, e)

		End If

	End Sub


	Public Event OrderTemplatesDetailsUpdating As OrderTemplatesDetailsUpdateEventHandler


	Private Sub OnOrderTemplatesDetailsUpdating(ByVal e As OrderTemplatesDetailsEventArgs)

		If (Not (OrderTemplatesDetailsUpdatingEvent) Is Nothing) Then

			RaiseEvent OrderTemplatesDetailsUpdating(Me, e)

		End If

	End Sub


	Public Event OrderTemplatesUpdated As OrderTemplatesUpdateEventHandler


	Private Sub OnOrderTemplatesUpdated(ByVal e As OrderTemplatesEventArgs)

		If (Not (OrderTemplatesUpdatedEvent) Is Nothing) Then

			RaiseEvent OrderTemplatesUpdated(Me, e)

		End If

	End Sub


	Public Event OrderTemplatesUpdating As OrderTemplatesUpdateEventHandler


	Private Sub OnOrderTemplatesUpdating(ByVal e As OrderTemplatesEventArgs)

		If (Not (OrderTemplatesUpdatingEvent) Is Nothing) Then

			RaiseEvent OrderTemplatesUpdating(Me, e)

		End If

	End Sub


	''' <summary>
	''' Disposes the data store for this call. Every public method calls InitializeMembers again
	''' before its next database access.
	''' </summary>
	Protected Sub Cleanup()

		dsDefault.Dispose()

	End Sub


	''' <summary>
	''' Resets the found flags, the remove flags and the SQL buffer. Each snapshot is set to a new
	''' plain Object, which equals no database value, so a concurrency comparison made without a
	''' preceding ReadRow call always reports a change.
	''' </summary>
	Private Sub Initialize()

		Me.resourceManager = Deklarit.Utils.ResourceManager.Instance

		Me.RcdFound32 = 0

		Me._Gxremove = False

		Me.m__OrderTemplateQtyOriginal = New Object

		Me.m__OrderTemplatePriceOriginal = New Object

		Me.m__OrderTemplateItemTypeOriginal = New Object

		Me.m__OrderTemplateNoteOriginal = New Object

		Me._Gxremove21 = False

		Me.RcdFound33 = 0

		Me.m__OrderTemplateDescriptionOriginal = New Object

		Me.m__OrderTemplateActiveOriginal = New Object

		Me.m__CompanyIDOriginal = New Object

		scmdbuf = ""

		If Me.Transaction Is Nothing Then

			' Joins a transaction that other code stored in this thread's "_Deklarit_Transaction"
			' slot, if any, unless a transaction was assigned explicitly.
			Me.Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)

		End If

	End Sub


	''' <summary>
	''' Carries the detail row and the statement kind to OrderTemplatesDetailsUpdating and
	''' OrderTemplatesDetailsUpdated handlers. On deletes, the row is the copy of the original
	''' values.
	''' </summary>
	Public Class OrderTemplatesDetailsEventArgs
		Inherits EventArgs

		Public _statementType As StatementType

		Public _dataRow As OrderTemplatesDataSet.OrderTemplatesDetailsRow

		Public Sub New(ByVal row As OrderTemplatesDataSet.OrderTemplatesDetailsRow, ByVal statementType As StatementType)

			Me._dataRow = row
			Me._statementType = statementType

		End Sub

		Public ReadOnly Property StatementType() As StatementType

			Get
				Return Me._statementType

			End Get

		End Property

		Public Property Row() As OrderTemplatesDataSet.OrderTemplatesDetailsRow

			Get
				Return Me._dataRow

			End Get
			Set(ByVal Value As OrderTemplatesDataSet.OrderTemplatesDetailsRow)
				Me._dataRow = Value
			End Set

		End Property

	End Class


	''' <summary>
	''' Carries the header row and the statement kind to OrderTemplatesUpdating and
	''' OrderTemplatesUpdated handlers.
	''' </summary>
	Public Class OrderTemplatesEventArgs
		Inherits EventArgs

		Public _statementType As StatementType

		Public _dataRow As OrderTemplatesDataSet.OrderTemplatesRow

		Public Sub New(ByVal row As OrderTemplatesDataSet.OrderTemplatesRow, ByVal statementType As StatementType)

			Me._dataRow = row
			Me._statementType = statementType

		End Sub

		Public ReadOnly Property StatementType() As StatementType

			Get
				Return Me._statementType

			End Get

		End Property

		Public Property Row() As OrderTemplatesDataSet.OrderTemplatesRow

			Get
				Return Me._dataRow

			End Get
			Set(ByVal Value As OrderTemplatesDataSet.OrderTemplatesRow)
				Me._dataRow = Value
			End Set

		End Property

	End Class


	''' <summary>
	''' Handler signatures for the four row events. The sender is the adapter raising the event.
	''' </summary>
	Public Delegate Sub OrderTemplatesDetailsUpdateEventHandler(ByVal sender As Object, ByVal e As OrderTemplatesDetailsEventArgs)
	Public Delegate Sub OrderTemplatesUpdateEventHandler(ByVal sender As Object, ByVal e As OrderTemplatesEventArgs)

	''' <summary>
	''' Thrown by Fill(dataSet, orderTemplateID) when no template has the given ID. The protected
	''' constructor restores the exception from serialized data.
	''' </summary>
	<Serializable()> Public Class OrderTemplatesNotFoundException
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

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class

	''' <summary>
	''' Thrown when a detail line being inserted or updated refers to a ProductID with no Product
	''' row.
	''' </summary>
	<Serializable()> Public Class ProductForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class

	''' <summary>
	''' Thrown when the UPDLOCK re-read of a detail line reports the row as locked.
	''' </summary>
	<Serializable()> Public Class OrderTemplatesDetailsDataLockedException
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

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class

	''' <summary>
	''' Thrown when a detail line to update or delete is missing or no longer matches its snapshot.
	''' </summary>
	<Serializable()> Public Class OrderTemplatesDetailsDataChangedException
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

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class

	''' <summary>
	''' Thrown when inserting a line whose OrderTemplateID and ProductID pair already exists.
	''' </summary>
	<Serializable()> Public Class OrderTemplatesDetailsDuplicateKeyException
		Inherits Deklarit.DuplicateKeyException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class

	''' <summary>
	''' Thrown when a header being inserted or updated refers to a CompanyID with no Company row.
	''' </summary>
	<Serializable()> Public Class CompanyForeignKeyNotFoundException
		Inherits Deklarit.ForeignKeyNotFoundException

		Public Sub New()
			MyBase.New()
		End Sub

		Public Sub New(ByVal message As String)
			MyBase.New(message)
		End Sub

		Public Sub New(ByVal message As String, ByVal inner As Exception)
			MyBase.New(message, inner)
		End Sub

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class

	''' <summary>
	''' Thrown when the UPDLOCK re-read of a header reports the row as locked.
	''' </summary>
	<Serializable()> Public Class OrderTemplatesDataLockedException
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

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class

	''' <summary>
	''' Thrown when a header to update or delete is missing or no longer matches its snapshot.
	''' </summary>
	<Serializable()> Public Class OrderTemplatesDataChangedException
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

		Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
		End Sub


	End Class


End Class

''' <summary>
''' What callers reach on OrderTemplatesDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IOrderTemplatesDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As OrderTemplatesDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
