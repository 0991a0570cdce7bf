Imports System.Resources

''' <summary>
''' Data adapter for the CompanyContact table. Every public entry point rebuilds its working state
''' through InitializeMembers, works through the shared cursor row rowCompanyContact, and releases
''' the data store through Cleanup. Inheriting MarshalByRefObject lets code in another application
''' domain use an instance by reference. Reads run on read-only connections with NOLOCK, and writes
''' run in one transaction on connDefault. The private helpers share fields such as
''' rowCompanyContact, RcdFound19 and Gx_mode, so one instance can serve only one call at a time.
''' </summary>
Public Class CompanyContactDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter, ICompanyContactDataAdapter
	''' <summary>
	''' Typed dataset that the current call reads into or writes from. Each Fill and Update replaces
	''' it with the caller's set, so it only has meaning during a call.
	''' </summary>
	Public CompanyContactSet as CompanyContactDataSet
	''' <summary>
	''' Outer transaction that Update passes to GetReadWriteConnection. When it is unset, Initialize
	''' tries to take one from the thread's named data slot.
	''' </summary>
	Public daCurrentTransaction As IDbTransaction
	''' <summary>
	''' Cursor row shared by every private helper. Loaders fill it column by column, and writes read
	''' their parameters and the key from it. A caller must point it at the right row before calling
	''' any helper.
	''' </summary>
	Public rowCompanyContact As CompanyContactDataSet.CompanyContactRow
	''' <summary>
	''' Created on first use by GetFillParameters. Once it exists, Fill(dataSet) reads element 0 as
	''' a CompanyContactID and loads only that record.
	''' </summary>
	Public fillDataParameters() As System.Data.SqlClient.SqlParameter

  	''' <summary>
  	''' Called at the start of every public operation, because Cleanup disposes dsDefault at the end
  	''' of the previous one. It builds a fresh data store from the configured connection string
  	''' after resetting the per-call fields.
  	''' </summary>
  	Private Sub InitializeMembers()
		' Empty set that the calling method replaces with its own dataset straight afterwards.
		CompanyContactSet = New CompanyContactDataSet()

		' Resets the found flag, the captured original values and the transaction before the store
		' is built.
		Initialize()

		dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)

	End Sub

  ''' <summary>
  ''' Plain accessor for daCurrentTransaction. Initialize assigns through it when no transaction was
  ''' set.
  ''' </summary>
  Property Transaction() As IDbTransaction
	Get
		Return daCurrentTransaction
	End Get
	Set(Value as IDbTransaction)
		daCurrentTransaction = Value
	End Set
End Property

#Region "IDataAdapter methods"
	''' <summary>
	''' The setter ignores its value, so reading the property back always gives Passthrough,
	''' whatever a caller assigned.
	''' </summary>
	Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			Return MissingMappingAction.Passthrough
		End Get
		Set(Value As System.Data.MissingMappingAction)
			' Do nothing for now
		End Set
	End Property
  ''' <summary>
  ''' As with MissingMappingAction, assignments are discarded and the getter always reports Ignore.
  ''' </summary>
  Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return MissingSchemaAction.Ignore
		End Get
		Set(Value As System.Data.MissingSchemaAction)
			' Do nothing for now
		End Set
	End Property
  ''' <summary>
  ''' Each read returns a newly created empty collection, so nothing added through it is kept
  ''' between calls.
  ''' </summary>
  ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			Return new System.Data.Common.DataTableMappingCollection
		End Get
	End Property
  ''' <summary>
  ''' Makes no database access: it copies the tables already present in dataSet into an array and
  ''' returns that array, and schemaType plays no part. An empty dataset gives an upper bound of -1
  ''' and therefore a zero-length array.
  ''' </summary>
  Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim toReturn(dataSet.Tables.Count - 1) as DataTable
		dataSet.Tables.CopyTo(toReturn, 0)
		Return toReturn
	End Function

#End Region

#Region "CompanyContact Filler"
	''' <summary>
	''' Both record overloads take only the CompanyContactID column from the given record and pass
	''' it to the key overload. The lookup fails if that column is absent or cannot convert to
	''' Integer, and CompanyContactNotFoundException follows if no stored row has that key.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As CompanyContactDataSet, ByVal dataRecord As IDataRecord) as Integer
		Return Fill(dataSet, CType(dataRecord("CompanyContactID"), Integer))
	End Function
	Public Overridable Function Fill(ByVal dataSet As CompanyContactDataSet, ByVal dataRecord As DataRow) as Integer
		Return Fill(dataSet, CType(dataRecord("CompanyContactID"), Integer))
	End Function
	''' <summary>
	''' Loads one contact by primary key and reports whether it exists. The detached row built here
	''' carries only the key. GetByPrimaryKey fills its other columns, and LoadTableCompanycontact
	''' adds it to the table only on a hit, so a missing key leaves dataSet unchanged and returns
	''' False.
	''' </summary>
	Public Overridable Function FillByCompanyContactID(ByVal dataSet As CompanyContactDataSet, ByVal companyContactID as Integer) as Boolean
		InitializeMembers()
		Me.CompanyContactSet = dataSet
		rowCompanyContact = CompanyContactSet.CompanyContact.NewCompanyContactRow
		rowCompanyContact.CompanyContactID = companyContactID
		Try
			Me.LoadTableCompanycontact()
			' AcceptChanges marks the loaded row Unchanged. Otherwise the row would stay Added,
			' and a later Update would try to insert it again.
			If RcdFound19 = 1 Then
				rowCompanyContact.AcceptChanges
			End If
		Finally
			' Disposes dsDefault even when the load throws. RcdFound19 is not touched by Cleanup,
			' so it can still be tested afterwards.
			Cleanup
		End Try
		If RcdFound19 = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	' Overload FILL with all primary keys parameters
	Public Overridable Function Fill(ByVal dataSet As CompanyContactDataSet, ByVal companyContactID as Integer) as Integer
		' Turns a False result into CompanyContactNotFoundException, whose message comes from the
		' "inex" resource formatted with the table name. The Integer return value is 1, the one
		' row loaded.
		If Not FillByCompanyContactID(dataSet, companyContactID) Then
			Throw New CompanyContactNotFoundException(string.Format(System.Globalization.CultureInfo.InvariantCulture, resManager.GetString("inex"), "CompanyContact"))
		End If
		Return 1
	End Function
	''' <summary>
	''' If fillDataParameters is set, loads only the record whose key is in element 0; for example,
	''' a Value of 42 loads contact 42 or throws not found. Otherwise it loads every contact in
	''' CompanyContactID order, with startRow 0 and maxRows -1 meaning no paging.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As CompanyContactDataSet) as Integer
		if fillDataParameters IsNot Nothing AndAlso fillDataParameters(0).Value IsNot Nothing Then
			' Fails if the Value's text is not an integer.
			Return Me.Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString()))
		Else
			Try
				InitializeMembers()
				Me.CompanyContactSet = dataSet
				Dim rowsBefore As Integer = dataSet.CompanyContact.Rows.Count
				LoadChildCompanycontact(0, -1)
				dataSet.AcceptChanges
				Return dataSet.CompanyContact.Rows.Count - rowsBefore
			Finally
				Cleanup
			End Try
		  End If
		Return 0
	End Function

  ''' <summary>
  ''' Loads all contacts of one company. The detached row carries only the CompanyID, which
  ''' ScanByCompanyID binds as the query parameter. That same row object then receives the first
  ''' result and is added to the table.
  ''' </summary>
  Public Overridable Function FillByCompanyID(ByVal dataSet As CompanyContactDataSet, ByVal companyID as Integer) as Integer
		InitializeMembers()
		Me.CompanyContactSet = dataSet
		rowCompanyContact = CompanyContactSet.CompanyContact.NewCompanyContactRow
		rowCompanyContact.CompanyID = companyID
		Try
			LoadByCompanyID(0, -1)
			dataSet.AcceptChanges
		Finally
			Cleanup
		End Try
		Return 0
	End Function
	''' <summary>
	''' Paged variant of FillByCompanyID. With startRow 20 and maxRows 10 it loads the 21st to 30th
	''' contacts of the company in CompanyContactID order. A negative maxRows loads all of them, and
	''' startRow 0 uses a plain TOP query.
	''' </summary>
	Public Overridable Function FillPageByCompanyID(ByVal dataSet As CompanyContactDataSet, ByVal companyID as Integer, ByVal startRow as Integer, ByVal maxRows as Integer) as Integer
		InitializeMembers()
		Me.CompanyContactSet = dataSet
		rowCompanyContact = CompanyContactSet.CompanyContact.NewCompanyContactRow
		rowCompanyContact.CompanyID = companyID
		Try
			LoadByCompanyID(startRow, maxRows)
			dataSet.AcceptChanges
		Finally
			Cleanup
		End Try
		Return 0
	End Function
	''' <summary>
	''' Counts one company's contacts. The helper closes its own reader and connection, and Cleanup
	''' disposes the store.
	''' </summary>
	Public Overridable Function GetRecordCountByCompanyID(ByVal companyID as Integer) as Integer
		InitializeMembers()
		Try
			Return GetInternalRecordCountByCompanyID(companyID)
		Finally
			Cleanup
		End Try
	End Function
	Private Function GetInternalRecordCountByCompanyID(ByVal companyID as Integer) As Integer
	connCompanyContactSelect1 = dsDefault.GetReadOnlyConnection()
		Dim toReturn as Integer
		CompanyContactSelect1 = Nothing
		Try
			' NOLOCK reads without shared locks, so the count can include rows that other
			' transactions have not yet committed.
			cmCompanyContactSelect1 = connCompanyContactSelect1.GetCommand("SELECT COUNT(*) FROM [CompanyContact] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
              ' The parameter is added only to an empty collection, so a command that GetCommand
              ' returns with its parameter already present does not get a second one.
              If cmCompanyContactSelect1.IDbCommand.Parameters.Count = 0 Then cmCompanyContactSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyID", System.Data.SqlDbType.Int))
        cmCompanyContactSelect1.SetParameter(0, CType(companyID, Object))
            CompanyContactSelect1 = cmCompanyContactSelect1.FetchData()
            ' COUNT(*) returns a number even when no row matches, so a company without contacts
            ' gives 0. The DBNull test also maps a null result to 0.
            If CompanyContactSelect1.IsDBNull(0) Then
                toReturn = 0
            Else
                toReturn = CompanyContactSelect1.GetInt32(0)
			End If
		Finally
			If CompanyContactSelect1 IsNot Nothing Then CompanyContactSelect1.Close
			dsDefault.CloseConnection(connCompanyContactSelect1)
		End Try

    Return toReturn
  End Function

#End Region
#Region "IDataAdapter methods"
  ''' <summary>
  ''' Entry point for IDataAdapter. A typed CompanyContactDataSet is filled in place through
  ''' Fill(CompanyContactDataSet), so fillDataParameters decides between loading one record and
  ''' loading all rows. Any other DataSet gets the rows of a new typed set merged into it.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) as Integer Implements IDataAdapter.Fill, ICompanyContactDataAdapter.Fill
		Me.CompanyContactSet = TryCast(dataSet, CompanyContactDataSet)
		If Me.CompanyContactSet isnot Nothing  Then
			Return Fill(Me.CompanyContactSet)
		Else
			Me.CompanyContactSet = new CompanyContactDataSet()
			Dim rowsAdded As Integer = Fill(Me.CompanyContactSet)
			dataSet.Merge(Me.CompanyContactSet)
			Return rowsAdded
		End If
  End Function
