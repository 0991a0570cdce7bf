Option Strict Off
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Utils
Imports System.Resources
Imports System.Globalization
Imports System.Threading
Imports Deklarit.Data
Imports System.Runtime.Serialization

''' <summary>
''' Moves freight carrier rows between a typed FreightCompanyDataSet and SQL Server through a
''' Deklarit DataStore that each public call rebuilds and disposes. The Fill overloads,
''' FillByFreightCompanyID and FillPage run a SELECT and copy each record through the shared
''' rowFreightCompany field into the set's table. They then call AcceptChanges so the loaded rows
''' count as unchanged. Update opens one read-write transaction and handles each changed row in
''' turn: it captures the row's original values, checks them against the database under an update
''' lock, raises FreightCompanyUpdating, runs the INSERT, UPDATE or DELETE, and raises
''' FreightCompanyUpdated. The current row, Gx_mode, RcdFound47 and the open paging reader are
''' instance fields, so an instance must serve one call at a time.
''' </summary>
Public Class FreightCompanyDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter
    Implements IFreightCompanyDataAdapter

    '***
    '*** Public members visible from business layer.
    '***
	
	Public FreightCompanySet As FreightCompanyDataSet
    ''' <summary>
    ''' Becomes the transaction of the read-write connection in Update. When it is Nothing,
    ''' Initialize fills it from the current thread's named data slot.
    ''' </summary>
    Public daCurrentTransaction As System.Data.IDbTransaction 
    ''' <summary>
    ''' The row being loaded or written. Every load and write step reads and writes this shared
    ''' field rather than taking a parameter, so calls must not overlap on one instance.
    ''' </summary>
    Public rowFreightCompany As FreightCompanyDataSet.FreightCompanyRow
    ''' <summary>
    ''' Stays Nothing until GetFillParameters is called. Once set, Fill(FreightCompanyDataSet) loads
    ''' only the carrier whose ID is in its first entry.
    ''' </summary>
    Public fillDataParameters As System.Data.SqlClient.SqlParameter()


    '***
    '*** Public instance methods and properties.
    '***

    Private Sub InitializeMembers()
        ' Every public operation starts here, so each call gets fresh state and a new DataStore
        ' even though Cleanup disposed the previous one. Callers that pass a DataSet replace this
        ' placeholder set straight afterwards.
        FreightCompanySet = New FreightCompanyDataSet
        Initialize()
        ' Nothing opens a connection here. Connections are taken from this store later, per query
        ' or per Update.
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    End Sub

    ' Deklarit, instance properties begin
    Public Property Transaction() As IDbTransaction Implements IFreightCompanyDataAdapter.Transaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property
    ' Deklarit, instance properties end


    '***    
    '*** IDataAdapter implementation.
    '***

    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements IFreightCompanyDataAdapter.MissingMappingAction
        Get
            ' The getter always reports Passthrough. The setter ignores the assigned value, so
            ' mapping behaviour cannot be changed through this adapter.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property
    ''' <summary>
    ''' As above, the value is fixed at Ignore and assignments have no effect.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IFreightCompanyDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property
    ''' <summary>
    ''' Each read returns a new empty collection, so mappings added to it are never seen by Fill or
    ''' Update.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements IFreightCompanyDataAdapter.TableMappings
        Get
            Return New System.Data.Common.DataTableMappingCollection
        End Get
    End Property
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements IFreightCompanyDataAdapter.FillSchema
        ' Build an array of datatables. Add one extra position to the array to
        ' be able to manipulate and enlarge the array easily. Tables get added
        ' to the array using the Tables properties (all tables + 1 position),
        ' then the Automatic Collection Resizing behaviour is used to add the
        ' Pending data table.
        Dim dataTables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(dataTables, 0)

        Return dataTables
    End Function
    Public Overridable Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet, ByVal dataRecord As IDataRecord) As Integer Implements IFreightCompanyDataAdapter.Fill
        ' Only the FreightCompanyID column of the record is used. The carrier is reloaded from the
        ' database by that key, and the call throws if no carrier has that key.
        Return Fill(dataSet, CInt(dataRecord.Item("FreightCompanyID")))
    End Function
    Public Overridable Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet, ByVal dataRecord As DataRow) As Integer Implements IFreightCompanyDataAdapter.Fill
        Return Fill(dataSet, CInt(dataRecord.Item("FreightCompanyID")))
    End Function
    Public Overridable Function FillByFreightCompanyID(ByVal dataSet As FreightCompanyDataSet, ByVal freightCompanyID As Integer) As Boolean Implements IFreightCompanyDataAdapter.FillByFreightCompanyID
		InitializeMembers()
		' The caller's set replaces the one InitializeMembers created, so the new row below is
		' built from and added to the caller's table.
		Me.FreightCompanySet = dataSet

        ' Set the rows to the value of the identifier.
        rowFreightCompany = FreightCompanySet.FreightCompany.NewFreightCompanyRow
		' Only the key is set. GetByPrimaryKey reads the key from this row and, on a hit, fills
		' the remaining columns into the same row.
		rowFreightCompany.FreightCompanyID = freightCompanyID

        ' Execute SELECT and the following INSERT statements.
        Try
            LoadTableFreightcompany()
            ' Accepting changes marks the just-added row Unchanged, so a later Update on the same
            ' set does not send it back as an INSERT.
            If RcdFound47 = 1 Then
                rowFreightCompany.AcceptChanges()
            End If
        Finally
            ' No resource allocation should occur in LoadTableGXX().
            ' Therefore, there is no need to implement cleanup.
            Me.Cleanup()
        End Try
        ' RcdFound47 was left at 1 by GetByPrimaryKey on a hit and at 0 on a miss. A miss leaves
        ' the table untouched and returns False instead of throwing.
        If (RcdFound47 = 0) Then
            Return (False)
        End If

        Return (True)
    End Function
    Public Overridable Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet, ByVal freightCompanyID As Integer) As Integer Implements IFreightCompanyDataAdapter.Fill
		' Turns the Boolean miss of FillByFreightCompanyID into FreightCompanyNotFoundException.
		' The message is the "inex" resource formatted with the table name.
		If Not FillByFreightCompanyID(dataSet, freightCompanyID) Then
            Throw New FreightCompanyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "FreightCompany"))
        End If

        ' Returns 1 on success, the one row loaded.
        Return 1
    End Function
    Public Overridable Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet) As Integer Implements IFreightCompanyDataAdapter.Fill
        If Not (fillDataParameters Is Nothing) AndAlso Not (fillDataParameters(0).Value Is Nothing) Then
            ' The parameter's Value is turned to text and parsed, so it must hold something whose
            ' string form is a valid Integer.
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Try
                InitializeMembers()
                Me.FreightCompanySet = dataSet

                ' Execute SELECT and INSERT statements for a level.
                Dim rowsBefore As Integer = dataSet.FreightCompany.Rows.Count
                LoadChildFreightcompany(0, -1)
                dataSet.AcceptChanges()
                Return dataSet.FreightCompany.Rows.Count - rowsBefore
            Finally

                ' No resource allocation should occur p in LoadChildXX().
                ' Therefore, there is no need to implement cleanup.
                Me.Cleanup()
            End Try
        End If

        Return 0
    End Function
    Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IFreightCompanyDataAdapter.Fill
        ' A typed set is filled in place. Any other DataSet is served through a temporary typed
        ' set whose rows are then merged in.
        Me.FreightCompanySet = TryCast(dataSet, FreightCompanyDataSet)
        If Not Me.FreightCompanySet Is Nothing Then
            Return Fill(Me.FreightCompanySet)
        Else
            Me.FreightCompanySet = New FreightCompanyDataSet
            Dim rowsLoaded As Integer = Fill(Me.FreightCompanySet)
            ' Merge copies the loaded carrier rows into the caller's untyped set. The return value
            ' is the number of rows loaded either way.
            dataSet.Merge(Me.FreightCompanySet)
            Return rowsLoaded
        End If
    End Function
    ''' <summary>
    ''' startRow is the number of rows, ordered by FreightCompanyID, to skip, and maxRows is the
    ''' page size. A negative maxRows loads everything.
    ''' </summary>
    Public Overridable Overloads Function FillPage(ByVal dataSet As FreightCompanyDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IFreightCompanyDataAdapter.FillPage
		InitializeMembers()
		Me.FreightCompanySet = dataSet

        Try
            ' Execute SELECT and INSERT statements for a level.
            LoadChildFreightcompany(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            ' No resource allocation should occur p in LoadChildXX().
            ' Therefore, there is no need to implement cleanup.
            Me.Cleanup()
        End Try

        Return 0
    End Function
    Public Overridable Function GetRecordCount() As Integer Implements IFreightCompanyDataAdapter.GetRecordCount
        InitializeMembers()
        ' InitializeMembers must run first because the count query uses the DataStore it creates.
        Try
            Return GetInternalRecordCount()
        Finally
            Me.Cleanup()
        End Try
    End Function
    Private Function GetInternalRecordCount() As Integer
		' The connection and reader live in fields rather than locals. They are closed at the end
		' of GetInternalRecordCount, before it returns.
		connFreightCompanySelect1 = dsDefault.GetReadOnlyConnection()
        cmFreightCompanySelect1 = connFreightCompanySelect1.GetCommand( _
            "SELECT COUNT(*) FROM [FreightCompany] (NOLOCK) " _
            , False)
        FreightCompanySelect1 = cmFreightCompanySelect1.FetchData()

        Dim result As Integer
        ' A DBNull in the first column is read as 0 rather than passed to GetInt32.
        If FreightCompanySelect1.IsDBNull(0) Then
            result = 0
        Else
            ' With NOLOCK the count can include rows that other transactions have not committed
            ' yet.
            result = FreightCompanySelect1.GetInt32(0)
        End If
        FreightCompanySelect1.Close()

        dsDefault.CloseConnection(connFreightCompanySelect1)
        Return result
    End Function
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters, IFreightCompanyDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            ' Builds a single Int parameter named FreightCompanyID with no value. The caller sets
            ' its Value, and a later Fill(FreightCompanyDataSet) uses it as the key to load.
            Me.fillDataParameters = New System.Data.SqlClient.SqlParameter() { _
                New System.Data.SqlClient.SqlParameter("FreightCompanyID", System.Data.SqlDbType.Int)}

        End If
        ' Later calls return the same array, so a Value set earlier is kept.
        Return Me.fillDataParameters
    End Function
    Public Overridable Overloads Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update, IFreightCompanyDataAdapter.Update
        InitializeMembers()
		' The connection is bound to daCurrentTransaction, which the caller set or Initialize took
		' from the thread slot.
		connDefault = dsDefault.GetReadWriteConnection(Me.daCurrentTransaction)
		' CType throws here if the set is of another type. It does not yield Nothing, so the
		' ArgumentException branch below is reached only when Nothing is passed.
		Try
			Me.FreightCompanySet = CType(dataSet, FreightCompanyDataSet)
		Catch
			Cleanup()
			Throw
		End Try

        ' Execute INSERT, UPDATE and DELETE for each level.
        If Not Me.FreightCompanySet Is Nothing Then
            Try
                ' All inserts, updates and deletes for the whole set share this one transaction,
                ' so one failing row undoes every change made in the same call.
                connDefault.BeginTransaction()
                Dim rowFreightCompany As FreightCompanyDataSet.FreightCompanyRow
                For Each rowFreightCompany In FreightCompanySet.FreightCompany
                    Me.rowFreightCompany = rowFreightCompany
                    ' Unchanged rows are skipped, so calling Update on a freshly filled set issues
                    ' no SQL.
                    If (Deklarit.Data.Helpers.IsRowChanged(Me.rowFreightCompany)) Then
                        ' Must run before the write, because it sets Gx_mode and _Gxremove and
                        ' captures the original values that the concurrency check compares
                        ' against.
                        ReadRowFreightcompany()
                        If Me.rowFreightCompany.RowState = System.Data.DataRowState.Added Then
                            ' Rows are routed by state: Added rows go to INSERT, Deleted rows
                            ' (flagged in _Gxremove) go to DELETE, and the remaining changed rows
                            ' go to UPDATE.
                            InsertFreightcompany()
                        Else
                            If _Gxremove Then
                                Delete()
                            Else
                                UpdateFreightcompany()
                            End If
                        End If
                    End If
                Next
                connDefault.Commit()
                ' Reached only when every row succeeded. On any exception the catch below rolls
                ' back the transaction and rethrows, leaving the DataSet's pending changes in
                ' place so the caller can retry.
                dataSet.AcceptChanges()
            Catch ex As Exception
                connDefault.Rollback()
                Throw ex
            Finally
                ' Deallocate resources after SQL Update.
                Cleanup()
            End Try
        Else
            Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If
        Return 0
    End Function


    '***
    '*** Internal and private instance methods and properties.
    '***

    ' Methods: level FreightCompany.
    Private Sub LoadTableFreightcompany()
        ' GetByPrimaryKey sets RcdFound47, and a missing key adds no row.
        GetByPrimaryKey()
        If RcdFound47 = 1 Then
           AddRowFreightcompany()
        End If
    End Sub
    Private Sub LoadRowFreightcompany()
        AddRowFreightcompany()
    End Sub
    Private Sub ReadRowFreightcompany()
        ' Gx_mode records what kind of statement this row needs. The concurrency check, the
        ' Updating event and EndLevelFreightcompany all read it.
        Gx_mode = Deklarit.Utils.Mode.FromRowState(rowFreightCompany.RowState)
        If Not (rowFreightCompany.RowState = DataRowState.Added) Then
            ' Existing rows are compared against their Original version, the values as last
            ' loaded. For example, if the row was loaded with description "A" and edited to "B",
            ' "A" is what must still be in the database.
            m__FreightCompanyDescriptionOriginal = rowFreightCompany.Item( _
    "FreightCompanyDescription", DataRowVersion.Original)
            m__FreightCompanyActiveOriginal = rowFreightCompany.Item( _
    "FreightCompanyActive", DataRowVersion.Original)
        Else
            ' Added rows have no Original version in ADO.NET, so their current values are used
            ' instead.
            m__FreightCompanyDescriptionOriginal = rowFreightCompany.Item( _
    "FreightCompanyDescription")
            m__FreightCompanyActiveOriginal = rowFreightCompany.Item( _
    "FreightCompanyActive")
        End If
        _Gxremove = (rowFreightCompany.RowState = DataRowState.Deleted)
        If _Gxremove = True Then
            ' A Deleted DataRow throws when its current values are read. The clone of its original
            ' version lets Delete and CheckDeleteErrorsFreightcompany read FreightCompanyID and
            ' raise events with a readable row.
            Me.rowFreightCompany = CType(DataSetUtil.CloneOriginalDataRow(Me.rowFreightCompany), FreightCompanyDataSet.FreightCompanyRow)
        End If
    End Sub
    Private Sub GetByPrimaryKey()
        Dim readOnlyConnection As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim cmFreightCompanySelect0 As Deklarit.Data.ReadOnlyCommand = readOnlyConnection.GetCommand( _
            "SELECT [FreightCompanyID], [FreightCompanyDescription], [FreightCompanyActive]" & _
 " FROM [FreightCompany] (NOLOCK) WHERE [FreightCompanyID] = @FreightCompanyID " _
            , False)
        Dim freightCompanySelect0 As System.Data.IDataReader
        ' The parameter is added only when the command has none, so a command that already carries
        ' it is not given a second.
        If cmFreightCompanySelect0.IDbCommand.Parameters.Count = 0 Then
            cmFreightCompanySelect0.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyID", System.Data.SqlDbType.Int))
        End If
        ' The key comes from the row itself, which FillByFreightCompanyID prepared with only its
        ' ID set.
        cmFreightCompanySelect0.SetParameter(0, rowFreightCompany.Item("FreightCompanyID"))
        freightCompanySelect0 = cmFreightCompanySelect0.FetchData()

        If cmFreightCompanySelect0.HasMoreRows Then
            RcdFound47 = CType(1, Short)
            ' Found columns are written back into the same row that supplied the key, turning the
            ' key-only row into a full record.
            rowFreightCompany.Item("FreightCompanyID") = dsDefault.Db.GetInt32(freightCompanySelect0, 0)
            rowFreightCompany.Item("FreightCompanyDescription") = dsDefault.Db.GetString(freightCompanySelect0, 1)
            rowFreightCompany.Item("FreightCompanyActive") = dsDefault.Db.GetBoolean(freightCompanySelect0, 2)
            sMode47 = Gx_mode
            Gx_mode = System.Data.StatementType.Select
            Gx_mode = sMode47
        Else
            RcdFound47 = CType(0, Short)
        End If
        ' The reader is closed and the read-only connection released before returning, whatever
        ' the outcome.
        freightCompanySelect0.Close()

        dsDefault.CloseConnection(readOnlyConnection)
    End Sub
    Private Sub CheckOptimisticConcurrencyFreightcompany()
        ' New rows have nothing in the database to compare against, so the check runs only when
        ' the mode is not Insert.
        If Gx_mode <> System.Data.StatementType.Insert Then
            ' Runs on the read-write connection inside Update's transaction. UPDLOCK keeps the row
            ' locked until commit or rollback, so no one else can change it between this check and
            ' the write that follows.
            Dim cmFreightCompanySelect2 As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( _
                "SELECT [FreightCompanyID], [FreightCompanyDescription], [FreightCompanyActive]" & _
 " FROM [FreightCompany] (UPDLOCK) WHERE [FreightCompanyID] = @FreightCompanyID " _
                , False)
            Dim freightCompanySelect2 As System.Data.IDataReader
            If cmFreightCompanySelect2.IDbCommand.Parameters.Count = 0 Then
                cmFreightCompanySelect2.IDbCommand.Parameters.Add( _
                    New System.Data.SqlClient.SqlParameter("@FreightCompanyID", System.Data.SqlDbType.Int))
            End If
            cmFreightCompanySelect2.SetParameter(0, rowFreightCompany.Item("FreightCompanyID"))
            freightCompanySelect2 = cmFreightCompanySelect2.FetchData()

            ' A row locked by another session raises FreightCompanyDataLockedException. The reader
            ' is closed before the throw.
            If cmFreightCompanySelect2.Locked Then
                freightCompanySelect2.Close()
                Throw New FreightCompanyDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "FreightCompany"))
            End If
            ' The check fails when the row is gone, or when its description or active flag differ
            ' from the captured originals. For example, if the row was read as Active=True and
            ' someone else set it to False, the comparison fails and the save is refused with
            ' FreightCompanyDataChangedException.
            If ( Not cmFreightCompanySelect2.HasMoreRows ) OrElse ( Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__FreightCompanyDescriptionOriginal, dsDefault.Db.GetString(freightCompanySelect2, 1)) ) OrElse ( Not m__FreightCompanyActiveOriginal.Equals(dsDefault.Db.GetBoolean(freightCompanySelect2, 2)) ) Then
                freightCompanySelect2.Close()
                Throw New FreightCompanyDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "FreightCompany"))
            End If
            freightCompanySelect2.Close()
        End If
    End Sub
    Private Sub InsertFreightcompany()
        CheckOptimisticConcurrencyFreightcompany()
        ' FreightCompanyUpdating is raised before any SQL is sent, and it carries the row and
        ' Gx_mode.
        AfterConfirmFreightcompany()
        ' The INSERT omits FreightCompanyID so the database assigns it, and SCOPE_IDENTITY returns
        ' the new key in the same batch.
        Dim cmFreightCompanyInsert0 As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( _
            "INSERT INTO [FreightCompany] ([FreightCompanyDescription], [FreightCompan" & _
 "yActive]) VALUES (@FreightCompanyDescription, @FreightCompanyActive); SELECT SC" & _
 "OPE_IDENTITY()" _
            , False)
        Dim freightCompanyInsert0 As System.Data.IDataReader
        If cmFreightCompanyInsert0.IDbCommand.Parameters.Count = 0 Then
            cmFreightCompanyInsert0.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyDescription", System.Data.SqlDbType.VarChar, 50))
            cmFreightCompanyInsert0.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyActive", System.Data.SqlDbType.Bit))
        End If
        cmFreightCompanyInsert0.SetParameter(0, rowFreightCompany.Item("FreightCompanyDescription"))
        cmFreightCompanyInsert0.SetParameter(1, rowFreightCompany.Item("FreightCompanyActive"))
        freightCompanyInsert0 = cmFreightCompanyInsert0.FetchData()
        ' SCOPE_IDENTITY yields a numeric value that is read as Decimal and converted. Writing it
        ' into the row gives the caller and the Updated handlers the real key.
        rowFreightCompany.FreightCompanyID = CType(freightCompanyInsert0.GetDecimal(0), Integer)
        freightCompanyInsert0.Close()
        If cmFreightCompanyInsert0.DupKey Then
        End If
        ' Raised only after the INSERT succeeded, with the key already set in the row.
        OnFreightCompanyUpdated(New FreightCompanyEventArgs(rowFreightCompany, StatementType.[Insert]))
        EndLevelFreightcompany()
    End Sub
    Private Sub UpdateFreightcompany()
        CheckOptimisticConcurrencyFreightcompany()
        AfterConfirmFreightcompany()
        Dim cmFreightCompanyUpdate0 As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( _
            "UPDATE [FreightCompany] SET [FreightCompanyDescription]=@FreightCompanyDes" & _
 "cription, [FreightCompanyActive]=@FreightCompanyActive " & _
 " WHERE [FreightCompanyID] = @FreightCompanyID" _
            , False)
        If cmFreightCompanyUpdate0.IDbCommand.Parameters.Count = 0 Then
            cmFreightCompanyUpdate0.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyDescription", System.Data.SqlDbType.VarChar, 50))
            cmFreightCompanyUpdate0.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyActive", System.Data.SqlDbType.Bit))
            cmFreightCompanyUpdate0.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyID", System.Data.SqlDbType.Int))
        End If
        cmFreightCompanyUpdate0.SetParameter(0, rowFreightCompany.Item("FreightCompanyDescription"))
        cmFreightCompanyUpdate0.SetParameter(1, rowFreightCompany.Item("FreightCompanyActive"))
        ' The WHERE clause matches on the ID alone. The earlier concurrency check under UPDLOCK is
        ' what guarantees the row still holds its original values.
        cmFreightCompanyUpdate0.SetParameter(2, rowFreightCompany.Item("FreightCompanyID"))
        cmFreightCompanyUpdate0.ExecuteStmt()
        OnFreightCompanyUpdated(New FreightCompanyEventArgs(rowFreightCompany, StatementType.Update))
        EndLevelFreightcompany()
    End Sub
    Private Sub Delete()
        ' Gx_mode is forced to Delete here, so the check and the Updating event below see a delete
        ' regardless of what ReadRowFreightcompany derived.
        Gx_mode = System.Data.StatementType.Delete
        CheckOptimisticConcurrencyFreightcompany()
        AfterConfirmFreightcompany()
        Dim cmFreightCompanyDelete0 As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( _
            "DELETE FROM [FreightCompany]" & _
 "  WHERE [FreightCompanyID] = @FreightCompanyID" _
            , False)
        If cmFreightCompanyDelete0.IDbCommand.Parameters.Count = 0 Then
            cmFreightCompanyDelete0.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyID", System.Data.SqlDbType.Int))
        End If
        ' The foreign-key mask lets a delete that the database rejects for a referencing row be
        ' reported through ForeignKeyError, which is tested below.
        cmFreightCompanyDelete0.ErrorMask = Deklarit.Data.ErrorMask.ForeignKey
        cmFreightCompanyDelete0.SetParameter(0, rowFreightCompany.Item("FreightCompanyID"))
        cmFreightCompanyDelete0.ExecuteStmt()
        If cmFreightCompanyDelete0.ForeignKeyError Then
            ' A foreign-key failure leads to a lookup in Orders. If any order still uses this
            ' carrier, OrdersInvalidDeleteException is thrown and Update rolls back the
            ' transaction.
            CheckDeleteErrorsFreightcompany()
        End If

        ' Raised after the DELETE statement ran and before the row object is marked deleted.
        OnFreightCompanyUpdated(New FreightCompanyEventArgs(rowFreightCompany, StatementType.[Delete]))

        rowFreightCompany.Delete()
        ' Gx_mode is saved, forced to Delete around EndLevelFreightcompany, and restored
        ' afterwards.
        sMode47 = Gx_mode
        Gx_mode = System.Data.StatementType.Delete
        EndLevelFreightcompany()
        Gx_mode = sMode47
    End Sub
    Private Sub CheckDeleteErrorsFreightcompany()
        ' Uses a separate read-only connection with NOLOCK, so this lookup runs outside the update
        ' transaction.
        Dim readOnlyConnection As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim cmOrderSelect4 As Deklarit.Data.ReadOnlyCommand = readOnlyConnection.GetCommand( _
            "SELECT [OrderID] FROM [Orders] (NOLOCK) WHERE [FreightCompanyID] = @Freight" & _
 "CompanyID " _
            , False)
        Dim orderSelect4 As System.Data.IDataReader
        If cmOrderSelect4.IDbCommand.Parameters.Count = 0 Then
            cmOrderSelect4.IDbCommand.Parameters.Add( _
                New System.Data.SqlClient.SqlParameter("@FreightCompanyID", System.Data.SqlDbType.Int))
        End If
        cmOrderSelect4.SetParameter(0, rowFreightCompany.Item("FreightCompanyID"))
        orderSelect4 = cmOrderSelect4.FetchData()

        ' Any one matching order is enough to refuse the delete. The reader and connection are
        ' closed before the throw.
        If cmOrderSelect4.HasMoreRows Then
            orderSelect4.Close()
            dsDefault.CloseConnection(readOnlyConnection)
            Throw New OrdersInvalidDeleteException( _
                String.Format(resourceManager.GetString("del"), "Orders"))
        End If
        ' Reached when no referencing order was found. In that case Delete carries on and raises
        ' FreightCompanyUpdated.
        orderSelect4.Close()

        dsDefault.CloseConnection(readOnlyConnection)
    End Sub
    Private Sub EndLevelFreightcompany()
        If Gx_mode <> System.Data.StatementType.Insert Then
        End If
    End Sub
    Private Sub ScanStartFreightcompany(ByVal startRow As Integer, ByVal maxRows As Integer)
		connFreightCompanySelect4 = dsDefault.GetReadOnlyConnection()

        ' A negative maxRows selects every row. Otherwise the page is taken in FreightCompanyID
        ' order.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' The first page is just TOP maxRows. For example, maxRows 10 reads the 10 lowest
                ' IDs, and maxRows 0 returns no rows.
                scmdbuf = ("SELECT TOP " & (maxRows.ToString & "  [FreightCompanyID], [FreightComp" & _
"anyDescription], [FreightCompanyActive] FROM [FreightCompany] (NOLOCK) " & _
"ORDER BY [FreightCompanyID]"))
            Else
                ' Later pages skip by exclusion. For example, startRow 20 and maxRows 10 take the
                ' 20 lowest IDs, then the next 10 IDs not among them (IDs ranked 21 to 30), and
                ' return those full rows in ID order.
                scmdbuf = ("SELECT [FreightCompanyID], [FreightCompanyDescription], [FreightCompany" & _
"Active] FROM [FreightCompany] (NOLOCK) " & _
"WHERE [FreightCompanyID] IN ( SELECT TOP " & maxRows.ToString & _
" [FreightCompanyID]  FROM [FreightCompany] (NOLOCK) WHERE [FreightCompanyID]" & _
" NOT IN ( SELECT TOP " & startRow.ToString & _
" [FreightCompanyID]  FROM [FreightCompany] (NOLOCK) ORDER BY [FreightCompanyID]) ORDER BY [FreightCompanyID]) ORDER BY [FreightCompanyID]")
			End If
		Else
			scmdbuf = ("SELECT [FreightCompanyID], [FreightCompanyDescription], [FreightCompany" & _
"Active] FROM [FreightCompany] (NOLOCK) " & _
"ORDER BY [FreightCompanyID] ")
		End If
		cmFreightCompanySelect4 = connFreightCompanySelect4.GetCommand(scmdbuf, False)
		' The reader stays open in a field. ScanNextFreightcompany advances it and
		' ScanEndFreightcompany closes it.
		FreightCompanySelect4 = cmFreightCompanySelect4.FetchData
		RcdFound47 = 0
        ' Loads the first record into rowFreightCompany, if there is one, and sets RcdFound47.
        ScanLoadFreightcompany()
    End Sub
    Private Sub ScanNextFreightcompany()
		' The command's HasMoreRows is overwritten with the reader's Read result, which is the
		' flag ScanLoadFreightcompany tests.
		cmFreightCompanySelect4.HasMoreRows = FreightCompanySelect4.Read
		RcdFound47 = 0
		ScanLoadFreightcompany()
    End Sub
    Private Sub ScanLoadFreightcompany()
		Gx_mode = StatementType.[Select]
        If cmFreightCompanySelect4.HasMoreRows Then
			' RcdFound47 is 1 only while a record is current. After the last Read it stays at the
			' 0 set by the caller, which ends the load loop.
			RcdFound47 = 1
			rowFreightCompany.Item("FreightCompanyID") = dsDefault.Db.GetInt32(FreightCompanySelect4, 0)
			rowFreightCompany.Item("FreightCompanyDescription") = dsDefault.Db.GetString(FreightCompanySelect4, 1)
			rowFreightCompany.Item("FreightCompanyActive") = dsDefault.Db.GetBoolean(FreightCompanySelect4, 2)
        End If
    End Sub
    Private Sub ScanEndFreightcompany()
        ' Must run after the load loop, including when no rows or a partial page were read, or the
        ' paging reader and its connection stay open.
        FreightCompanySelect4.Close()
        dsDefault.CloseConnection(connFreightCompanySelect4)
    End Sub
    Private Sub AfterConfirmFreightcompany()
		' Handlers receive the row before the statement is sent. An exception thrown by a handler
		' propagates out of Update, which rolls back the transaction.
		OnFreightCompanyUpdating(New FreightCompanyEventArgs(rowFreightCompany, Gx_mode))
    End Sub

    ' Methods: control level.
    Private Sub CreateNewRowFreightcompany()
		' Each scanned record needs its own detached row, because the previous one was already
		' added to the table.
		rowFreightCompany = FreightCompanySet.FreightCompany.NewFreightCompanyRow()
    End Sub
    Private Sub LoadChildFreightcompany(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowFreightcompany()
        ScanStartFreightcompany(startRow, maxRows)

		LoadDataFreightcompany(maxRows)
    End Sub
    Private Sub LoadDataFreightcompany(ByVal maxRows As Integer)
		' BeginLoadData suspends notifications, index maintenance and constraints while rows are
		' added. EndLoadData turns them back on.
		FreightCompanySet.FreightCompany.BeginLoadData()
        Dim pageRows As Integer = 0
        If Not (RcdFound47 = 0) Then
            ScanLoadFreightcompany()
            ' Runs until the reader runs out or pageRows reaches maxRows. For example, with
            ' maxRows 2 and five rows, two rows are added and the loop stops. With -1 the count
            ' never matches, so all rows are loaded.
            Do While (Not (RcdFound47 = 0) AndAlso Not (pageRows = maxRows))
                pageRows = pageRows + 1
                LoadRowFreightcompany()
                ' A fresh row is created before advancing, so the next record is not written over
                ' the row just added.
                CreateNewRowFreightcompany()
                ScanNextFreightcompany()
            Loop
        End If
        ' aggiunto perche' il cursore resta aperto.
        ScanEndFreightcompany()
        FreightCompanySet.FreightCompany.EndLoadData()
    End Sub
    Private Sub AddRowFreightcompany()
		' The table takes ownership of the row here. From then on AcceptChanges in the caller sets
		' its state.
		FreightCompanySet.FreightCompany.AddFreightCompanyRow(rowFreightCompany)
    End Sub


    Public Event FreightCompanyUpdated As FreightCompanyUpdateEventHandler
    Private Sub OnFreightCompanyUpdated(ByVal e As FreightCompanyEventArgs)
        RaiseEvent FreightCompanyUpdated(Me, e)
    End Sub
    Public Event FreightCompanyUpdating As FreightCompanyUpdateEventHandler
    Private Sub OnFreightCompanyUpdating(ByVal e As FreightCompanyEventArgs)
        RaiseEvent FreightCompanyUpdating(Me, e)
    End Sub


    '***
    '*** Private instance methods and properties.
    '***

    ' Specifically private methods.
    Protected Sub Cleanup()
		' Disposes the DataStore. Each public call creates a new one through InitializeMembers
		' before using it again.
		dsDefault.Dispose()
    End Sub

    ' Deklarit, private members begin
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        RcdFound47 = CType(0, Short)
        _Gxremove = False
        ' Placeholders only. ReadRowFreightcompany sets both originals before any concurrency
        ' check reads them.
        m__FreightCompanyDescriptionOriginal = New Object
        m__FreightCompanyActiveOriginal = New Object

        scmdbuf = ""

        If Transaction Is Nothing Then
            ' The slot is per thread, so a transaction stored there by the calling thread is
            ' joined automatically when none was assigned explicitly.
            Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
        End If

    End Sub

    ''' <summary>
    ''' 1 when the last key lookup or scan step found a record, 0 otherwise. Fill,
    ''' FillByFreightCompanyID and the load loop all test it.
    ''' </summary>
    Private RcdFound47 As Short
    Private scmdbuf As String
    ''' <summary>
    ''' True while the row being saved is in the Deleted state, which routes it to Delete in Update.
    ''' </summary>
    Private _Gxremove As Boolean
    Private dsDefault As Deklarit.Data.DataStore
    Private resourceManager As System.Resources.ResourceManager
    Private connFreightCompanySelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmFreightCompanySelect1 As Deklarit.Data.ReadOnlyCommand
    Private FreightCompanySelect1 As System.Data.IDataReader
    ''' <summary>
    ''' The read-write connection that holds Update's transaction. The concurrency check, INSERT,
    ''' UPDATE and DELETE all run on it.
    ''' </summary>
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private connFreightCompanySelect4 As Deklarit.Data.ReadOnlyConnection
    Private cmFreightCompanySelect4 As Deklarit.Data.ReadOnlyCommand
    ''' <summary>
    ''' The paging reader, shared across ScanStart, ScanNext, ScanLoad and ScanEnd between opening
    ''' and closing.
    ''' </summary>
    Private FreightCompanySelect4 As IDataReader
    ''' <summary>
    ''' Statement type of the row in progress. It is reported to Updating handlers and controls
    ''' whether the concurrency check runs.
    ''' </summary>
    Private Gx_mode As System.Data.StatementType
    Private sMode47 As System.Data.StatementType
    ''' <summary>
    ''' Values the row held when it was loaded. The concurrency check requires the database to still
    ''' hold them.
    ''' </summary>
    Private m__FreightCompanyDescriptionOriginal As Object
    Private m__FreightCompanyActiveOriginal As Object


    ' Deklarit, private members end

    ' Deklarit, private nested classes begin

    Public Class FreightCompanyEventArgs
        Inherits EventArgs

		''' <summary>
		''' Carries the affected row and whether it was inserted, updated or deleted. For deletes,
		''' the row is the clone made from the original values.
		''' </summary>
		Public Sub New(ByVal row As FreightCompanyDataSet.FreightCompanyRow, ByVal statementType As System.Data.StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub
        Public ReadOnly Property StatementType() As System.Data.StatementType
            Get
                Return (_statementType)
            End Get
        End Property
        Public Property Row() As FreightCompanyDataSet.FreightCompanyRow
            Get
                Return (_dataRow)
            End Get
            Set(ByVal value As FreightCompanyDataSet.FreightCompanyRow)
                _dataRow = value
            End Set
        End Property
		''' <summary>
		''' Public fields that back the StatementType and Row properties. Assigning to them changes
		''' what the properties return.
		''' </summary>
		Public _statementType As System.Data.StatementType
		Public _dataRow As FreightCompanyDataSet.FreightCompanyRow
    End Class

    <Serializable()> _
    Public Class FreightCompanyNotFoundException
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
        ''' The serialization constructor lets this exception be rebuilt when it crosses an
        ''' application-domain or remoting boundary, as a MarshalByRefObject adapter may require.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    <Serializable()> _
    Public Class FreightCompanyDataLockedException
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

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    <Serializable()> _
    Public Class FreightCompanyDataChangedException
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

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    <Serializable()> _
    Public Class OrdersInvalidDeleteException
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

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    'End Deklarit, private nested classes

	' Deklarit, private nested types begin
    Public Delegate Sub FreightCompanyUpdateEventHandler(ByVal sender As Object, ByVal e As FreightCompanyEventArgs)

    ' Deklarit, private nested types end
End Class

''' <summary>
''' What callers reach on FreightCompanyDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IFreightCompanyDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet, ByVal dataRecord As IDataRecord) As Integer
  Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet, ByVal dataRecord As DataRow) As Integer
  Function FillByFreightCompanyID(ByVal dataSet As FreightCompanyDataSet, ByVal freightCompanyID As Integer) As Boolean
  Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet, ByVal freightCompanyID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As FreightCompanyDataSet) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As FreightCompanyDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount() As Integer
  Overloads Function GetFillParameters() As System.Data.IDataParameter()
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
