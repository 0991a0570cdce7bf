Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Runtime.Serialization
Imports System.Data.SqlTypes
Imports Deklarit.Data
''' <summary>
''' Loads company-type records from the CompanyType table into a typed dataset and writes the
''' dataset's pending changes back to the table. Every public operation starts with
''' InitializeMembers, which builds a new data store and resets the per-call state; Fill,
''' FillPage and Update release that store in a Finally block. Reads by key go through
''' GetByPrimaryKey, while whole-table and paged reads go through the scan methods (start, load,
''' next, end), which copy each row into the shared row field before it is added. Update walks
''' the changed rows inside one transaction. For each row it captures the original values,
''' rechecks them under an update lock, raises CompanyTypeUpdating, runs INSERT, UPDATE or
''' DELETE, and then raises CompanyTypeUpdated. A delete is refused with a typed exception when
''' Company or Product rows still point at the type.
''' </summary>
Public Class CompanyTypeDataAdapter : Inherits MarshalByRefObject
    Implements IDataAdapter, ICompanyTypeDataAdapter
#Region "Class members declarations"
    ''' <summary>
    ''' The dataset that is filled or saved, replaced by the caller's dataset at the start of
    ''' every Fill, FillPage and Update.
    ''' </summary>
    Public CompanyTypeSet As CompanyTypeDataSet
    ''' <summary>
    ''' Passed to GetReadWriteConnection in Update. When it is Nothing at Initialize, it is
    ''' taken from the thread's named data slot "_Deklarit_Transaction".
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' The current row, shared by the load, scan and save methods. GetByPrimaryKey reads its
    ''' key and writes the found columns into it, the scan writes each fetched record into it,
    ''' and Update points it at each changed row.
    ''' </summary>
    Public rowCompanyType As CompanyTypeDataSet.CompanyTypeRow
    ''' <summary>
    ''' Nothing until GetFillParameters creates it. Once it exists, Fill(dataSet) loads only the
    ''' record whose key is the first parameter's value.
    ''' </summary>
    Public fillDataParameters As SqlClient.SqlParameter()

    ''' <summary>
    ''' Raised after each INSERT, UPDATE or DELETE statement has run, with the row and the
    ''' statement type.
    ''' </summary>
    Event CompanyTypeUpdated As CompanyTypeUpdateEventHandler
    ''' <summary>
    ''' Raised before each write statement runs and after the concurrency check, with the row
    ''' and the current statement type.
    ''' </summary>
    Event CompanyTypeUpdating As CompanyTypeUpdateEventHandler
    ''' <summary>
    ''' Set to 1 when the last keyed read or scan step found a record and to 0 otherwise. It
    ''' decides FillByCompanyTypeID's result and ends the scan loop.
    ''' </summary>
    Dim RcdFound25 As Int16
    Dim scmdbuf As String
    ''' <summary>
    ''' True when the current row is a deleted row, which sends Update to Delete instead of
    ''' UpdateCompanytype.
    ''' </summary>
    Dim _Gxremove As Boolean
    Dim dsDefault As Deklarit.Data.DataStore
    Dim resourceManager As ResourceManager

    Dim connCompanyTypeSelect1 As Deklarit.Data.ReadOnlyConnection
    Dim cmCompanyTypeSelect1 As Deklarit.Data.ReadOnlyCommand
    Dim CompanyTypeSelect1 As System.Data.IDataReader
    Dim connDefault As Deklarit.Data.ReadWriteConnection
    Dim connCompanyTypeSelect4 As Deklarit.Data.ReadOnlyConnection
    Dim cmCompanyTypeSelect4 As Deklarit.Data.ReadOnlyCommand
    Dim CompanyTypeSelect4 As System.Data.IDataReader
    ''' <summary>
    ''' Statement type of the row being saved. Insert makes the concurrency check return at
    ''' once, and the value is handed to the Updating event.
    ''' </summary>
    Dim Gx_mode As System.Data.StatementType
    Dim sMode25 As System.Data.StatementType
    ''' <summary>
    ''' The row's values as they were when loaded, compared with the database in
    ''' CheckOptimisticConcurrencyCompanytype to detect edits made by someone else in the
    ''' meantime.
    ''' </summary>
    Dim m__CompanyTypeInactiveOriginal As Object
    Dim m__CompanyTypeDescOriginal As Object
#End Region

#Region "Constructors and destructors"
    ''' <summary>
    ''' Called first by every public operation so that no state carries over from an earlier
    ''' call. The dataset made here is replaced at once by the caller's dataset, and the new
    ''' data store uses the configured connection string.
    ''' </summary>
    Private Sub InitializeMembers()
        Me.CompanyTypeSet = New CompanyTypeDataSet()
        Me.Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    End Sub

#End Region

#Region "Transaction handling functions"
    ''' <summary>
    ''' Update begins its transaction on the connection obtained for this transaction.
    ''' Initialize fills it from the thread slot only when it is still Nothing.
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

#End Region

#Region "DataAdapter functions"
    ''' <summary>
    ''' The System.Data.IDataAdapter.MissingMappingAction property is not supported in 
    ''' this implementation. Setting this property has no effect. Getting this property 
    ''' will always return System.Data.MissingMappingAction.Passthrough.  
    ''' </summary>        ''' <remarks/>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
            'The System.Data.IDataAdapter.MissingMappingAction property is not supported 
            'in this implementation.
            'Set has no effect.
        End Set
    End Property

    ''' <summary>
    ''' The System.Data.IDataAdapter.MissingSchemaAction property is not supported in 
    ''' this implementation. Setting this property has no effect. Getting this property 
    ''' will always return System.Data.MissingSchemaAction.Ignore.
    ''' </summary>        ''' <remarks/>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
            'The System.Data.IDataAdapter.MissingSchemaAction property is not supported in 
            'this implementation.
            'Set has no effect.
        End Set
    End Property

    ''' <summary>
    ''' Currently the TableMappings collection is not supported. Getting this property will 
    ''' return in a new instance of System.Data.Common.DataTableMappingCollection. Setting 
    ''' this property has no effect.
    ''' </summary>        ''' <remarks/>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            'The System.Data.IDataAdapter.TableMapping property is not supported in this 
            'implementation.
            Dim mappings As New System.Data.Common.DataTableMappingCollection()
            ' A new empty collection is returned on every get, so mappings added to it are not
            ' kept.
            Return mappings
        End Get
    End Property

    ''' <summary>
    ''' Fill the DataTable using the System.Data.DataColumnMappingCollection of 
    ''' the particular System.Data.Dataset
    ''' </summary>        ''' <param name="dataSet">The System.Data.DataSet to contain the schema information</param>
    ''' <param name="schemaType"></param>
    ''' <returns>
    '''    An array of System.Data.DataTable instances that were added to the 
    '''    given System.Data.DataSet.
    ''' </returns>
    ''' <remarks/>
    Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim adpResults(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(adpResults, 0)
        Return adpResults
    End Function
#End Region

#Region "Overloaded Fill methods"
    ''' <summary>
    ''' Reads the CompanyTypeID column and converts it to Int16. The keyed Fill it calls throws
    ''' CompanyTypeNotFoundException when no record has that key.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyTypeDataSet, ByVal dataRecord As IDataRecord) As Integer
        Return Fill(dataSet, CType(dataRecord.Item("CompanyTypeID"), Int16))
    End Function

    ''' <summary>
    ''' Same as the IDataRecord overload, but takes the key from a DataRow's CompanyTypeID
    ''' column.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyTypeDataSet, ByVal dataRecord As DataRow) As Integer
        Return Fill(dataSet, CType(dataRecord.Item("CompanyTypeID"), Int16))
    End Function

    ''' <summary>
    ''' Builds a detached row that holds only the key and lets GetByPrimaryKey fill its other
    ''' columns. The row is added to the table only when the record exists. For example, for key
    ''' 7 with no such record, RcdFound25 stays 0, nothing is added and the result is False.
    ''' </summary>
    Public Overridable Function FillByCompanyTypeID(ByVal dataSet As CompanyTypeDataSet, ByVal companyTypeID As Int16) As Boolean
        InitializeMembers()
        CompanyTypeSet = dataSet
        rowCompanyType = CompanyTypeSet.CompanyType.NewCompanyTypeRow
        rowCompanyType.CompanyTypeID = companyTypeID

        Try
            LoadTableCompanytype()
            ' Marks the loaded row Unchanged, so a later Update on the same dataset does not
            ' insert it again.
            If RcdFound25 = 1 Then
                rowCompanyType.AcceptChanges()
            End If
        Finally
            ' Disposes the data store even when the load throws.
            Cleanup()
        End Try

        'Normalize the return code , according to RowFound.
        If RcdFound25 = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Turns a False from FillByCompanyTypeID into CompanyTypeNotFoundException. It returns 1,
    ''' the one row loaded.
    ''' </summary>
    Overridable Function Fill(ByVal dataSet As CompanyTypeDataSet, ByVal companyTypeID As Int16) As Integer
        If Not FillByCompanyTypeID(dataSet, companyTypeID) Then
            Throw New CompanyTypeNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, _
                                                                 resourceManager.GetString("inex"), "CompanyType"))
        End If
        Return 1
    End Function

    Overridable Function Fill(ByVal dataSet As CompanyTypeDataSet) As Integer
        ' Once GetFillParameters has been called and its Value set, the first parameter's Value must
        ' be something that parses as a Short, otherwise an exception is thrown. A value of "12"
        ' loads only record 12.
        If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
            Return Fill(dataSet, Short.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Try
                InitializeMembers()
                CompanyTypeSet = dataSet
                Dim rowsBefore As Integer = dataSet.CompanyType.Rows.Count
                ' A start of 0 and a maxRows of -1 load the whole table in key order.
                LoadChildCompanytype(0, -1)
                dataSet.AcceptChanges()
                Return dataSet.CompanyType.Rows.Count - rowsBefore

            Finally
                Cleanup()
            End Try
        End If
        Return 0

    End Function

    ''' <summary>
    ''' Fill the DataSet using the System.Data.Common.DataTableMappingCollection 
    ''' of the particular System.Data.Dataset
    ''' </summary>        ''' <param name="dataSet">The System.Data.DataSet to contain the schema information</param>
    ''' <returns>
    '''    An array of System.Data.DataTable instances that were added to the 
    '''    given System.Data.DataSet.
    ''' </returns>        ''' <remarks/>
    Overridable Function Fill(ByVal dataSet As DataSet) As Integer
        CompanyTypeSet = TryCast(dataSet, CompanyTypeDataSet)
        If Not CompanyTypeSet Is Nothing Then
            ' A typed dataset is filled directly through the overload above.
            Return Fill(CompanyTypeSet)
        Else
            CompanyTypeSet = New CompanyTypeDataSet
            Dim rowsAdded As Integer = Fill(CompanyTypeSet)
            dataSet.Merge(CompanyTypeSet)
            Return rowsAdded
        End If
    End Function

    ''' <summary>
    ''' The IDataAdapter.Fill implementation forwards to Fill(DataSet).
    ''' </summary>
    Private Function IDataAdapterFill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill
        Return Me.Fill(CType(dataSet, DataSet))
    End Function

    ''' <summary>
    ''' The ICompanyTypeDataAdapter.Fill implementation forwards to the same Fill(DataSet).
    ''' </summary>
    Private Function ICompanyTypeDataAdapterFill(ByVal dataSet As DataSet) As Integer Implements ICompanyTypeDataAdapter.Fill
        Return Me.Fill(CType(dataSet, DataSet))
    End Function
#End Region

#Region "FillPage method"
    ''' <summary>
    ''' Fill the DataSet using the System.Data.Common.DataTableMappingCollection
    ''' of the particular System.Data.Dataset, from the StartRecord to StartRecord 
    ''' + MaxRecords
    ''' </summary>        
    ''' <param name="dataSet">The System.Data.DataSet to fill</param>        
    ''' <param name="startRow">The number of rows to skip</param>
    ''' <param name="maxRows">The maximum number of rows to load</param>
    ''' <remarks/>
    Overridable Function FillPage(ByVal dataSet As CompanyTypeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ICompanyTypeDataAdapter.FillPage
        ' Skips startRow records in CompanyTypeID order and then loads at most maxRows
        ' records; a negative maxRows loads everything. For example, startRow 20 with maxRows
        ' 10 loads the 21st to 30th records by key.
        InitializeMembers()
        CompanyTypeSet = dataSet

        Try
            LoadChildCompanytype(startRow, maxRows)
            dataSet.AcceptChanges()

        Finally
            Cleanup()
        End Try
        ' The result is always 0, not the number of rows loaded.
        Return 0
    End Function

#End Region

#Region "GetRecordCount function"
    ''' <summary>
    ''' Return the table record count, for paging purposes
    ''' </summary>
    Overridable Function GetRecordCount() As Integer
        ' InitializeMembers is needed here because it creates the data store that the count
        ' query uses.
        InitializeMembers()
        Try
            Return GetInternalRecordCount
        Finally
            Cleanup()
        End Try
    End Function

    Private Function GetInternalRecordCount() As Integer
        connCompanyTypeSelect1 = dsDefault.GetReadOnlyConnection()

        ' Runs with NOLOCK, so the count can include rows from transactions that have not
        ' committed yet.
        cmCompanyTypeSelect1 = connCompanyTypeSelect1.GetCommand("SELECT COUNT(*) FROM [CompanyType] (NOLOCK) ", False)
        CompanyTypeSelect1 = cmCompanyTypeSelect1.FetchData()
        Dim aux0 As Int32
        ' A NULL result is counted as 0.
        If CompanyTypeSelect1.IsDBNull(0) Then
            aux0 = 0
        Else
            aux0 = CompanyTypeSelect1.GetInt32(0)
        End If
        CompanyTypeSelect1.Close()
        dsDefault.CloseConnection(connCompanyTypeSelect1)
        Return aux0
    End Function
#End Region

#Region "GetFillParameters function"
    ''' <summary>
    ''' Creates a single SmallInt parameter named CompanyTypeID the first time it is called and
    ''' returns the same array afterwards. A Value the caller sets on it is then picked up by
    ''' Fill(dataSet).
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim key As New System.Data.SqlClient.SqlParameter("CompanyTypeID", System.Data.SqlDbType.SmallInt)
            fillDataParameters = New SqlClient.SqlParameter() {key}
        End If
        Return fillDataParameters
    End Function
#End Region

#Region "Overloaded Update method"
    ''' <summary>
    ''' Every changed row is written inside one transaction on the read-write connection. Any
    ''' exception rolls back all of the rows' writes and is rethrown, so either the whole batch
    ''' is saved or none of it is.
    ''' </summary>
    Overridable Function Update(ByVal dataSet As DataSet) As Integer
        Dim typedSet As CompanyTypeDataSet = CType(dataSet, CompanyTypeDataSet)
        InitializeMembers()
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
        CompanyTypeSet = typedSet
        If Not CompanyTypeSet Is Nothing Then
            Dim rowCompanyType As CompanyTypeDataSet.CompanyTypeRow
            Try
                connDefault.BeginTransaction()

                For Each rowCompanyType In CompanyTypeSet.CompanyType
                    Me.rowCompanyType = rowCompanyType
                    ' Rows with no pending change are skipped entirely.
                    If Deklarit.Data.Helpers.IsRowChanged(Me.rowCompanyType) Then
                        ' Must run before the branches below, because it sets Gx_mode,
                        ' _Gxremove and the original values that the save methods rely on.
                        ReadRowCompanytype()
                        If Me.rowCompanyType.RowState = DataRowState.Added Then
                            InsertCompanytype()
                        Else
                            ' A row that is neither added nor deleted counts as modified and
                            ' goes through UpdateCompanytype.
                            If _Gxremove Then
                                Delete()
                            Else
                                UpdateCompanytype()
                            End If
                        End If
                    End If
                Next

                connDefault.Commit()
                'Accept Changes after update
                dataSet.AcceptChanges()

            Catch e As Exception
                'rollback if anything happens.
                connDefault.Rollback()
                ' The exception that caused the rollback is passed on to the caller.
                Throw e
            Finally
                Cleanup()
            End Try
        Else
            ' Reached when no typed dataset was supplied.
            Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If
        Return 0
    End Function

    Private Function IDataAdapterUpdate(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Return Me.Update(CType(dataSet, DataSet))
    End Function

    Private Function ICompanyTypeDataAdapterUpdate(ByVal dataSet As DataSet) As Integer Implements ICompanyTypeDataAdapter.Update
        Return Me.Update(CType(dataSet, DataSet))
    End Function
#End Region

#Region "Load methods"
    ''' <summary>
    ''' The row built by FillByCompanyTypeID is added only when the keyed read found a record.
    ''' </summary>
    Private Sub LoadTableCompanytype()
        GetByPrimaryKey()
        If RcdFound25 = 1 Then
            AddRowCompanytype()
        End If
    End Sub

    Private Sub LoadRowCompanytype()
        AddRowCompanytype()
    End Sub

#End Region

#Region "ReadRow methods"
    ''' <summary>
    ''' Records the statement type and the original values for the current row. An added row has
    ''' no original version, so its current values are used, and the insert path skips the
    ''' comparison anyway. A deleted row's current values cannot be read, so the row is replaced
    ''' by a clone of its original version, and later key reads use that clone.
    ''' </summary>
    Private Sub ReadRowCompanytype()
        Gx_mode = Deklarit.Utils.Mode.FromRowState(rowCompanyType.RowState)
        If Not (rowCompanyType.RowState = DataRowState.Added) Then
            m__CompanyTypeInactiveOriginal = rowCompanyType("CompanyTypeInactive", DataRowVersion.Original)
            m__CompanyTypeDescOriginal = rowCompanyType("CompanyTypeDesc", DataRowVersion.Original)
        Else
            m__CompanyTypeInactiveOriginal = rowCompanyType("CompanyTypeInactive")
            m__CompanyTypeDescOriginal = rowCompanyType("CompanyTypeDesc")
        End If
        _Gxremove = (rowCompanyType.RowState = DataRowState.Deleted)
        If _Gxremove Then
            rowCompanyType = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowCompanyType), CompanyTypeDataSet.CompanyTypeRow)
        End If
    End Sub

#End Region

#Region "GetByPrimaryKey methods"
    ''' <summary>
    ''' Reads the record whose key is in the current row, without taking locks. On a hit it
    ''' copies the three columns into that row and sets RcdFound25 to 1; otherwise it sets
    ''' RcdFound25 to 0. The reader and connection are closed in both cases.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim connLocal As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim cmLocal As Deklarit.Data.ReadOnlyCommand

        cmLocal = connLocal.GetCommand("SELECT [CompanyTypeID], [CompanyTypeInactive], [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)

        ' Parameters are added only when the command has none, so a command that already
        ' carries them is used as it is.
        If (cmLocal.IDbCommand.Parameters.Count = 0) Then
            cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
        End If

        cmLocal.SetParameter(0, rowCompanyType("CompanyTypeID"))
        Dim CompanyTypeSelect As IDataReader = cmLocal.FetchData()

        If cmLocal.HasMoreRows Then
            RcdFound25 = 1
            rowCompanyType("CompanyTypeID") = dsDefault.Db.GetInt16(CompanyTypeSelect, 0)
            rowCompanyType("CompanyTypeInactive") = dsDefault.Db.GetBoolean(CompanyTypeSelect, 1)
            rowCompanyType("CompanyTypeDesc") = dsDefault.Db.GetString(CompanyTypeSelect, 2)
            sMode25 = Gx_mode
            Gx_mode = StatementType.Select
            Gx_mode = sMode25
        Else
            RcdFound25 = 0
        End If
        CompanyTypeSelect.Close()
        dsDefault.CloseConnection(connLocal)
    End Sub

#End Region

#Region "CheckOptimisticConcurrency methods"
    ''' <summary>
    ''' For updates and deletes, rereads the record with UPDLOCK on the transaction's
    ''' connection, so the record stays locked until commit or rollback. A lock held by someone
    ''' else raises CompanyTypeDataLockedException. A missing record or any difference from the
    ''' original values raises CompanyTypeDataChangedException. For example, a row loaded with
    ''' description "A" that someone else saved as "B" fails here, and Update rolls back.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyCompanytype()
        Dim cmLocal As Deklarit.Data.ReadWriteCommand
        If Not (Gx_mode = StatementType.Insert) Then
            cmLocal = connDefault.GetCommand("SELECT [CompanyTypeID], [CompanyTypeInactive], [CompanyTypeDesc] FROM [CompanyType] (UPDLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
            If (cmLocal.IDbCommand.Parameters.Count = 0) Then
                cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
            End If

            cmLocal.SetParameter(0, rowCompanyType("CompanyTypeID"))
            Dim CompanyTypeSelect As IDataReader = cmLocal.FetchData()

            If cmLocal.Locked Then
                CompanyTypeSelect.Close()
                Throw New CompanyTypeDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, _
                                                                        resourceManager.GetString("lock"), "CompanyType"))
            End If
            ' The Inactive flag is compared as a boxed Boolean, while the description goes
            ' through ObjectStringEquals, which accepts the object held in the original field.
            If Not cmLocal.HasMoreRows OrElse Not m__CompanyTypeInactiveOriginal.Equals(dsDefault.Db.GetBoolean(CompanyTypeSelect, 1)) _
               OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__CompanyTypeDescOriginal, dsDefault.Db.GetString(CompanyTypeSelect, 2)) Then
                CompanyTypeSelect.Close()
                Throw New CompanyTypeDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, _
                                                                        resourceManager.GetString("waschg"), "CompanyType"))
            End If
            CompanyTypeSelect.Close()
        End If
    End Sub

#End Region

#Region "Insert methods"
    'Initialize Insert Mode  
    Private Sub InsertCompanytype()
        ' Gx_mode is Insert here, so the concurrency check returns without a query. The
        ' Updating event fires before the values are read, so a handler's changes to the row
        ' are what gets written.
        CheckOptimisticConcurrencyCompanytype()
        AfterConfirmCompanytype()
        Dim CompanyTypeSelect As IDataReader
        ' Insert record
        Dim cmLocal As Deklarit.Data.ReadWriteCommand

        ' CompanyTypeID is not inserted; the database assigns it. SCOPE_IDENTITY returns it as
        ' a decimal, which is why it is read with GetDecimal and converted to Int16 before
        ' being stored in the row. For example, a new identity of 15 comes back as 15D and is
        ' stored as 15.
        cmLocal = connDefault.GetCommand("INSERT INTO [CompanyType] ([CompanyTypeInactive], [CompanyTypeDesc]) VALUES (@CompanyTypeInactive, @CompanyTypeDesc); SELECT SCOPE_IDENTITY()", False)
        If (cmLocal.IDbCommand.Parameters.Count = 0) Then
            cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeInactive", SqlDbType.Bit))
            cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeDesc", SqlDbType.VarChar, 50))
        End If

        cmLocal.SetParameter(0, rowCompanyType("CompanyTypeInactive"))
        cmLocal.SetParameter(1, rowCompanyType("CompanyTypeDesc"))
        CompanyTypeSelect = cmLocal.FetchData()

        rowCompanyType.CompanyTypeID = CType(CompanyTypeSelect.GetDecimal(0), System.Int16)
        CompanyTypeSelect.Close()

        If cmLocal.DupKey Then
        End If
        'Raise the event 
        OnCompanyTypeUpdated(New CompanyTypeEventArgs(rowCompanyType, StatementType.Insert))
        EndLevelCompanytype()
    End Sub

#End Region

#Region "Update methods"
    ' Update record 
    Private Sub UpdateCompanytype()
        Dim cmLocal As Deklarit.Data.ReadWriteCommand
        ' The concurrency check comes first so that a stale row fails before the Updating
        ' event and before the UPDATE runs.
        CheckOptimisticConcurrencyCompanytype()
        AfterConfirmCompanytype()
        ' Writes both columns from the row's current values, matched by key.
        cmLocal = connDefault.GetCommand("UPDATE [CompanyType] SET [CompanyTypeInactive]=@CompanyTypeInactive, [CompanyTypeDesc]=@CompanyTypeDesc  WHERE [CompanyTypeID] = @CompanyTypeID", False)
        If (cmLocal.IDbCommand.Parameters.Count = 0) Then
            cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeInactive", SqlDbType.Bit))
            cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeDesc", SqlDbType.VarChar, 50))
            cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
        End If
        cmLocal.SetParameter(0, rowCompanyType("CompanyTypeInactive"))
        cmLocal.SetParameter(1, rowCompanyType("CompanyTypeDesc"))
        cmLocal.SetParameter(2, rowCompanyType("CompanyTypeID"))
        cmLocal.ExecuteStmt()
        'Raise the event
        OnCompanyTypeUpdated(New CompanyTypeEventArgs(rowCompanyType, StatementType.Update))
        EndLevelCompanytype()
    End Sub

#End Region

#Region "Delete method"
    'Delete Mode
    Private Sub Delete()
        ' Setting Gx_mode to Delete makes the concurrency check run and passes Delete to the
        ' Updating handlers.
        Gx_mode = StatementType.Delete
        CheckOptimisticConcurrencyCompanytype()
        AfterConfirmCompanytype()
        Dim cmLocal As Deklarit.Data.ReadWriteCommand
        ' Delete record
        cmLocal = connDefault.GetCommand("DELETE FROM [CompanyType]  WHERE [CompanyTypeID] = @CompanyTypeID", False)
        If (cmLocal.IDbCommand.Parameters.Count = 0) Then
            cmLocal.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
        End If
        ' Lets ExecuteStmt report a foreign-key violation through ForeignKeyError, which is
        ' checked below.
        cmLocal.ErrorMask = ErrorMask.ForeignKey
        cmLocal.SetParameter(0, rowCompanyType("CompanyTypeID"))
        cmLocal.ExecuteStmt()
        If cmLocal.ForeignKeyError Then
            ' Finds which table still refers to this type and throws the matching exception,
            ' which Update's Catch turns into a rollback.
            CheckDeleteErrorsCompanytype()
        End If
        'Raise the event
        OnCompanyTypeUpdated(New CompanyTypeEventArgs(rowCompanyType, StatementType.Delete))
        ' The row is marked deleted only after the Updated event has been raised.
        rowCompanyType.Delete()
        sMode25 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelCompanytype()
        Gx_mode = sMode25
    End Sub
    ' Delete Mode Check Integrity
    Private Sub CheckDeleteErrorsCompanytype()
        ' Looks for Company rows and then Product rows that use this CompanyTypeID, without
        ' taking locks, on its own read-only connection per query. The first table with a
        ' match throws its InvalidDeleteException after the reader and connection are closed.
        ' When neither table has a match, it returns normally and Delete carries on.
        Dim connCompanySelect1 As Deklarit.Data.ReadOnlyConnection
        Dim cmCompanySelect1 As Deklarit.Data.ReadOnlyCommand
        Dim CompanySelect1 As IDataReader
        connCompanySelect1 = dsDefault.GetReadOnlyConnection()
        cmCompanySelect1 = connCompanySelect1.GetCommand("SELECT [CompanyID] FROM [Company] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
        If (cmCompanySelect1.IDbCommand.Parameters.Count = 0) Then
            cmCompanySelect1.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
        End If

        cmCompanySelect1.SetParameter(0, rowCompanyType("CompanyTypeID"))
        CompanySelect1 = cmCompanySelect1.FetchData()
        If cmCompanySelect1.HasMoreRows Then
            CompanySelect1.Close()
            dsDefault.CloseConnection(connCompanySelect1)
            Throw New CompanyInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Company"))
        End If
        CompanySelect1.Close()
        dsDefault.CloseConnection(connCompanySelect1)

        Dim connProductSelect1 As Deklarit.Data.ReadOnlyConnection
        Dim cmProductSelect1 As Deklarit.Data.ReadOnlyCommand
        Dim ProductSelect1 As IDataReader
        connProductSelect1 = dsDefault.GetReadOnlyConnection()
        cmProductSelect1 = connProductSelect1.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
        If (cmProductSelect1.IDbCommand.Parameters.Count = 0) Then
            cmProductSelect1.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
        End If

        cmProductSelect1.SetParameter(0, rowCompanyType("CompanyTypeID"))
        ProductSelect1 = cmProductSelect1.FetchData()
        If cmProductSelect1.HasMoreRows Then
            ProductSelect1.Close()
            dsDefault.CloseConnection(connProductSelect1)
            Throw New ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Product"))
        End If
        ProductSelect1.Close()
        dsDefault.CloseConnection(connProductSelect1)

    End Sub

#End Region

#Region "EndLevel method"
    Private Sub EndLevelCompanytype()
        If Not (Gx_mode = StatementType.Insert) Then
        End If
    End Sub

#End Region

#Region "Scan methods"
    ''' <summary>
    ''' Builds the scan query from the page values, with all three forms ordered by
    ''' CompanyTypeID. startRow 0 with maxRows 10 uses TOP 10. startRow 20 with maxRows 10
    ''' leaves out the first 20 keys and takes the next 10. Any negative maxRows reads the whole
    ''' table, whatever startRow is.
    ''' </summary>
    Private Sub ScanStartCompanytype(ByVal startRow As Integer, ByVal maxRows As Integer)
        connCompanyTypeSelect4 = dsDefault.GetReadOnlyConnection()
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [CompanyTypeID], [CompanyTypeInactive], [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) ORDER BY [CompanyTypeID]"
            Else
                scmdbuf = ("SELECT [CompanyTypeID], [CompanyTypeInactive], [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] IN ( SELECT TOP " & maxRows.ToString() & " [CompanyTypeID]  FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] NOT IN ( SELECT TOP " & startRow.ToString() & " [CompanyTypeID]  FROM [CompanyType] (NOLOCK) ORDER BY [CompanyTypeID]) ORDER BY [CompanyTypeID]) ORDER BY [CompanyTypeID]")
            End If
        Else
            scmdbuf = "SELECT [CompanyTypeID], [CompanyTypeInactive], [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) ORDER BY [CompanyTypeID] "
        End If
        cmCompanyTypeSelect4 = connCompanyTypeSelect4.GetCommand(scmdbuf, False)
        ' HasMoreRows is tested next without a Read call, so FetchData leaves the reader on
        ' the first record when there is one.
        CompanyTypeSelect4 = cmCompanyTypeSelect4.FetchData()
        RcdFound25 = 0
        ' Copies the first record, if any, into the row created by LoadChildCompanytype and
        ' sets RcdFound25.
        ScanLoadCompanytype()
    End Sub

    Private Sub ScanNextCompanytype()

        ' Advances the reader and stores the result in HasMoreRows, which ScanLoadCompanytype
        ' tests.
        cmCompanyTypeSelect4.HasMoreRows = CompanyTypeSelect4.Read()
        RcdFound25 = 0
        ScanLoadCompanytype()
    End Sub
    ''' <summary>
    ''' Copies the reader's current record into rowCompanyType and sets RcdFound25 to 1. When no
    ''' record is left, RcdFound25 keeps the 0 set by its caller.
    ''' </summary>
    Private Sub ScanLoadCompanytype()
        Gx_mode = StatementType.Select
        If cmCompanyTypeSelect4.HasMoreRows Then
            RcdFound25 = 1
            rowCompanyType("CompanyTypeID") = dsDefault.Db.GetInt16(CompanyTypeSelect4, 0)
            rowCompanyType("CompanyTypeInactive") = dsDefault.Db.GetBoolean(CompanyTypeSelect4, 1)
            rowCompanyType("CompanyTypeDesc") = dsDefault.Db.GetString(CompanyTypeSelect4, 2)
        End If
    End Sub

    ''' <summary>
    ''' Must run once the loop ends, since the reader and its read-only connection stay open for
    ''' the whole scan.
    ''' </summary>
    Private Sub ScanEndCompanytype()
        CompanyTypeSelect4.Close()
        dsDefault.CloseConnection(connCompanyTypeSelect4)
    End Sub

#End Region

#Region "After confirm methods"
    ''' <summary>
    ''' Raises the Updating event with the current statement type. It runs after the concurrency
    ''' check and before any write statement.
    ''' </summary>
    Private Sub AfterConfirmCompanytype()
        OnCompanyTypeUpdating(New CompanyTypeEventArgs(rowCompanyType, Gx_mode))
    End Sub

#End Region

#Region "CreateNewRow methods"
    'Create new DataRow  
    Private Sub CreateNewRowCompanytype()
        ' Creates a detached row. It joins the table only through AddRowCompanytype.
        rowCompanyType = CompanyTypeSet.CompanyType.NewCompanyTypeRow()
    End Sub

#End Region

#Region "Load Child methods"
    ''' <summary>
    ''' The row has to exist before the scan starts, because ScanStartCompanytype writes the
    ''' first record into it.
    ''' </summary>
    Private Sub LoadChildCompanytype(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowCompanytype()
        ScanStartCompanytype(startRow, maxRows)
        LoadDataCompanytype(maxRows)
    End Sub

    ''' <summary>
    ''' Adds records until the scan runs out or maxRows rows have been added. A negative maxRows
    ''' never equals the counter, so it reads to the end. For example, with 5 records and
    ''' maxRows 2, loadedCount reaches 1 and then 2, two rows are added and the loop stops. A fresh row
    ''' is created after each add, so a row is never added twice, and the last one created is
    ''' left detached.
    ''' </summary>
    Private Sub LoadDataCompanytype(ByVal maxRows As Integer)

        ' Suspends notifications, index upkeep and constraint checks while the rows are added.
        CompanyTypeSet.CompanyType.BeginLoadData()
        Dim loadedCount As Int32 = 0
        If RcdFound25 <> 0 Then
            ScanLoadCompanytype()
            While (RcdFound25 <> 0 AndAlso (loadedCount <> maxRows))
                loadedCount = loadedCount + 1
                LoadRowCompanytype()
                CreateNewRowCompanytype()
                ScanNextCompanytype()
            End While
        End If
        ScanEndCompanytype()
        ' Turns checking back on; a constraint broken by the loaded rows is reported here.
        CompanyTypeSet.CompanyType.EndLoadData()
    End Sub
    'Add the Row to the Dataset
    Private Sub AddRowCompanytype()
        ' Adds the current row to the table. The same row object cannot be added twice, which
        ' is why the load loop makes a new one after each add.
        CompanyTypeSet.CompanyType.AddCompanyTypeRow(rowCompanyType)
    End Sub

#End Region

#Region "TriggerCompanyTypeUpdated methods"

    ''' <summary>
    ''' Raises CompanyTypeUpdated with this adapter as the sender.
    ''' </summary>
    Private Sub OnCompanyTypeUpdated(ByVal e As CompanyTypeEventArgs)
        RaiseEvent CompanyTypeUpdated(Me, e)
    End Sub


    ''' <summary>
    ''' Signature shared by the Updating and Updated events.
    ''' </summary>
    Delegate Sub CompanyTypeUpdateEventHandler(ByVal sender As Object, ByVal e As CompanyTypeEventArgs)
#End Region

#Region "TriggerCompanyTypeUpdating methods"

    ''' <summary>
    ''' Raises CompanyTypeUpdating with this adapter as the sender.
    ''' </summary>
    Private Sub OnCompanyTypeUpdating(ByVal e As CompanyTypeEventArgs)
        RaiseEvent CompanyTypeUpdating(Me, e)
    End Sub

#End Region

#Region "Helper functions and methods"
    ''' <summary>
    ''' Disposes the data store. The next public call gets a new one from InitializeMembers.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub
    ''' <summary>
    ''' Resets the found flag, the delete flag, the original values and the query buffer for a
    ''' new call. The shared resource manager supplies the message formats used by the
    ''' exceptions.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        RcdFound25 = 0
        _Gxremove = False
        m__CompanyTypeInactiveOriginal = New Object
        m__CompanyTypeDescOriginal = New Object
        scmdbuf = ""
        If Transaction Is Nothing Then
            ' Picks up a transaction that was stored in the thread's "_Deklarit_Transaction"
            ' slot, so work done through this adapter can join it.
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
        End If
    End Sub

#End Region

#Region "CompanyTypeEventArgs"
    ''' <summary>
    ''' Passed to both events. It carries the row being saved and the statement type, and Row
    ''' can be set to a different row.
    ''' </summary>
    Public Class CompanyTypeEventArgs
        Inherits EventArgs
        Public _statementType As System.Data.StatementType
        Public _dataRow As CompanyTypeDataSet.CompanyTypeRow

        Public Sub New(ByVal row As CompanyTypeDataSet.CompanyTypeRow, ByVal statementType As System.Data.StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As System.Data.StatementType
            Get
                Return _statementType
            End Get
        End Property

        Public Property Row() As CompanyTypeDataSet.CompanyTypeRow
            Get
                Return _dataRow
            End Get
            Set(ByVal Value As CompanyTypeDataSet.CompanyTypeRow)
                _dataRow = Value
            End Set
        End Property
    End Class
#End Region

#Region "CompanyTypeDataExceptions"
    ''' <summary>
    ''' Thrown by the keyed Fill when no record has the requested key. The protected constructor
    ''' lets the exception be rebuilt from serialized data.
    ''' </summary>
    <Serializable()> _
    Public Class CompanyTypeNotFoundException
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

    ''' <summary>
    ''' Thrown by the concurrency check when the record is locked.
    ''' </summary>
    <Serializable()> _
    Public Class CompanyTypeDataLockedException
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

    ''' <summary>
    ''' Thrown by the concurrency check when the record is missing or its values differ from the
    ''' originals.
    ''' </summary>
    <Serializable()> _
    Public Class CompanyTypeDataChangedException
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

    ''' <summary>
    ''' Thrown by CheckDeleteErrorsCompanytype when Company rows still use the type being
    ''' deleted.
    ''' </summary>
    <Serializable()> _
    Public Class CompanyInvalidDeleteException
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

    ''' <summary>
    ''' Thrown by CheckDeleteErrorsCompanytype when Product rows still use the type being
    ''' deleted.
    ''' </summary>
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


#End Region


End Class

''' <summary>
''' What callers reach on CompanyTypeDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICompanyTypeDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As CompanyTypeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