#End Region

#Region "CompanyContact Page Filler"
  ''' <summary>
  ''' Loads one page of all contacts. Paging works as in FillPageByCompanyID, without the company
  ''' filter. startRow 0 with maxRows 0 produces TOP 0 and an empty table.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As CompanyContactDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) as Integer Implements ICompanyContactDataAdapter.FillPage
    InitializeMembers()
    Me.CompanyContactSet = dataSet
    Try
      Me.LoadChildCompanycontact(startRow, maxRows)
      dataSet.AcceptChanges
    Finally
      Cleanup
    End Try
			Return 0
  End Function

	#Region "CompanyContact Record Count"
	''' <summary>
	''' Counts all contacts. Like GetRecordCountByCompanyID, it closes its own reader and connection,
	''' and Cleanup disposes the store.
	''' </summary>
	Public Overridable Function GetRecordCount() as Integer
		InitializeMembers()
		Try
			Return GetInternalRecordCount()
		Finally
			Cleanup
		End Try
  End Function
  Private Function GetInternalRecordCount() As Integer
		connCompanyContactSelect2 = dsDefault.GetReadOnlyConnection()
		Dim toReturn as Integer
		CompanyContactSelect2 = Nothing
		Try
			' Same NOLOCK count as the per-company version, but without a WHERE clause and
			' therefore without parameters.
			cmCompanyContactSelect2 = connCompanyContactSelect2.GetCommand("SELECT COUNT(*) FROM [CompanyContact] (NOLOCK) ", False)
              
            CompanyContactSelect2 = cmCompanyContactSelect2.FetchData()
            If CompanyContactSelect2.IsDBNull(0) Then
                toReturn = 0
            Else
                toReturn = CompanyContactSelect2.GetInt32(0)
			End If
		Finally
			If CompanyContactSelect2 IsNot Nothing Then CompanyContactSelect2.Close
			dsDefault.CloseConnection(connCompanyContactSelect2)
		End Try

    Return toReturn
  End Function

#End Region

  ' Data Adapter GetFillParameters
  Public Overridable Function GetFillParameters() as IDataParameter() Implements IDataAdapter.GetFillParameters
	  ' Creates a one-element parameter array on the first call and returns that same array
	  ' afterwards. A caller sets Value on element 0, and the next Fill(dataSet) then loads that
	  ' key.
	  If fillDataParameters Is Nothing Then fillDataParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("CompanyContactID", SqlDbType.Int)}
	  Return fillDataParameters
  End Function

#End Region

#Region "CompanyContact Update"

  ''' <summary>
  ''' Writes every changed row of the CompanyContact table in one transaction. Each row is routed to
  ''' insert, delete or update according to its RowState, and rows with no pending change are
  ''' skipped. Any exception rolls everything back and is rethrown. AcceptChanges and Commit run
  ''' only after all rows succeed, and the return value is always 0.
  ''' </summary>
  Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Update, ICompanyContactDataAdapter.Update
		Dim typedSet As CompanyContactDataSet = CType(dataSet, CompanyContactDataSet)
		InitializeMembers
		' Binds the write connection to daCurrentTransaction before the local BeginTransaction.
		Me.connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
		Me.CompanyContactSet = typedSet
		if Me.CompanyContactSet isnot Nothing Then
			Try		    
				connDefault.BeginTransaction

				' Rows are written in table order. Every write helper reads rowCompanyContact, so
				' it is assigned first.
				For Each row As CompanyContactDataSet.CompanyContactRow in CompanyContactSet.CompanyContact
					Me.rowCompanyContact = row
          If Deklarit.Data.Helpers.IsRowChanged(rowCompanyContact) Then
            ' Must run before the dispatch below. It sets Gx_mode, captures the original values
            ' used by the concurrency check, and sets _Gxremove, swapping in a clone when the row
            ' is deleted.
            ReadRowCompanycontact()
            ' Added rows are handled first, Deleted rows are recognised through _Gxremove, and all
            ' remaining changed rows go to update.
            If rowCompanyContact.RowState = DataRowState.Added Then
              InsertCompanycontact()
            ElseIf _Gxremove Then
              Delete()
            Else
              UpdateCompanycontact()
            End If
          End If
				Next
				' AcceptChanges clears the pending state so the dataset matches what was
				' committed. Rows marked Deleted leave the table at this point.
				connDefault.Commit
				dataSet.AcceptChanges
			Catch e As Exception
				connDefault.Rollback

        Throw e
      Finally
				Cleanup()
			End Try      
		Else
			' Reached only when dataSet is Nothing, because CType throws for a dataset of another
			' type.
			Cleanup()
			Throw New ArgumentException(resManager.GetString("nulldset"))
		End If
    Return 0
  End Function

  ''' <summary>
  ''' Fetches the record for the key in the cursor row and adds the row to the table only on a hit.
  ''' RcdFound19 is left for the caller to inspect.
  ''' </summary>
  Private Sub LoadTableCompanycontact()
		GetByPrimaryKey()
		If RcdFound19 = 1 Then
			AddRowCompanycontact()
		End if
	End Sub

''' <summary>
''' Used by the scan loop to add the filled cursor row to the table before a new row is created for
''' the next record.
''' </summary>
Private Sub LoadRowCompanycontact()
	AddRowCompanycontact()
End Sub
''' <summary>
''' Prepares rowCompanyContact for a write. It derives Gx_mode from RowState and passes the
''' call-back date through ResetMillisecondsObject. It stores each column's pre-edit value in an
''' m__...Original field for CheckOptimisticConcurrencyCompanycontact.
''' </summary>
Private Sub ReadRowCompanycontact()
Gx_mode = Deklarit.Utils.Mode.FromRowState(rowCompanyContact.RowState)
 ' A deleted row's current values cannot be read or written, so the date step is skipped for it.
 If rowCompanyContact.RowState<>DataRowState.Deleted		Then
	rowCompanyContact.Item("CompanyContactAnotherCallDateTime") = Deklarit.Utils.DateTimeUtil.ResetMillisecondsObject(rowCompanyContact.Item("CompanyContactAnotherCallDateTime"))
 End If
 ' TRACKING CONCURRENCY VALUES
If rowCompanyContact.RowState<>DataRowState.Added Then
	' Modified and Deleted rows supply their Original version, which holds the values as they were
	' loaded.
	Me.m__CompanyContactSundayOriginal = rowCompanyContact.Item("CompanyContactSunday", DataRowVersion.Original)
	Me.m__CompanyContactMondayOriginal = rowCompanyContact.Item("CompanyContactMonday", DataRowVersion.Original)
	Me.m__CompanyContactTuesdayOriginal = rowCompanyContact.Item("CompanyContactTuesday", DataRowVersion.Original)
	Me.m__CompanyContactWednesdayOriginal = rowCompanyContact.Item("CompanyContactWednesday", DataRowVersion.Original)
	Me.m__CompanyContactThursdayOriginal = rowCompanyContact.Item("CompanyContactThursday", DataRowVersion.Original)
	Me.m__CompanyContactFridayOriginal = rowCompanyContact.Item("CompanyContactFriday", DataRowVersion.Original)
	Me.m__CompanyContactSaturdayOriginal = rowCompanyContact.Item("CompanyContactSaturday", DataRowVersion.Original)
	Me.m__CompanyContactCompletedOriginal = rowCompanyContact.Item("CompanyContactCompleted", DataRowVersion.Original)
	Me.m__CompanyContactInactiveOriginal = rowCompanyContact.Item("CompanyContactInactive", DataRowVersion.Original)
	Me.m__CompanyContactFirstNameOriginal = rowCompanyContact.Item("CompanyContactFirstName", DataRowVersion.Original)
	Me.m__CompanyContactLastNameOriginal = rowCompanyContact.Item("CompanyContactLastName", DataRowVersion.Original)
	Me.m__CompanyContactNoOriginal = rowCompanyContact.Item("CompanyContactNo", DataRowVersion.Original)
	Me.m__CompanyFaxNoOriginal = rowCompanyContact.Item("CompanyFaxNo", DataRowVersion.Original)
	Me.m__CompanyContactMobileOriginal = rowCompanyContact.Item("CompanyContactMobile", DataRowVersion.Original)
	Me.m__CompanyEmailOriginal = rowCompanyContact.Item("CompanyEmail", DataRowVersion.Original)
	Me.m__CompanyContactCallTimeOriginal = rowCompanyContact.Item("CompanyContactCallTime", DataRowVersion.Original)
	Me.m__CompanyContactAnotherCallDateTimeOriginal = rowCompanyContact.Item("CompanyContactAnotherCallDateTime", DataRowVersion.Original)
	Me.m__CompanyIDOriginal = rowCompanyContact.Item("CompanyID", DataRowVersion.Original)
Else
	' Added rows have no Original version, so their current values are stored instead. The
	' concurrency check skips inserts in any case.
	Me.m__CompanyContactSundayOriginal = rowCompanyContact.Item("CompanyContactSunday")
	Me.m__CompanyContactMondayOriginal = rowCompanyContact.Item("CompanyContactMonday")
	Me.m__CompanyContactTuesdayOriginal = rowCompanyContact.Item("CompanyContactTuesday")
	Me.m__CompanyContactWednesdayOriginal = rowCompanyContact.Item("CompanyContactWednesday")
	Me.m__CompanyContactThursdayOriginal = rowCompanyContact.Item("CompanyContactThursday")
	Me.m__CompanyContactFridayOriginal = rowCompanyContact.Item("CompanyContactFriday")
	Me.m__CompanyContactSaturdayOriginal = rowCompanyContact.Item("CompanyContactSaturday")
	Me.m__CompanyContactCompletedOriginal = rowCompanyContact.Item("CompanyContactCompleted")
	Me.m__CompanyContactInactiveOriginal = rowCompanyContact.Item("CompanyContactInactive")
	Me.m__CompanyContactFirstNameOriginal = rowCompanyContact.Item("CompanyContactFirstName")
	Me.m__CompanyContactLastNameOriginal = rowCompanyContact.Item("CompanyContactLastName")
	Me.m__CompanyContactNoOriginal = rowCompanyContact.Item("CompanyContactNo")
	Me.m__CompanyFaxNoOriginal = rowCompanyContact.Item("CompanyFaxNo")
	Me.m__CompanyContactMobileOriginal = rowCompanyContact.Item("CompanyContactMobile")
	Me.m__CompanyEmailOriginal = rowCompanyContact.Item("CompanyEmail")
	Me.m__CompanyContactCallTimeOriginal = rowCompanyContact.Item("CompanyContactCallTime")
	Me.m__CompanyContactAnotherCallDateTimeOriginal = rowCompanyContact.Item("CompanyContactAnotherCallDateTime")
	Me.m__CompanyIDOriginal = rowCompanyContact.Item("CompanyID")
End If
'  Clone original DataRow before delete to send complete key      
_Gxremove = (rowCompanyContact.RowState = DataRowState.Deleted)
' For a deleted row the cursor is replaced by a clone built from its Original version, so the
' DELETE and the reference check can read CompanyContactID. From here on, rowCompanyContact points
' at that clone rather than at the table's own row.
If _Gxremove Then
	rowCompanyContact = DirectCast(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowCompanyContact), CompanyContactDataSet.CompanyContactRow)
End If


End Sub
''' <summary>
''' Runs only after an insert or update has reported a foreign key error. It checks whether the
''' referenced Company exists. If it is missing, CompanyForeignKeyNotFoundException names Company;
''' if it exists, the generic ForeignKeyNotFoundException with the "refinterror" message is thrown.
''' Either way the write ends in an exception, which Update turns into a rollback.
''' </summary>
Private Sub CheckIntegrityErrorsCompanycontact()
	Dim connCompanyContactRelated1 As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
			Dim cmCompanyContactRelated1 As Deklarit.Data.ReadOnlyCommand = connCompanyContactRelated1.GetCommand("SELECT [CompanyID] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
              If cmCompanyContactRelated1.IDbCommand.Parameters.Count = 0 Then cmCompanyContactRelated1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyID", System.Data.SqlDbType.Int))
        cmCompanyContactRelated1.SetParameter(0, CType(rowCompanyContact.Item("CompanyID"), Object))
            Dim CompanyContactRelated1 As IDataReader = cmCompanyContactRelated1.FetchData()
			' HasMoreRows is False when the query returned nothing, meaning no Company has this
			' CompanyID.
			If (Not cmCompanyContactRelated1.HasMoreRows) Then
					CompanyContactRelated1.Close
	    ' The reader and connection are closed before the throw, so this path leaves neither open.
	    dsDefault.CloseConnection(connCompanyContactRelated1)
	    Throw new CompanyForeignKeyNotFoundException(string.Format(System.Globalization.CultureInfo.InvariantCulture, resManager.GetString("inex"), "Company"))
	  End If
		CompanyContactRelated1.Close()

    dsDefault.CloseConnection(connCompanyContactRelated1)

		Throw New ForeignKeyNotFoundException(resManager.GetString("refinterror"))
End Sub

''' <summary>
''' Reads one record by the key already in rowCompanyContact and copies each column into that row by
''' ordinal. The ordinals 0 to 18 used below must follow the SELECT list, so a change to the column
''' list means renumbering them. Sets RcdFound19 to 1 or 0 for the callers.
''' </summary>
Private Sub GetByPrimaryKey()
  Dim connGetByPrimaryKey As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()		
	Dim cmGetByPrimaryKey As Deklarit.Data.ReadOnlyCommand = connGetByPrimaryKey.GetCommand("SELECT [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID ", False)
              If cmGetByPrimaryKey.IDbCommand.Parameters.Count = 0 Then cmGetByPrimaryKey.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactID", System.Data.SqlDbType.Int))
          cmGetByPrimaryKey.SetParameter(0, CType(rowCompanyContact.Item("CompanyContactID"), Object))
          		
      Dim CompanyContactSelect4 As IDataReader = cmGetByPrimaryKey.FetchData()
			If cmGetByPrimaryKey.HasMoreRows Then
			  RcdFound19 = 1
				rowCompanyContact.Item("CompanyContactID") = dsDefault.Db.GetInt32(CompanyContactSelect4, 0)
				rowCompanyContact.Item("CompanyContactSunday") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 1)
				rowCompanyContact.Item("CompanyContactMonday") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 2)
				rowCompanyContact.Item("CompanyContactTuesday") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 3)
				rowCompanyContact.Item("CompanyContactWednesday") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 4)
				rowCompanyContact.Item("CompanyContactThursday") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 5)
				rowCompanyContact.Item("CompanyContactFriday") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 6)
				rowCompanyContact.Item("CompanyContactSaturday") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 7)
				rowCompanyContact.Item("CompanyContactCompleted") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 8)
				rowCompanyContact.Item("CompanyContactInactive") = dsDefault.Db.GetBoolean(CompanyContactSelect4, 9)
				rowCompanyContact.Item("CompanyContactFirstName") = dsDefault.Db.GetString(CompanyContactSelect4, 10)
				rowCompanyContact.Item("CompanyContactLastName") = dsDefault.Db.GetString(CompanyContactSelect4, 11)
				rowCompanyContact.Item("CompanyContactNo") = dsDefault.Db.GetString(CompanyContactSelect4, 12)
				rowCompanyContact.Item("CompanyFaxNo") = dsDefault.Db.GetString(CompanyContactSelect4, 13)
				rowCompanyContact.Item("CompanyContactMobile") = dsDefault.Db.GetString(CompanyContactSelect4, 14)
				rowCompanyContact.Item("CompanyEmail") = dsDefault.Db.GetString(CompanyContactSelect4, 15)
				rowCompanyContact.Item("CompanyContactCallTime") = dsDefault.Db.GetString(CompanyContactSelect4, 16)
				rowCompanyContact.Item("CompanyContactAnotherCallDateTime") = dsDefault.Db.GetDateTime(CompanyContactSelect4, 17)
				rowCompanyContact.Item("CompanyID") = dsDefault.Db.GetInt32(CompanyContactSelect4, 18)
			  sMode19 = Gx_mode
			  Gx_mode = StatementType.Select
			  Gx_mode = sMode19
		  Else
        RcdFound19 = 0

			End If
			CompanyContactSelect4.Close()
			
      dsDefault.CloseConnection(connGetByPrimaryKey)
End Sub

''' <summary>
''' Re-reads the stored record under UPDLOCK on the write connection, inside the transaction, and
''' compares every column with the values captured by ReadRowCompanycontact. If the command reports
''' Locked, it throws CompanyContactDataLockedException. A missing row or any difference throws
''' CompanyContactDataChangedException; for example, that happens if CompanyContactCompleted went
''' from False to True in the database after this row was loaded. Inserts are skipped because there
''' is no stored record to compare.
''' </summary>
Private Sub CheckOptimisticConcurrencyCompanycontact()
	' There is no need to check concurrency for order 0
	#If Not GXLVL0 Then
		If Gx_mode <> StatementType.Insert Then
				' UPDLOCK holds the row until the transaction ends, so no other writer can change
				' it between this check and the following UPDATE or DELETE.
				Dim cmOptimisticConcurrency as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("SELECT [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (UPDLOCK) WHERE [CompanyContactID] = @CompanyContactID ", False)
	            If cmOptimisticConcurrency.IDbCommand.Parameters.Count = 0 Then cmOptimisticConcurrency.IDbCommand.Parameters.Add(new System.Data.SqlClient.SqlParameter("@CompanyContactID", System.Data.SqlDbType.Int))
	        cmOptimisticConcurrency.SetParameter(0, CType(rowCompanyContact.Item("CompanyContactID"), Object))
	            Dim currentCompanyContact As IDataReader = cmOptimisticConcurrency.FetchData()
		  If cmOptimisticConcurrency.Locked Then
		    currentCompanyContact.Close
		    Throw new CompanyContactDataLockedException(string.Format(System.Globalization.CultureInfo.InvariantCulture, resManager.GetString("lock"), "CompanyContact"))
		  End If
		  ' _Condition carries a mismatch found in one block into the next. This lets the long
		  ' comparison be split over four conditions while it still behaves as a single OR.
		  _Condition = false
         	' A missing row (HasMoreRows False) counts as a change. OrElse stops evaluation before
         	' any Get call reads from the empty reader.
         	If (Not cmOptimisticConcurrency.HasMoreRows) OrElse (Not m__CompanyContactSundayOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 1))) OrElse (Not m__CompanyContactMondayOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 2))) OrElse (Not m__CompanyContactTuesdayOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 3))) OrElse (Not m__CompanyContactWednesdayOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 4))) OrElse (Not m__CompanyContactThursdayOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 5))) Then 
		      _Condition = true
		  End If
         	' Strings are compared with ObjectStringEquals. Booleans and CompanyID use Equals on
         	' the boxed original values.
         	If _Condition OrElse (Not m__CompanyContactFridayOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 6))) OrElse (Not m__CompanyContactSaturdayOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 7))) OrElse (Not m__CompanyContactCompletedOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 8))) OrElse (Not m__CompanyContactInactiveOriginal.Equals(dsDefault.Db.GetBoolean(currentCompanyContact, 9))) OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyContactFirstNameOriginal,dsDefault.Db.GetString(currentCompanyContact, 10))) Then 
		      _Condition = true
		  End If
         	If _Condition OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyContactLastNameOriginal,dsDefault.Db.GetString(currentCompanyContact, 11))) OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyContactNoOriginal,dsDefault.Db.GetString(currentCompanyContact, 12))) OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyFaxNoOriginal,dsDefault.Db.GetString(currentCompanyContact, 13))) OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyContactMobileOriginal,dsDefault.Db.GetString(currentCompanyContact, 14))) OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyEmailOriginal,dsDefault.Db.GetString(currentCompanyContact, 15))) Then 
		      _Condition = true
		  End If
         	' Last block: a mismatch here, or one carried in through _Condition, closes the reader
         	' and throws. The date comparison goes through ObjectDateTimeEquals.
         	If _Condition OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyContactCallTimeOriginal,dsDefault.Db.GetString(currentCompanyContact, 16))) OrElse (Not Deklarit.Utils.DateTimeUtil.ObjectDateTimeEquals(m__CompanyContactAnotherCallDateTimeOriginal,dsDefault.Db.GetDateTime(currentCompanyContact, 17))) OrElse (Not m__CompanyIDOriginal.Equals(dsDefault.Db.GetInt32(currentCompanyContact, 18))) Then
		    currentCompanyContact.Close
		    Throw new CompanyContactDataChangedException(string.Format(System.Globalization.CultureInfo.InvariantCulture, resManager.GetString("waschg"), "CompanyContact"))
		  End If
		  ' Closes the reader on the success path. The write connection stays open for the
		  ' statement that follows.
		  currentCompanyContact.Close
		End If
	#End If
End Sub

''' <summary>
''' Inserts the cursor row and writes the database-assigned identity back into CompanyContactID. The
''' order is: concurrency check (which does nothing for inserts), Updating event, INSERT, foreign
''' key check, Updated event. An Updating handler therefore sees the row before its key is assigned.
''' </summary>
Private Sub InsertCompanycontact()
	CheckOptimisticConcurrencyCompanycontact()
	AfterConfirmCompanycontact()
	' CompanyContactID is absent from the column list because the database generates it.
	' SCOPE_IDENTITY returns the identity created by this INSERT in the same scope, unaffected by
	' identities produced in triggers.
	Dim cmInsertCompanycontact as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("INSERT INTO [CompanyContact] ([CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID]) VALUES (@CompanyContactSunday, @CompanyContactMonday, @CompanyContactTuesday, @CompanyContactWednesday, @CompanyContactThursday, @CompanyContactFriday, @CompanyContactSaturday, @CompanyContactCompleted, @CompanyContactInactive, @CompanyContactFirstName, @CompanyContactLastName, @CompanyContactNo, @CompanyFaxNo, @CompanyContactMobile, @CompanyEmail, @CompanyContactCallTime, @CompanyContactAnotherCallDateTime, @CompanyID); SELECT SCOPE_IDENTITY()", False)
  	 	' SetParameter binds by position, so the order of these parameters must match indexes 0 to
  	 	' 17 below. The VarChar sizes fix the parameter lengths at 50, 15 and 10 characters.
  	 	If cmInsertCompanycontact.IDbCommand.Parameters.Count = 0 Then
		  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactSunday", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactMonday", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactTuesday", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactWednesday", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactThursday", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactFriday", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactSaturday", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactCompleted", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactInactive", System.Data.SqlDbType.Bit))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactFirstName", System.Data.SqlDbType.VarChar,50))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactLastName", System.Data.SqlDbType.VarChar,50))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactNo", System.Data.SqlDbType.VarChar,15))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyFaxNo", System.Data.SqlDbType.VarChar,15))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactMobile", System.Data.SqlDbType.VarChar,15))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyEmail", System.Data.SqlDbType.VarChar,50))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactCallTime", System.Data.SqlDbType.VarChar,10))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactAnotherCallDateTime", System.Data.SqlDbType.DateTime))
			  			cmInsertCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyID", System.Data.SqlDbType.Int))
			  	End If
	' With this mask, a foreign key violation is reported through the ForeignKeyError flag tested
	' below rather than thrown from FetchData.
	cmInsertCompanycontact.ErrorMask = Deklarit.Data.ErrorMask.MaskForeignKeyError
	cmInsertCompanycontact.SetParameter(0, CType(rowCompanyContact.Item("CompanyContactSunday"), Object))
	cmInsertCompanycontact.SetParameter(1, CType(rowCompanyContact.Item("CompanyContactMonday"), Object))
	cmInsertCompanycontact.SetParameter(2, CType(rowCompanyContact.Item("CompanyContactTuesday"), Object))
	cmInsertCompanycontact.SetParameter(3, CType(rowCompanyContact.Item("CompanyContactWednesday"), Object))
	cmInsertCompanycontact.SetParameter(4, CType(rowCompanyContact.Item("CompanyContactThursday"), Object))
	cmInsertCompanycontact.SetParameter(5, CType(rowCompanyContact.Item("CompanyContactFriday"), Object))
	cmInsertCompanycontact.SetParameter(6, CType(rowCompanyContact.Item("CompanyContactSaturday"), Object))
	cmInsertCompanycontact.SetParameter(7, CType(rowCompanyContact.Item("CompanyContactCompleted"), Object))
	cmInsertCompanycontact.SetParameter(8, CType(rowCompanyContact.Item("CompanyContactInactive"), Object))
	cmInsertCompanycontact.SetParameter(9, CType(rowCompanyContact.Item("CompanyContactFirstName"), Object))
	cmInsertCompanycontact.SetParameter(10, CType(rowCompanyContact.Item("CompanyContactLastName"), Object))
	cmInsertCompanycontact.SetParameter(11, CType(rowCompanyContact.Item("CompanyContactNo"), Object))
	cmInsertCompanycontact.SetParameter(12, CType(rowCompanyContact.Item("CompanyFaxNo"), Object))
	cmInsertCompanycontact.SetParameter(13, CType(rowCompanyContact.Item("CompanyContactMobile"), Object))
	cmInsertCompanycontact.SetParameter(14, CType(rowCompanyContact.Item("CompanyEmail"), Object))
	cmInsertCompanycontact.SetParameter(15, CType(rowCompanyContact.Item("CompanyContactCallTime"), Object))
	cmInsertCompanycontact.SetParameterDateTimeObject(16, CType(rowCompanyContact.Item("CompanyContactAnotherCallDateTime"), Object))
	cmInsertCompanycontact.SetParameter(17, CType(rowCompanyContact.Item("CompanyID"), Object))
	Dim CompanyContactInsert3 As IDataReader = cmInsertCompanycontact.FetchData()
            If Not cmInsertCompanycontact.ForeignKeyError AndAlso Not cmInsertCompanycontact.DupKey Then
          ' SCOPE_IDENTITY comes back as a decimal, hence GetDecimal and the Int32 conversion.
          ' Assigning it replaces whatever key the caller's row held, so the new key is visible
          ' after Update returns.
          rowCompanyContact.CompanyContactID = Convert.ToInt32(CompanyContactInsert3.GetDecimal(0))
					CompanyContactInsert3.Close
            End If
	If cmInsertCompanycontact.DupKey Then
	End If
	' Only a reported foreign key error leads to the diagnostic query, and that query always ends
	' in an exception.
	If cmInsertCompanycontact.ForeignKeyError Then
					CheckIntegrityErrorsCompanycontact
	End If
	' Raised after the statement but before Commit. A handler may therefore see a change that is
	' still rolled back if a later row fails.
	OnCompanyContactUpdated(New CompanyContactEventArgs(rowCompanyContact, StatementType.Insert))
		EndLevelCompanycontact
End Sub

''' <summary>
''' Follows the same sequence as insert, but here the concurrency check is active: the row is
''' compared with the database under UPDLOCK before the UPDATE rewrites every column. The statement
''' is keyed by CompanyContactID, which is parameter 18 and last in the collection.
''' </summary>
Private Sub UpdateCompanycontact()
	CheckOptimisticConcurrencyCompanycontact()
	AfterConfirmCompanycontact()
	Dim cmUpdateCompanycontact as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("UPDATE [CompanyContact] SET [CompanyContactSunday]=@CompanyContactSunday, [CompanyContactMonday]=@CompanyContactMonday, [CompanyContactTuesday]=@CompanyContactTuesday, [CompanyContactWednesday]=@CompanyContactWednesday, [CompanyContactThursday]=@CompanyContactThursday, [CompanyContactFriday]=@CompanyContactFriday, [CompanyContactSaturday]=@CompanyContactSaturday, [CompanyContactCompleted]=@CompanyContactCompleted, [CompanyContactInactive]=@CompanyContactInactive, [CompanyContactFirstName]=@CompanyContactFirstName, [CompanyContactLastName]=@CompanyContactLastName, [CompanyContactNo]=@CompanyContactNo, [CompanyFaxNo]=@CompanyFaxNo, [CompanyContactMobile]=@CompanyContactMobile, [CompanyEmail]=@CompanyEmail, [CompanyContactCallTime]=@CompanyContactCallTime, [CompanyContactAnotherCallDateTime]=@CompanyContactAnotherCallDateTime, [CompanyID]=@CompanyID  WHERE [CompanyContactID] = @CompanyContactID", False)
  	 	If cmUpdateCompanycontact.IDbCommand.Parameters.Count = 0 Then
		  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactSunday", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactMonday", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactTuesday", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactWednesday", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactThursday", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactFriday", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactSaturday", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactCompleted", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactInactive", System.Data.SqlDbType.Bit))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactFirstName", System.Data.SqlDbType.VarChar,50))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactLastName", System.Data.SqlDbType.VarChar,50))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactNo", System.Data.SqlDbType.VarChar,15))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyFaxNo", System.Data.SqlDbType.VarChar,15))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactMobile", System.Data.SqlDbType.VarChar,15))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyEmail", System.Data.SqlDbType.VarChar,50))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactCallTime", System.Data.SqlDbType.VarChar,10))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactAnotherCallDateTime", System.Data.SqlDbType.DateTime))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyID", System.Data.SqlDbType.Int))
			  			cmUpdateCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactID", System.Data.SqlDbType.Int))
			  	End If
	cmUpdateCompanycontact.ErrorMask = Deklarit.Data.ErrorMask.MaskForeignKeyError
	cmUpdateCompanycontact.SetParameter(0, CType(rowCompanyContact.Item("CompanyContactSunday"), Object))
	cmUpdateCompanycontact.SetParameter(1, CType(rowCompanyContact.Item("CompanyContactMonday"), Object))
	cmUpdateCompanycontact.SetParameter(2, CType(rowCompanyContact.Item("CompanyContactTuesday"), Object))
	cmUpdateCompanycontact.SetParameter(3, CType(rowCompanyContact.Item("CompanyContactWednesday"), Object))
	cmUpdateCompanycontact.SetParameter(4, CType(rowCompanyContact.Item("CompanyContactThursday"), Object))
	cmUpdateCompanycontact.SetParameter(5, CType(rowCompanyContact.Item("CompanyContactFriday"), Object))
	cmUpdateCompanycontact.SetParameter(6, CType(rowCompanyContact.Item("CompanyContactSaturday"), Object))
	cmUpdateCompanycontact.SetParameter(7, CType(rowCompanyContact.Item("CompanyContactCompleted"), Object))
	cmUpdateCompanycontact.SetParameter(8, CType(rowCompanyContact.Item("CompanyContactInactive"), Object))
	cmUpdateCompanycontact.SetParameter(9, CType(rowCompanyContact.Item("CompanyContactFirstName"), Object))
	cmUpdateCompanycontact.SetParameter(10, CType(rowCompanyContact.Item("CompanyContactLastName"), Object))
	cmUpdateCompanycontact.SetParameter(11, CType(rowCompanyContact.Item("CompanyContactNo"), Object))
	cmUpdateCompanycontact.SetParameter(12, CType(rowCompanyContact.Item("CompanyFaxNo"), Object))
	cmUpdateCompanycontact.SetParameter(13, CType(rowCompanyContact.Item("CompanyContactMobile"), Object))
	cmUpdateCompanycontact.SetParameter(14, CType(rowCompanyContact.Item("CompanyEmail"), Object))
	cmUpdateCompanycontact.SetParameter(15, CType(rowCompanyContact.Item("CompanyContactCallTime"), Object))
	cmUpdateCompanycontact.SetParameterDateTimeObject(16, CType(rowCompanyContact.Item("CompanyContactAnotherCallDateTime"), Object))
	cmUpdateCompanycontact.SetParameter(17, CType(rowCompanyContact.Item("CompanyID"), Object))
	cmUpdateCompanycontact.SetParameter(18, CType(rowCompanyContact.Item("CompanyContactID"), Object))
	' Uses ExecuteStmt because an UPDATE returns no result set, unlike the insert with its SELECT
	' SCOPE_IDENTITY.
	cmUpdateCompanycontact.ExecuteStmt()	
	If cmUpdateCompanycontact.ForeignKeyError Then
					CheckIntegrityErrorsCompanycontact
	End If
	' As with inserts, the Updated event fires while the transaction is still open.
	OnCompanyContactUpdated(New CompanyContactEventArgs(rowCompanyContact, StatementType.Update))
		EndLevelCompanycontact
End Sub

''' <summary>
''' Removes the record whose key is in the cloned cursor row. Gx_mode is forced to Delete, so the
''' concurrency check runs and the Updating event reports a delete. A foreign key error from the
''' DELETE means other rows still reference the contact, and CheckDeleteErrorsCompanycontact looks
''' into it.
''' </summary>
Private Sub Delete()
		Gx_mode = StatementType.Delete
	CheckOptimisticConcurrencyCompanycontact()
	AfterConfirmCompanycontact()
	Dim cmDeleteCompanycontact as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("DELETE FROM [CompanyContact]  WHERE [CompanyContactID] = @CompanyContactID", False)
  	 	If cmDeleteCompanycontact.IDbCommand.Parameters.Count = 0 Then
		  			cmDeleteCompanycontact.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactID", System.Data.SqlDbType.Int))
			  	End If
	cmDeleteCompanycontact.ErrorMask = Deklarit.Data.ErrorMask.MaskForeignKeyError
	cmDeleteCompanycontact.SetParameter(0, CType(rowCompanyContact.Item("CompanyContactID"), Object))
	cmDeleteCompanycontact.ExecuteStmt()	
	If cmDeleteCompanycontact.ForeignKeyError Then
					CheckDeleteErrorsCompanycontact
	End If
	OnCompanyContactUpdated(New CompanyContactEventArgs(rowCompanyContact, StatementType.Delete))
	rowCompanyContact.Delete()
	sMode19 = Gx_mode
	Gx_mode = StatementType.Delete
  	EndLevelCompanycontact
  	Gx_mode = sMode19
End Sub

''' <summary>
''' Looks for CallTransaction rows that point at this contact. If one exists, the delete fails with
''' CallTransactionInvalidDeleteException and the "del" message. If none is found, the method
''' returns without error and Delete goes on to raise its Updated event.
''' </summary>
Private Sub CheckDeleteErrorsCompanycontact()
	Dim connCompanyContactRelated1 As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
			Dim cmCompanyContactRelated1 As Deklarit.Data.ReadOnlyCommand = connCompanyContactRelated1.GetCommand("SELECT [CallTransactionID] FROM [CallTransaction] (NOLOCK) WHERE [CompanyContactID] = @CompanyContactID ", False)
              If cmCompanyContactRelated1.IDbCommand.Parameters.Count = 0 Then cmCompanyContactRelated1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyContactID", System.Data.SqlDbType.Int))
        cmCompanyContactRelated1.SetParameter(0, CType(rowCompanyContact.Item("CompanyContactID"), Object))
            Dim CompanyContactRelated1 As IDataReader = cmCompanyContactRelated1.FetchData()
			If cmCompanyContactRelated1.HasMoreRows Then
				CompanyContactRelated1.Close()
				dsDefault.CloseConnection(connCompanyContactRelated1)
				Throw New CallTransactionInvalidDeleteException(string.Format(resManager.GetString("del"), "CallTransaction"))
			End If
			CompanyContactRelated1.Close()

    dsDefault.CloseConnection(connCompanyContactRelated1)
End Sub

Private Sub EndLevelCompanycontact()
	#If Not GXLVL0 Then
	If Gx_mode <> StatementType.Insert Then
	End If
	#End If
End Sub

''' <summary>
''' Builds the per-company query in one of three shapes and opens the reader, leaving the first
''' record, if any, in rowCompanyContact. A negative maxRows returns every row, and startRow 0 uses
''' TOP maxRows. Otherwise the inner TOP startRow subquery lists the keys to skip and the middle TOP
''' maxRows takes the next ones; for example, startRow 20 and maxRows 10 skip the first 20 keys and
''' return the 21st to 30th.
''' </summary>
Private Sub ScanByCompanyID(ByVal startRow As Integer, ByVal maxRows As Integer)
	connCompanyContactSelect5 = dsDefault.GetReadOnlyConnection()
	If maxRows >= 0 Then
		If (startRow = 0) Then
			scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (NOLOCK) WHERE [CompanyID] = @CompanyID ORDER BY [CompanyContactID]"
		Else
			scmdbuf = "SELECT [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (NOLOCK) WHERE [CompanyContactID] IN ( SELECT TOP " & maxRows.ToString() & " [CompanyContactID]  FROM [CompanyContact] (NOLOCK) WHERE [CompanyID] = @CompanyID AND [CompanyContactID] NOT IN ( SELECT TOP " & startRow.ToString() & " [CompanyContactID]  FROM [CompanyContact] (NOLOCK) WHERE [CompanyID] = @CompanyID ORDER BY [CompanyContactID]) ORDER BY [CompanyContactID]) ORDER BY [CompanyContactID]"
		End If
	Else
		scmdbuf = "SELECT [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (NOLOCK) WHERE [CompanyID] = @CompanyID ORDER BY [CompanyContactID] "
	End If
	cmCompanyContactSelect5 = connCompanyContactSelect5.GetCommand(scmdbuf, False)
	' Only one parameter is added because every query shape refers to @CompanyID by name, even the
	' paged text where it appears twice.
	If cmCompanyContactSelect5.IDbCommand.Parameters.Count = 0 Then cmCompanyContactSelect5.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyID", System.Data.SqlDbType.Int))			
	cmCompanyContactSelect5.SetParameter(0, CType(rowCompanyContact.Item("CompanyID"), Object))
	CompanyContactSelect5 = cmCompanyContactSelect5.FetchData()
	' Cleared so that ScanLoadCompanycontact alone decides, from HasMoreRows, whether a first
	' record exists.
	RcdFound19 = 0
	ScanLoadCompanycontact
End Sub
''' <summary>
''' Uses the same three query shapes as ScanByCompanyID, without the company filter and therefore
''' without parameters. Results are always in CompanyContactID order, so consecutive pages do not
''' overlap while the table is unchanged.
''' </summary>
Private Sub ScanStartCompanycontact(ByVal startRow AS Integer, ByVal maxRows AS Integer)
  connCompanyContactSelect5 = dsDefault.GetReadOnlyConnection()		
	If maxRows >= 0 Then
		If (startRow = 0) Then
			scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (NOLOCK) ORDER BY [CompanyContactID]"
		Else
			scmdbuf = "SELECT [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (NOLOCK) WHERE [CompanyContactID] IN ( SELECT TOP " & maxRows.ToString() & " [CompanyContactID]  FROM [CompanyContact] (NOLOCK) WHERE [CompanyContactID] NOT IN ( SELECT TOP " & startRow.ToString() & " [CompanyContactID]  FROM [CompanyContact] (NOLOCK) ORDER BY [CompanyContactID]) ORDER BY [CompanyContactID]) ORDER BY [CompanyContactID]"
		End If
	Else
		scmdbuf = "SELECT [CompanyContactID], [CompanyContactSunday], [CompanyContactMonday], [CompanyContactTuesday], [CompanyContactWednesday], [CompanyContactThursday], [CompanyContactFriday], [CompanyContactSaturday], [CompanyContactCompleted], [CompanyContactInactive], [CompanyContactFirstName], [CompanyContactLastName], [CompanyContactNo], [CompanyFaxNo], [CompanyContactMobile], [CompanyEmail], [CompanyContactCallTime], [CompanyContactAnotherCallDateTime], [CompanyID] FROM [CompanyContact] (NOLOCK) ORDER BY [CompanyContactID] "
	End If
	cmCompanyContactSelect5 = connCompanyContactSelect5.GetCommand(scmdbuf, False)
	CompanyContactSelect5 = cmCompanyContactSelect5.FetchData()
	RcdFound19 = 0
	ScanLoadCompanycontact
End Sub
''' <summary>
''' Advances the reader and stores the outcome in HasMoreRows. ScanLoadCompanycontact then uses that
''' flag to set RcdFound19 and fill the row.
''' </summary>
Private Sub ScanNextCompanycontact()
		cmCompanyContactSelect5.HasMoreRows = CompanyContactSelect5.Read()
	RcdFound19 = 0
	ScanLoadCompanycontact
End Sub
''' <summary>
''' Copies the reader's current record into rowCompanyContact by ordinals 0 to 18, which match the
''' SELECT lists of both scan methods, and sets RcdFound19 to 1. At the end of the data it leaves
''' the row untouched and RcdFound19 at the 0 each caller set beforehand.
''' </summary>
Private Sub ScanLoadCompanycontact()
    Gx_mode = StatementType.Select
	If cmCompanyContactSelect5.HasMoreRows Then
		RcdFound19 = 1
		rowCompanyContact.Item("CompanyContactID") = dsDefault.Db.GetInt32(CompanyContactSelect5, 0)
  	rowCompanyContact.Item("CompanyContactSunday") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 1)
  	rowCompanyContact.Item("CompanyContactMonday") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 2)
  	rowCompanyContact.Item("CompanyContactTuesday") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 3)
  	rowCompanyContact.Item("CompanyContactWednesday") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 4)
  	rowCompanyContact.Item("CompanyContactThursday") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 5)
  	rowCompanyContact.Item("CompanyContactFriday") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 6)
  	rowCompanyContact.Item("CompanyContactSaturday") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 7)
  	rowCompanyContact.Item("CompanyContactCompleted") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 8)
  	rowCompanyContact.Item("CompanyContactInactive") = dsDefault.Db.GetBoolean(CompanyContactSelect5, 9)
  	rowCompanyContact.Item("CompanyContactFirstName") = dsDefault.Db.GetString(CompanyContactSelect5, 10)
  	rowCompanyContact.Item("CompanyContactLastName") = dsDefault.Db.GetString(CompanyContactSelect5, 11)
  	rowCompanyContact.Item("CompanyContactNo") = dsDefault.Db.GetString(CompanyContactSelect5, 12)
  	rowCompanyContact.Item("CompanyFaxNo") = dsDefault.Db.GetString(CompanyContactSelect5, 13)
  	rowCompanyContact.Item("CompanyContactMobile") = dsDefault.Db.GetString(CompanyContactSelect5, 14)
  	rowCompanyContact.Item("CompanyEmail") = dsDefault.Db.GetString(CompanyContactSelect5, 15)
  	rowCompanyContact.Item("CompanyContactCallTime") = dsDefault.Db.GetString(CompanyContactSelect5, 16)
  	rowCompanyContact.Item("CompanyContactAnotherCallDateTime") = dsDefault.Db.GetDateTime(CompanyContactSelect5, 17)
  	rowCompanyContact.Item("CompanyID") = dsDefault.Db.GetInt32(CompanyContactSelect5, 18)
	End If
End Sub

''' <summary>
''' Closes the reader and its read-only connection. LoadDataCompanycontact calls it even when
''' nothing was read.
''' </summary>
Private Sub ScanEndCompanycontact()
	CompanyContactSelect5.Close()
	dsDefault.CloseConnection(connCompanyContactSelect5)			
End Sub


''' <summary>
''' Raises CompanyContactUpdating with the current Gx_mode before the SQL statement runs. Parameters
''' are read from rowCompanyContact after this point, so a handler's edits to the row are written. A
''' handler that throws aborts the whole Update through its rollback.
''' </summary>
Private Sub AfterConfirmCompanycontact()
OnCompanyContactUpdating(New CompanyContactEventArgs(rowCompanyContact, Gx_mode))
End Sub

#Region "CompanyContact RowCreator"
''' <summary>
''' Each loaded record needs a row of its own, because refilling a row already added to the table
''' would overwrite that row.
''' </summary>
Private Sub  CreateNewRowCompanycontact()
		rowCompanyContact = CompanyContactSet.CompanyContact.NewCompanyContactRow()
End Sub

#End Region


#Region "CompanyContact Child Loader"
''' <summary>
''' Starts an unfiltered scan into a fresh row and hands over to the shared loading loop.
''' </summary>
Private Sub LoadChildCompanycontact(ByVal startRow As Integer, ByVal maxRows As Integer)
	CreateNewRowCompanycontact()
  ScanStartCompanycontact(startRow, maxRows)
  LoadDataCompanycontact(maxRows)
End Sub

''' <summary>
''' Loading loop shared by both scan paths. While a record is found and fewer than maxRows have been
''' taken, it adds the filled row, creates the next one and advances the reader. loadedCount starts
''' at 0 and can never equal a negative maxRows, so -1 loads everything, while maxRows 10 stops
''' after the tenth row even if more remain. The row created after the last add is never added.
''' BeginLoadData and EndLoadData suspend notifications and constraint checks around the adds.
''' </summary>
Private Sub LoadDataCompanycontact(ByVal maxRows As Integer)
	Dim loadedCount as Integer
	CompanyContactSet.CompanyContact.BeginLoadData()
	loadedCount = 0
	If RcdFound19 <> 0 Then
		' Reloads the current record into the row; the scan start already did the same, so the
		' values do not change.
		ScanLoadCompanycontact()
		Do While RcdFound19<>0 AndAlso loadedCount <> maxRows
			loadedCount = loadedCount + 1
      LoadRowCompanycontact()
			CreateNewRowCompanycontact()
      ScanNextCompanycontact()
    Loop
	End If
  ' Runs after the loop whether or not anything matched, so the reader and connection are closed
  ' on every normal exit.
  ScanEndCompanycontact()
	CompanyContactSet.CompanyContact.EndLoadData()
End Sub

''' <summary>
''' Company-filtered counterpart of LoadChildCompanycontact. No new row is created because the
''' caller's row holds the CompanyID used as the query parameter.
''' </summary>
Private Sub LoadByCompanyID(ByVal startRow As Integer, ByVal maxRows As Integer)
	ScanByCompanyID(startRow, maxRows)
  LoadDataCompanycontact(maxRows)
End Sub
#End Region


''' <summary>
''' Adds the cursor row to the typed table. The row must be detached and belong to this table, which
''' holds for rows made with NewCompanyContactRow.
''' </summary>
Private Sub AddRowCompanycontact()
  CompanyContactSet.CompanyContact.AddCompanyContactRow(rowCompanyContact)
End Sub

#End Region

#Region "CompanyContact Events"

  ''' <summary>
  ''' Raised after each successful INSERT, UPDATE or DELETE statement and before the transaction
  ''' commits. The event arguments carry the row and the statement type.
  ''' </summary>
  Public Event CompanyContactUpdated As CompanyContactUpdateEventHandler

  Private Sub OnCompanyContactUpdated(e As CompanyContactEventArgs)
    RaiseEvent CompanyContactUpdated(Me, e)
  End Sub

  ''' <summary>
  ''' Raised before each write statement. The event arguments carry Gx_mode, which
  ''' ReadRowCompanycontact derived from RowState, except for deletes, where Delete forces the
  ''' Delete type.
  ''' </summary>
  Public Event CompanyContactUpdating As CompanyContactUpdateEventHandler

  Private Sub OnCompanyContactUpdating(e As CompanyContactEventArgs)
    RaiseEvent CompanyContactUpdating(Me, e)
  End Sub

#End Region

#Region "Cleanup"

  ''' <summary>
  ''' Disposes the data store created by InitializeMembers. Every fill and Update ends here, so the
  ''' next operation must call InitializeMembers before it touches dsDefault.
  ''' </summary>
  Protected Sub Cleanup()
    dsDefault.Dispose()
  End Sub

#End Region

#Region "Class Initializers"
  ''' <summary>
  ''' Resets every per-call field to a neutral value. The m__...Original fields each get a new
  ''' Object, which compares Equal to no database value. ReadRowCompanycontact overwrites them
  ''' before any concurrency check reads them.
  ''' </summary>
  Private Sub Initialize()
	resManager = Deklarit.Utils.ResourceManager.Instance	

    RcdFound19 = 0
_Gxremove = false
        m__CompanyContactSundayOriginal = New Object()
        m__CompanyContactMondayOriginal = New Object()
        m__CompanyContactTuesdayOriginal = New Object()
        m__CompanyContactWednesdayOriginal = New Object()
        m__CompanyContactThursdayOriginal = New Object()
        m__CompanyContactFridayOriginal = New Object()
        m__CompanyContactSaturdayOriginal = New Object()
        m__CompanyContactCompletedOriginal = New Object()
        m__CompanyContactInactiveOriginal = New Object()
        m__CompanyContactFirstNameOriginal = New Object()
        m__CompanyContactLastNameOriginal = New Object()
        m__CompanyContactNoOriginal = New Object()
        m__CompanyFaxNoOriginal = New Object()
        m__CompanyContactMobileOriginal = New Object()
        m__CompanyEmailOriginal = New Object()
        m__CompanyContactCallTimeOriginal = New Object()
        m__CompanyContactAnotherCallDateTimeOriginal = New Object()
        m__CompanyIDOriginal = New Object()
  _Condition = false
  scmdbuf = ""

    ' A Transaction that is already assigned is kept. Otherwise the value in the thread's
    ' "_Deklarit_Transaction" slot is used, and that value is Nothing if the slot was never set.
    If Transaction is Nothing Then
        Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
    End If

  End Sub
#End Region

#Region "Class Data Members"
  ''' <summary>
  ''' 1 after the last read found a record, 0 otherwise. The fill methods and the loading loop test
  ''' it.
  ''' </summary>
  Private RcdFound19 as Short 
	''' <summary>
	''' SQL text assembled by the two scan methods before GetCommand.
	''' </summary>
	Private scmdbuf as String 
    ''' <summary>
    ''' True while the row being written was Deleted; it routes that row to Delete in Update.
    ''' </summary>
    Private _Gxremove as Boolean
  ''' <summary>
  ''' Running OR that links the four concurrency comparison blocks.
  ''' </summary>
  Private _Condition as Boolean
		''' <summary>
		''' Created for each operation by InitializeMembers and disposed by Cleanup.
		''' </summary>
		Private dsDefault As Deklarit.Data.DataStore 
				Private resManager As ResourceManager
    Private connCompanyContactSelect1 As Deklarit.Data.ReadOnlyConnection
				Private cmCompanyContactSelect1 As Deklarit.Data.ReadOnlyCommand
			Private CompanyContactSelect1 As IDataReader 		
		Private connCompanyContactSelect2 As Deklarit.Data.ReadOnlyConnection
				Private cmCompanyContactSelect2 As Deklarit.Data.ReadOnlyCommand
			Private CompanyContactSelect2 As IDataReader 		
			''' <summary>
			''' Write connection of the current Update. INSERT, UPDATE, DELETE and the UPDLOCK read
			''' all share it and its transaction, while the reference checks open separate read-only
			''' connections.
			''' </summary>
			Private connDefault As Deklarit.Data.ReadWriteConnection 
		''' <summary>
		''' Shared by both scan methods, ScanNextCompanycontact and ScanEndCompanycontact, so only
		''' one scan can be open at a time.
		''' </summary>
		Private connCompanyContactSelect5 As Deklarit.Data.ReadOnlyConnection
				Private cmCompanyContactSelect5 As Deklarit.Data.ReadOnlyCommand
			Private CompanyContactSelect5 As IDataReader 		
		''' <summary>
		''' Statement type of the current row. It is set from RowState in ReadRowCompanycontact, to
		''' Select during scans and to Delete in Delete. It decides whether the concurrency check
		''' runs and is passed to the Updating event.
		''' </summary>
		Private Gx_mode as StatementType 
	Private        sMode19 As StatementType

            ''' <summary>
            ''' Pre-edit column values that ReadRowCompanycontact captures for each row and
            ''' CheckOptimisticConcurrencyCompanycontact compares. They are typed Object so they can
            ''' also hold a DBNull taken from the row.
            ''' </summary>
            Private m__CompanyContactSundayOriginal As Object
        Private m__CompanyContactMondayOriginal As Object
        Private m__CompanyContactTuesdayOriginal As Object
        Private m__CompanyContactWednesdayOriginal As Object
        Private m__CompanyContactThursdayOriginal As Object
        Private m__CompanyContactFridayOriginal As Object
        Private m__CompanyContactSaturdayOriginal As Object
        Private m__CompanyContactCompletedOriginal As Object
        Private m__CompanyContactInactiveOriginal As Object
        Private m__CompanyContactFirstNameOriginal As Object
        Private m__CompanyContactLastNameOriginal As Object
        Private m__CompanyContactNoOriginal As Object
        Private m__CompanyFaxNoOriginal As Object
        Private m__CompanyContactMobileOriginal As Object
        Private m__CompanyEmailOriginal As Object
        Private m__CompanyContactCallTimeOriginal As Object
        Private m__CompanyContactAnotherCallDateTimeOriginal As Object
        Private m__CompanyIDOriginal As Object

#End Region

#Region "CompanyContact CustomEventArgs"

  ''' <summary>
  ''' Payload for both events: the row being written and the kind of statement. Setting Row changes
  ''' only this arguments object, not the adapter's rowCompanyContact.
  ''' </summary>
  Public Class CompanyContactEventArgs : Inherits EventArgs
      Public _statementType As StatementType
      Public _dataRow As CompanyContactDataSet.CompanyContactRow
    Public Sub New(row as CompanyContactDataSet.CompanyContactRow, statementType as StatementType)
			_dataRow = row
			_statementType = statementType
    End Sub

    Public ReadOnly Property StatementType As StatementType
      Get
        Return _statementType
      End Get
    End Property

    Public Property Row As CompanyContactDataSet.CompanyContactRow
      Get
        Return _dataRow
      End Get
			Set(Value as CompanyContactDataSet.CompanyContactRow) 
			  _dataRow = Value
			End Set
    End Property
  End Class


#End Region

#Region "CompanyContact Exception Classes"

		''' <summary>
		''' Thrown by the key-based Fill when no contact has the requested key. The protected
		''' constructor taking SerializationInfo supports deserialization of the Serializable type.
		''' </summary>
		<Serializable()> Public Class CompanyContactNotFoundException
				inherits Deklarit.DataNotFoundException
		  Sub New()
		  End Sub
		  Sub New(message As String)
	      MyBase.New(message)
		  End Sub
			Sub New(message as String, inner as exception)
		    MyBase.New(message, inner)
		  End Sub
		  Protected Sub New(info As system.runtime.serialization.SerializationInfo, context As system.runtime.serialization.StreamingContext)
		    MyBase.New(info, context)
		  End Sub
		End Class
	''' <summary>
	''' Thrown when a written row's CompanyID matches no Company record.
	''' </summary>
	<Serializable()> Public Class CompanyForeignKeyNotFoundException
		  inherits Deklarit.ForeignKeyNotFoundException
		  Sub New()
		  End Sub
		  Sub New(message As String)
		    MyBase.New(message)
		  End Sub
		  Sub New(message as String, inner as exception)
		    MyBase.New(message, inner)
		  End Sub
	  Protected Sub New(info As system.runtime.serialization.SerializationInfo, context As system.runtime.serialization.StreamingContext)
	    MyBase.New(info, context)
	  End Sub
	  End Class
	''' <summary>
	''' Generic foreign key failure, raised by CheckIntegrityErrorsCompanycontact when the Company
	''' exists. It has the same name as its base, so the base must be written with its Deklarit
	''' namespace; inside this class the short name means this nested type.
	''' </summary>
	<Serializable()> Public Class ForeignKeyNotFoundException
		  inherits Deklarit.ForeignKeyNotFoundException
		  Sub New()
		  End Sub
		  Sub New(message As String)
		    MyBase.New(message)
		  End Sub
		  Sub New(message as String, inner as exception)
		    MyBase.New(message, inner)
		  End Sub
	  Protected Sub New(info As system.runtime.serialization.SerializationInfo, context As system.runtime.serialization.StreamingContext)
	    MyBase.New(info, context)
	  End Sub
	  End Class
	''' <summary>
	''' Thrown when the UPDLOCK read reports the row as locked. Update has rolled back by the time a
	''' caller sees it.
	''' </summary>
	<Serializable()> Public Class CompanyContactDataLockedException
			Inherits Deklarit.DataLockedException
		  Sub New()
		  End Sub
		  Sub New(message as String)
	      MyBase.New(message)
	    End Sub
	    Sub New(message as String, inner as exception)
	      MyBase.New(message, inner)
	    End Sub  
	    Protected Sub New(info As system.runtime.serialization.SerializationInfo, context As system.runtime.serialization.StreamingContext)
	      MyBase.New(info, context)
	    End Sub
	  End Class
	''' <summary>
	''' Thrown when the stored record is gone or differs from the captured original values. The
	''' whole Update has been rolled back by the time a caller sees it.
	''' </summary>
	<Serializable()> Public Class CompanyContactDataChangedException
			Inherits Deklarit.DataChangedException
		  Sub New()
		  End Sub
		  Sub New(message as String)
	      MyBase.New(message)
	    End Sub
	    Sub New(message as String, inner as exception)
	      MyBase.New(message, inner)
	    End Sub  
	    Protected Sub New(info As system.runtime.serialization.SerializationInfo, context As system.runtime.serialization.StreamingContext)
	      MyBase.New(info, context)
	    End Sub
	  End Class
	''' <summary>
	''' Thrown when CallTransaction rows that reference the contact block its delete.
	''' </summary>
	<Serializable()> Public Class CallTransactionInvalidDeleteException
	    Inherits Deklarit.InvalidDeleteException
	    Sub New()
	    End Sub
	    Sub New(message as String)
	      MyBase.New(message)
	    End Sub
	    Sub New(message as String, inner as exception)
	      MyBase.New(message, inner)
	    End Sub  
	    Protected Sub New(info As system.runtime.serialization.SerializationInfo, context As system.runtime.serialization.StreamingContext)
	      MyBase.New(info, context)
	    End Sub
	  End Class

#End Region

#Region "CompanyContact Delegate for CustomEventArgs"

  ''' <summary>
  ''' Handler signature for both the Updating and the Updated event, with the adapter instance
  ''' passed as sender.
  ''' </summary>
  Public Delegate Sub CompanyContactUpdateEventHandler(sender as Object, _
    e as CompanyContactEventArgs)

#End Region


End Class

''' <summary>
''' What callers reach on CompanyContactDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICompanyContactDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As CompanyContactDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
