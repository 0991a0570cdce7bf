''' <summary>
''' Each public Fill, FillPage, GetRecordCount and Update call starts by building a fresh data store
''' through InitializeMembers. Fill, FillPage, GetRecordCount and Update also dispose that store in Cleanup when
''' they finish. The working state of a call lives in instance fields, so one call must finish
''' before the next begins. Deriving from MarshalByRefObject lets callers in another application
''' domain use the instance by reference.
''' </summary>
Public Class UnitOfMeasureDataAdapter

    Inherits MarshalByRefObject

    Implements IDataAdapter, IUnitOfMeasureDataAdapter

    ''' <summary>
    ''' Carries the row being written and the kind of statement to handlers of UnitOfMeasureUpdating
    ''' and UnitOfMeasureUpdated.
    ''' </summary>
    Public Class UnitOfMeasureEventArgs
        Inherits EventArgs

        Public _statementType As StatementType
        Public _dataRow As UnitOfMeasureDataSet.UnitOfMeasureRow

        Sub New(ByVal row As UnitOfMeasureDataSet.UnitOfMeasureRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        Public Property Row() As UnitOfMeasureDataSet.UnitOfMeasureRow
            Get
                Return _dataRow
            End Get
            Set(ByVal Value As UnitOfMeasureDataSet.UnitOfMeasureRow)
                _dataRow = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The typed dataset being filled or saved; each Fill, FillPage and Update call overwrites it
    ''' with the caller's dataset.
    ''' </summary>
    Public UnitOfMeasureSet As UnitOfMeasureDataSet
    ''' <summary>
    ''' Passed to GetReadWriteConnection in Update; when left Nothing, Initialize fills it from the
    ''' thread's "_Deklarit_Transaction" data slot.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Cursor row shared by every private load and save step: scans and key reads write values into
    ''' it, and insert, update and delete read their parameters from it.
    ''' </summary>
    Public rowUnitOfMeasure As UnitOfMeasureDataSet.UnitOfMeasureRow
    ''' <summary>
    ''' Stays Nothing until GetFillParameters creates it; from then on the parameterless typed Fill
    ''' loads only the record whose ID is in its first element.
    ''' </summary>
    Public fillDataParameters As SqlClient.SqlParameter()
    ''' <summary>
    ''' Set to 1 when the last key read or scan step found a record and to 0 when it did not; the
    ''' Fill result and the scan loop both test it.
    ''' </summary>
    Private RcdFound46 As Short
    Private scmdbuf As String
    ''' <summary>
    ''' True while the current row in Update is a deleted row, which routes it to Delete.
    ''' </summary>
    Private _Gxremove As Boolean
    Private dsDefault As Deklarit.Data.DataStore
    Private resourceManager As System.Resources.ResourceManager
    Private connUnitOfMeasureSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmUnitOfMeasureSelect1 As Deklarit.Data.ReadOnlyCommand
    Private UnitOfMeasureSelect1 As IDataReader
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private connUnitOfMeasureSelect4 As Deklarit.Data.ReadOnlyConnection
    Private cmUnitOfMeasureSelect4 As Deklarit.Data.ReadOnlyCommand
    Private UnitOfMeasureSelect4 As IDataReader
    ''' <summary>
    ''' Statement kind of the row being processed: set from the row state in ReadRowUnitofmeasure,
    ''' forced to Delete in Delete and to Select during scans, then read by the concurrency check
    ''' and the Updating event.
    ''' </summary>
    Private Gx_mode As StatementType
    Private sMode46 As StatementType
    ''' <summary>
    ''' Description and Active values as they were when the row was loaded, captured before a write
    ''' and compared with the database in the concurrency check.
    ''' </summary>
    Private m__UnitOfMeasureDescriptionOriginal As Object
    Private m__UnitOfMeasureActiveOriginal As Object
    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Called first by every public data method, because Cleanup disposes dsDefault and a new store
    ''' is needed for each call. Initialize runs here, before Update asks for a connection, so the
    ''' thread slot's transaction is already in place.
    ''' </summary>
    Private Sub InitializeMembers()
        UnitOfMeasureSet = New UnitOfMeasureDataSet()
        Me.Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
    End Sub
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns Passthrough and the setter keeps nothing, so assigning another
    ''' action has no effect.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns Ignore and the setter keeps nothing, so assigning another action
    ''' has no effect.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Each read returns a new, empty collection, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New System.Data.Common.DataTableMappingCollection
        End Get
    End Property

    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As System.Data.SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema

        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)

        Return tables
    End Function

    ''' <summary>
    ''' Reads UnitOfMeasureID from the record and defers to the ID overload, so it throws
    ''' UnitOfMeasureNotFoundException when no such row exists.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As UnitOfMeasureDataSet, ByVal dataRecord As IDataRecord) As Integer
        Return Me.Fill(dataSet, CInt(dataRecord("UnitOfMeasureID")))
    End Function

    Public Overridable Function Fill(ByVal dataSet As UnitOfMeasureDataSet, ByVal dataRecord As DataRow) As Integer
        Return Me.Fill(dataSet, CInt(dataRecord("UnitOfMeasureID")))
    End Function

    ''' <summary>
    ''' Returns whether a row with this ID exists instead of throwing; the new row is only added to
    ''' the dataset's table when the key read finds it.
    ''' </summary>
    Public Overridable Function FillByUnitOfMeasureID(ByVal dataSet As UnitOfMeasureDataSet, ByVal unitOfMeasureID As Integer) As Boolean
        Me.InitializeMembers()
        Me.UnitOfMeasureSet = dataSet
        ' The row is created detached and given only the key, which GetByPrimaryKey reads as its
        ' query parameter.
        Me.rowUnitOfMeasure = Me.UnitOfMeasureSet.UnitOfMeasure.NewUnitOfMeasureRow()
        Me.rowUnitOfMeasure.UnitOfMeasureID = unitOfMeasureID

        Try
            If True Then
                Me.LoadTableUnitofmeasure()
                ' AcceptChanges marks the loaded row Unchanged, so a later Update on this dataset
                ' does not treat it as an insert.
                If Me.RcdFound46 = 1 Then
                    Me.rowUnitOfMeasure.AcceptChanges()
                End If
            End If

        Finally
            ' Cleanup disposes the store even if the read throws; RcdFound46 is a field, so the
            ' test below still sees the outcome.
            Me.Cleanup()

        End Try

        If Me.RcdFound46 = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Throws UnitOfMeasureNotFoundException with a resource-formatted message when the ID is
    ''' absent; on success the return value is 1, the one row loaded.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As UnitOfMeasureDataSet, ByVal unitOfMeasureID As Integer) As Integer
        If Not Me.FillByUnitOfMeasureID(dataSet, unitOfMeasureID) Then
            Throw New UnitOfMeasureNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "UnitOfMeasure"))
        End If
        Return 1
    End Function

    ''' <summary>
    ''' With fill parameters present, loads one record by the ID parsed from the first parameter's
    ''' Value text. Otherwise it loads the whole table, since startRow 0 with maxRows -1 selects
    ''' every row ordered by UnitOfMeasureID.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As UnitOfMeasureDataSet) As Integer
        If Not Me.fillDataParameters Is Nothing AndAlso Not Me.fillDataParameters(0).Value Is Nothing Then
            Return Me.Fill(dataSet, Integer.Parse(Me.fillDataParameters(0).Value.ToString))
        Else

            Try
                Me.InitializeMembers()
                Me.UnitOfMeasureSet = dataSet
                Dim rowsBefore As Integer = dataSet.UnitOfMeasure.Rows.Count
                If True Then
                    Me.LoadChildUnitofmeasure(0, -1)
                    dataSet.AcceptChanges()
                    Return dataSet.UnitOfMeasure.Rows.Count - rowsBefore

                End If

            Finally
                Me.Cleanup()

            End Try
        End If

        Return 0

    End Function

    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IUnitOfMeasureDataAdapter.Fill

        ' A dataset of another type receives the rows through a fresh typed dataset, which is then
        ' merged into it.
        Me.UnitOfMeasureSet = TryCast(dataSet, UnitOfMeasureDataSet)
        If Not Me.UnitOfMeasureSet Is Nothing Then
            Return Me.Fill(Me.UnitOfMeasureSet)
        Else
            Me.UnitOfMeasureSet = New UnitOfMeasureDataSet()
            Dim rowsLoaded As Integer = Me.Fill(Me.UnitOfMeasureSet)
            dataSet.Merge(Me.UnitOfMeasureSet)
            Return rowsLoaded
        End If

    End Function

    ''' <summary>
    ''' Loads at most maxRows rows after skipping the first startRow in UnitOfMeasureID order; a
    ''' negative maxRows loads every row. The return value is always 0, not the number of rows
    ''' loaded.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As UnitOfMeasureDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        Me.InitializeMembers()
        Me.UnitOfMeasureSet = dataSet

        Try
            Me.LoadChildUnitofmeasure(startRow, maxRows)
            dataSet.AcceptChanges()

        Finally
            Me.Cleanup()

        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Counts every row of the table under NOLOCK, so uncommitted rows from other transactions can
    ''' be included.
    ''' </summary>
    Public Overridable Function GetRecordCount() As Integer

        Me.InitializeMembers()
        Try
            Return Me.GetInternalRecordCount()
        Finally
            Me.Cleanup()
        End Try
    End Function

    Private Function GetInternalRecordCount() As Integer
        Me.connUnitOfMeasureSelect1 = Me.dsDefault.GetReadOnlyConnection
        Me.cmUnitOfMeasureSelect1 = Me.connUnitOfMeasureSelect1.GetCommand("SELECT COUNT(*) FROM [UnitOfMeasure] (NOLOCK) ", False)
        Me.UnitOfMeasureSelect1 = Me.cmUnitOfMeasureSelect1.FetchData

        ' Get values from queried fields
        Dim iCount As Integer
        If Me.UnitOfMeasureSelect1.IsDBNull(0) Then
            iCount = 0
        Else
            iCount = Me.UnitOfMeasureSelect1.GetInt32(0)
        End If
        Me.UnitOfMeasureSelect1.Close()
        Me.dsDefault.CloseConnection(Me.connUnitOfMeasureSelect1)
        Return iCount
    End Function

    ''' <summary>
    ''' Creates the single Int parameter named UnitOfMeasureID once and returns the same array
    ''' afterwards; setting its Value makes the parameterless Fill load that one record.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        If Me.fillDataParameters Is Nothing Then
            Dim parameterUnitOfMeasureID As New SqlClient.SqlParameter("UnitOfMeasureID", SqlDbType.Int)
            Me.fillDataParameters = New SqlClient.SqlParameter() {parameterUnitOfMeasureID}
        End If

        Return Me.fillDataParameters
    End Function

    ''' <summary>
    ''' Saves every changed row in one transaction. Added rows are inserted, deleted rows are
    ''' deleted and the rest are updated, each after a concurrency check and an Updating event and
    ''' followed by an Updated event. The dataset must be a UnitOfMeasureDataSet: CType throws for
    ''' any other type, and Nothing gets an ArgumentException.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, IUnitOfMeasureDataAdapter.Update
        Dim row As UnitOfMeasureDataSet.UnitOfMeasureRow

        Dim typedSet As UnitOfMeasureDataSet = CType(dataSet, UnitOfMeasureDataSet)
        Me.InitializeMembers()
        ' Uses the transaction from the property or the thread slot when one is set;
        ' BeginTransaction below is called on this connection either way.
        Me.connDefault = Me.dsDefault.GetReadWriteConnection(Me.daCurrentTransaction)

        Me.UnitOfMeasureSet = typedSet
        If Not (Me.UnitOfMeasureSet Is Nothing) Then

            Try

                Me.connDefault.BeginTransaction()

                For Each row In Me.UnitOfMeasureSet.UnitOfMeasure
                    Me.rowUnitOfMeasure = row
                    ' Unchanged rows are skipped entirely, so they get no check and raise no
                    ' events.
                    If Deklarit.Data.Helpers.IsRowChanged(Me.rowUnitOfMeasure) Then
                        ' Must run before the branch below: it sets Gx_mode, captures the original
                        ' values and _Gxremove, and for a deleted row swaps in a clone holding the
                        ' original values.
                        Me.ReadRowUnitofmeasure()
                        If Me.rowUnitOfMeasure.RowState = DataRowState.Added Then
                            Me.InsertUnitofmeasure()
                        ElseIf Me._Gxremove Then
                            Me.Delete()
                        Else
                            Me.UpdateUnitofmeasure()
                        End If
                    End If
                Next

                Me.connDefault.Commit()
                ' AcceptChanges runs only after every row was written and after Commit. Any
                ' exception skips it, rolls back the transaction and is rethrown.
                dataSet.AcceptChanges()

            Catch ex As Exception
                Me.connDefault.Rollback()
                Throw ex
            Finally
                Me.Cleanup()
            End Try

        Else
            Me.Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If

        Return 0

    End Function

    Private Sub LoadTableUnitofmeasure()

        Me.GetByPrimaryKey()
        ' Only a found record is added, so a missing ID leaves the table unchanged.
        If Me.RcdFound46 = 1 Then
            Me.AddRowUnitofmeasure()
        End If
    End Sub

    Private Sub LoadRowUnitofmeasure()

        Me.AddRowUnitofmeasure()

    End Sub

    ''' <summary>
    ''' For a row that is not Added, the Original version is read, so the concurrency check compares
    ''' the database against what was loaded rather than against the edits. An Added row has no
    ''' original version, so its current values are used.
    ''' </summary>
    Private Sub ReadRowUnitofmeasure()
        Me.Gx_mode = Deklarit.Utils.Mode.FromRowState(Me.rowUnitOfMeasure.RowState)

        'UnitOfMeasure
        If Me.rowUnitOfMeasure.RowState <> DataRowState.Added Then
            Me.m__UnitOfMeasureDescriptionOriginal = Me.rowUnitOfMeasure("UnitOfMeasureDescription", DataRowVersion.Original)
            Me.m__UnitOfMeasureActiveOriginal = Me.rowUnitOfMeasure("UnitOfMeasureActive", DataRowVersion.Original)
        Else
            Me.m__UnitOfMeasureDescriptionOriginal = Me.rowUnitOfMeasure("UnitOfMeasureDescription")
            Me.m__UnitOfMeasureActiveOriginal = Me.rowUnitOfMeasure("UnitOfMeasureActive")
        End If

        ' A deleted row's values cannot be read through its Current version, so the work continues
        ' on a clone built from the original version, and Delete operates on that clone.
        Me._Gxremove = (Me.rowUnitOfMeasure.RowState = DataRowState.Deleted)
        If Me._Gxremove Then
            Me.rowUnitOfMeasure = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(Me.rowUnitOfMeasure), UnitOfMeasureDataSet.UnitOfMeasureRow)
        End If

    End Sub

    ''' <summary>
    ''' Reads one record by the key already set in rowUnitOfMeasure, copies its three columns into
    ''' that row and sets RcdFound46. Adding the row to the table is left to LoadTableUnitofmeasure.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim readerParams As Deklarit.Data.ReadOnlyConnection
        Dim readerCommand As Deklarit.Data.ReadOnlyCommand

        readerParams = Me.dsDefault.GetReadOnlyConnection
        readerCommand = readerParams.GetCommand("SELECT [UnitOfMeasureID], [UnitOfMeasureDescription], [UnitOfMeasureActive] FROM [UnitOfMeasure] (NOLOCK) WHERE [UnitOfMeasureID] = @UnitOfMeasureID ", False)

        ' The parameter is added only when the command has none, so a command that already carries
        ' it is given a new value rather than a duplicate.
        If readerCommand.IDbCommand.Parameters.Count = 0 Then
            readerCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
        End If
        readerCommand.SetParameter(0, Me.rowUnitOfMeasure("UnitOfMeasureID"))

        ' Handle record not found on load
        Dim localReader As IDataReader = readerCommand.FetchData()
        If readerCommand.HasMoreRows Then
            Me.RcdFound46 = 1
            Me.rowUnitOfMeasure("UnitOfMeasureID") = Me.dsDefault.Db.GetInt32(localReader, 0)
            Me.rowUnitOfMeasure("UnitOfMeasureDescription") = Me.dsDefault.Db.GetString(localReader, 1)
            Me.rowUnitOfMeasure("UnitOfMeasureActive") = Me.dsDefault.Db.GetBoolean(localReader, 2)
            ' Save current mode
            Me.sMode46 = Me.Gx_mode
            Me.Gx_mode = StatementType.Select


            ' Restore current mode
            Me.Gx_mode = Me.sMode46

        Else
            Me.RcdFound46 = 0

        End If
        localReader.Close()

        Me.dsDefault.CloseConnection(readerParams)
    End Sub

    ''' <summary>
    ''' Re-reads the row inside the write transaction with UPDLOCK, which holds the row against
    ''' other writers until commit. It then compares the row with the values captured in
    ''' ReadRowUnitofmeasure; Insert mode skips all of this. Example: if a row was loaded with
    ''' Active True and another user has set it to False, the Boolean comparison fails and
    ''' UnitOfMeasureDataChangedException is thrown.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyUnitofmeasure()
        If Not (Me.Gx_mode = StatementType.Insert) Then
            Dim readerCommand As Deklarit.Data.ReadWriteCommand
            Dim localReader As IDataReader

            readerCommand = Me.connDefault.GetCommand("SELECT [UnitOfMeasureID], [UnitOfMeasureDescription], [UnitOfMeasureActive] FROM [UnitOfMeasure] (UPDLOCK) WHERE [UnitOfMeasureID] = @UnitOfMeasureID ", False)

            If readerCommand.IDbCommand.Parameters.Count = 0 Then
                readerCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
            End If
            readerCommand.SetParameter(0, Me.rowUnitOfMeasure("UnitOfMeasureID"))

            localReader = readerCommand.FetchData()

            ' Handle locked record
            If readerCommand.Locked Then
                localReader.Close()
                ' Update catches this, rolls back every row written so far and rethrows it.
                Throw New UnitOfMeasureDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "UnitOfMeasure"))
            End If
            ' Handle changed record
            If Not readerCommand.HasMoreRows OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(Me.m__UnitOfMeasureDescriptionOriginal, Me.dsDefault.Db.GetString(localReader, 1)) OrElse Not Me.m__UnitOfMeasureActiveOriginal.Equals(Me.dsDefault.Db.GetBoolean(localReader, 2)) Then
                localReader.Close()
                Throw New UnitOfMeasureDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "UnitOfMeasure"))
            End If

            localReader.Close()

        End If

    End Sub

    ''' <summary>
    ''' Runs the concurrency check, which does no query when Gx_mode is Insert, then raises
    ''' Updating, so a handler can still change the row before its values are bound below.
    ''' </summary>
    Private Sub InsertUnitofmeasure()

        Me.CheckOptimisticConcurrencyUnitofmeasure()
        Me.AfterConfirmUnitofmeasure()
        Dim insertCommand As Deklarit.Data.ReadWriteCommand
        ' SCOPE_IDENTITY returns the identity value created by this INSERT in the current scope as
        ' a numeric value, which is why it is read with GetDecimal and converted.
        insertCommand = Me.connDefault.GetCommand("INSERT INTO [UnitOfMeasure] ([UnitOfMeasureDescription], [UnitOfMeasureActive]) VALUES (@UnitOfMeasureDescription, @UnitOfMeasureActive); SELECT SCOPE_IDENTITY()", False)

        If insertCommand.IDbCommand.Parameters.Count = 0 Then
            insertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureDescription", SqlDbType.VarChar, 50))
            insertCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureActive", SqlDbType.Bit))
        End If
        insertCommand.SetParameter(0, Me.rowUnitOfMeasure("UnitOfMeasureDescription"))
        insertCommand.SetParameter(1, Me.rowUnitOfMeasure("UnitOfMeasureActive"))

        Dim localReader As IDataReader = insertCommand.FetchData()
        ' The generated key is written into the dataset row, so the Updated event and the caller
        ' see the new ID.
        Me.rowUnitOfMeasure.UnitOfMeasureID = Convert.ToInt32(localReader.GetDecimal(0))
        localReader.Close()

        If insertCommand.DupKey Then
        End If

        Me.OnUnitOfMeasureUpdated(New UnitOfMeasureEventArgs(Me.rowUnitOfMeasure, StatementType.Insert))

        Me.EndLevelUnitofmeasure()

    End Sub

    ''' <summary>
    ''' Follows the same order as an insert: check and lock the row, raise Updating, then bind the
    ''' row's current values, so changes made by a handler are written. The WHERE clause uses only
    ''' the key, because the check has already compared the other columns.
    ''' </summary>
    Private Sub UpdateUnitofmeasure()

        Me.CheckOptimisticConcurrencyUnitofmeasure()
        Me.AfterConfirmUnitofmeasure()

        Dim updateCommand As Deklarit.Data.ReadWriteCommand

        updateCommand = Me.connDefault.GetCommand("UPDATE [UnitOfMeasure] SET [UnitOfMeasureDescription]=@UnitOfMeasureDescription, [UnitOfMeasureActive]=@UnitOfMeasureActive " & " WHERE [UnitOfMeasureID] = @UnitOfMeasureID", False)

        If updateCommand.IDbCommand.Parameters.Count = 0 Then
            updateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureDescription", SqlDbType.VarChar, 50))
            updateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureActive", SqlDbType.Bit))
            updateCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
        End If
        updateCommand.SetParameter(0, Me.rowUnitOfMeasure("UnitOfMeasureDescription"))
        updateCommand.SetParameter(1, Me.rowUnitOfMeasure("UnitOfMeasureActive"))
        updateCommand.SetParameter(2, Me.rowUnitOfMeasure("UnitOfMeasureID"))
        updateCommand.ExecuteStmt()

        Me.OnUnitOfMeasureUpdated(New UnitOfMeasureEventArgs(Me.rowUnitOfMeasure, StatementType.Update))

        Me.EndLevelUnitofmeasure()

    End Sub

    ''' <summary>
    ''' Forces Gx_mode to Delete so that the concurrency check runs and the Updating event reports
    ''' Delete; rowUnitOfMeasure here is the clone made in ReadRowUnitofmeasure.
    ''' </summary>
    Private Sub Delete()
        Me.Gx_mode = StatementType.Delete

        Me.CheckOptimisticConcurrencyUnitofmeasure()
        Me.AfterConfirmUnitofmeasure()

        Dim deleteCommand As Deklarit.Data.ReadWriteCommand
        deleteCommand = Me.connDefault.GetCommand("DELETE FROM [UnitOfMeasure] " & "" & " WHERE [UnitOfMeasureID] = @UnitOfMeasureID", False)

        If deleteCommand.IDbCommand.Parameters.Count = 0 Then
            deleteCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
        End If
        ' ErrorMask is set to ForeignKey before execution; ForeignKeyError is tested after it and
        ' sends control to CheckDeleteErrorsUnitofmeasure.
        deleteCommand.ErrorMask = Deklarit.Data.ErrorMask.ForeignKey
        deleteCommand.SetParameter(0, Me.rowUnitOfMeasure("UnitOfMeasureID"))
        deleteCommand.ExecuteStmt()

        If deleteCommand.ForeignKeyError Then
            Me.CheckDeleteErrorsUnitofmeasure()
        End If

        ' Updated fires before the clone is marked deleted, so handlers can still read its values.
        Me.OnUnitOfMeasureUpdated(New UnitOfMeasureEventArgs(Me.rowUnitOfMeasure, StatementType.Delete))

        Me.rowUnitOfMeasure.Delete()

        Me.sMode46 = Me.Gx_mode
        Me.Gx_mode = StatementType.Delete
        Me.EndLevelUnitofmeasure()

        Me.Gx_mode = Me.sMode46


    End Sub

    ''' <summary>
    ''' Looks for Product rows whose UnitOfMeasureID is this unit. A match closes the reader and the
    ''' connection, then throws ProductInvalidDeleteException, which makes Update roll back. With no
    ''' match the method returns and Delete carries on.
    ''' </summary>
    Private Sub CheckDeleteErrorsUnitofmeasure()

        'Product
        Dim readerParams As Deklarit.Data.ReadOnlyConnection
        Dim readerCommand As Deklarit.Data.ReadOnlyCommand

        readerParams = Me.dsDefault.GetReadOnlyConnection
        readerCommand = readerParams.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [UnitOfMeasureID] = @UnitOfMeasureID ", False)

        If readerCommand.IDbCommand.Parameters.Count = 0 Then
            readerCommand.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@UnitOfMeasureID", SqlDbType.Int))
        End If
        readerCommand.SetParameter(0, Me.rowUnitOfMeasure("UnitOfMeasureID"))

        Dim localReader As IDataReader = readerCommand.FetchData()

        ' Foreign key violation
        If readerCommand.HasMoreRows Then
            localReader.Close()
            Me.dsDefault.CloseConnection(readerParams)
            Throw New UnitOfMeasureDataAdapter.ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Product"))
        End If
        localReader.Close()

        Me.dsDefault.CloseConnection(readerParams)
    End Sub

    Private Sub EndLevelUnitofmeasure()
        If Not (Me.Gx_mode = StatementType.Insert) Then
        End If


    End Sub

    ''' <summary>
    ''' Builds the SELECT for a scan from startRow and maxRows and leaves the reader open on its
    ''' first row; ScanEndUnitofmeasure must close it. Example: with startRow 20 and maxRows 10, the
    ''' query takes the first 20 IDs in ascending order, excludes them and keeps the next 10, giving
    ''' the 21st to 30th rows by ID. When startRow is 0 a plain TOP is used, and a negative maxRows
    ''' drops the limit.
    ''' </summary>
    Private Sub ScanStartUnitofmeasure(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.connUnitOfMeasureSelect4 = Me.dsDefault.GetReadOnlyConnection

        If maxRows >= 0 Then
            If startRow = 0 Then
                Me.scmdbuf = "SELECT TOP " & maxRows.ToString & "  [UnitOfMeasureID], [UnitOfMeasureDescription], [UnitOfMeasureActive] FROM [UnitOfMeasure] (NOLOCK) ORDER BY [UnitOfMeasureID]"
            Else
                Me.scmdbuf = "SELECT [UnitOfMeasureID], [UnitOfMeasureDescription], [UnitOfMeasureActive] FROM [UnitOfMeasure] (NOLOCK) WHERE [UnitOfMeasureID] IN ( " & "SELECT TOP " & maxRows.ToString & " [UnitOfMeasureID]  FROM [UnitOfMeasure] (NOLOCK) WHERE [UnitOfMeasureID] NOT IN ( " & "SELECT TOP " & startRow.ToString & " [UnitOfMeasureID]  FROM [UnitOfMeasure] (NOLOCK) ORDER BY [UnitOfMeasureID]) ORDER BY [UnitOfMeasureID]) ORDER BY [UnitOfMeasureID]"
            End If
        Else
            Me.scmdbuf = "SELECT [UnitOfMeasureID], [UnitOfMeasureDescription], [UnitOfMeasureActive] FROM [UnitOfMeasure] (NOLOCK) ORDER BY [UnitOfMeasureID] "
        End If
        Me.cmUnitOfMeasureSelect4 = Me.connUnitOfMeasureSelect4.GetCommand(Me.scmdbuf, False)
        Me.UnitOfMeasureSelect4 = Me.cmUnitOfMeasureSelect4.FetchData()
        ' Cleared here so that ScanLoadUnitofmeasure sets it to 1 only when the reader is on a
        ' row.
        Me.RcdFound46 = 0
        Me.ScanLoadUnitofmeasure()
    End Sub

    ''' <summary>
    ''' Advances the reader and stores Read's result in HasMoreRows, which ScanLoadUnitofmeasure
    ''' tests next.
    ''' </summary>
    Private Sub ScanNextUnitofmeasure()
        Me.cmUnitOfMeasureSelect4.HasMoreRows = Me.UnitOfMeasureSelect4.Read()
        Me.RcdFound46 = 0
        Me.ScanLoadUnitofmeasure()

    End Sub

    ''' <summary>
    ''' Copies the reader's current record into rowUnitOfMeasure; when no record remains, RcdFound46
    ''' stays 0, which ends the loop in LoadDataUnitofmeasure.
    ''' </summary>
    Private Sub ScanLoadUnitofmeasure()
        Me.Gx_mode = StatementType.Select
        If Me.cmUnitOfMeasureSelect4.HasMoreRows Then
            Me.RcdFound46 = 1
            Me.rowUnitOfMeasure("UnitOfMeasureID") = Me.dsDefault.Db.GetInt32(Me.UnitOfMeasureSelect4, 0)
            Me.rowUnitOfMeasure("UnitOfMeasureDescription") = Me.dsDefault.Db.GetString(Me.UnitOfMeasureSelect4, 1)
            Me.rowUnitOfMeasure("UnitOfMeasureActive") = Me.dsDefault.Db.GetBoolean(Me.UnitOfMeasureSelect4, 2)
        End If
    End Sub

    Private Sub ScanEndUnitofmeasure()
        Me.UnitOfMeasureSelect4.Close()
        Me.dsDefault.CloseConnection(Me.connUnitOfMeasureSelect4)
    End Sub

    ''' <summary>
    ''' Raises UnitOfMeasureUpdating with the current row and Gx_mode; every write calls it after
    ''' the concurrency check and before binding parameters.
    ''' </summary>
    Private Sub AfterConfirmUnitofmeasure()
        Me.OnUnitOfMeasureUpdating(New UnitOfMeasureEventArgs(Me.rowUnitOfMeasure, Me.Gx_mode))
    End Sub

    Private Sub CreateNewRowUnitofmeasure()
        Me.rowUnitOfMeasure = Me.UnitOfMeasureSet.UnitOfMeasure.NewUnitOfMeasureRow()

    End Sub

    ''' <summary>
    ''' Creates the first detached row, opens the scan and loads the rows into the table.
    ''' </summary>
    Private Sub LoadChildUnitofmeasure(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.CreateNewRowUnitofmeasure()
        Me.ScanStartUnitofmeasure(startRow, maxRows)
        Me.LoadDataUnitofmeasure(maxRows)

    End Sub

    ''' <summary>
    ''' BeginLoadData suspends notifications, index maintenance and constraints while rows are
    ''' added, and EndLoadData turns them back on. Each pass adds the filled row, makes a fresh one
    ''' and reads the next record, until the reader runs out or count reaches maxRows. With maxRows
    ''' -1 the count never matches, so every record is loaded; with maxRows 0 nothing is added.
    ''' </summary>
    Private Sub LoadDataUnitofmeasure(ByVal maxRows As Integer)
        Me.UnitOfMeasureSet.UnitOfMeasure.BeginLoadData()
        Dim count As Integer = 0
        If Me.RcdFound46 <> 0 Then
            ' Reloads the current record into the row; ScanStartUnitofmeasure already did so, so
            ' the values are unchanged.
            Me.ScanLoadUnitofmeasure()
            Do While Me.RcdFound46 <> 0 AndAlso count <> maxRows
                count += 1
                Me.LoadRowUnitofmeasure()
                Me.CreateNewRowUnitofmeasure()
                Me.ScanNextUnitofmeasure()
            Loop

        End If

        ' Closes the reader and releases its connection whether or not any row was read.
        Me.ScanEndUnitofmeasure()
        Me.UnitOfMeasureSet.UnitOfMeasure.EndLoadData()

    End Sub

    Private Sub AddRowUnitofmeasure()
        Me.UnitOfMeasureSet.UnitOfMeasure.AddUnitOfMeasureRow(Me.rowUnitOfMeasure)

    End Sub

    ''' <summary>
    ''' Raised after each insert, update and delete while the transaction is still open, so an
    ''' exception from a handler makes Update roll back the whole save.
    ''' </summary>
    Public Event UnitOfMeasureUpdated As UnitOfMeasureUpdateEventHandler

    Public Delegate Sub UnitOfMeasureUpdateEventHandler(ByVal sender As Object, ByVal e As UnitOfMeasureEventArgs)

    Private Sub OnUnitOfMeasureUpdated(ByVal e As UnitOfMeasureEventArgs)
        If Not UnitOfMeasureUpdatedEvent Is Nothing Then
            RaiseEvent UnitOfMeasureUpdated(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Raised before each write once the concurrency check has passed; an exception from a handler
    ''' likewise cancels the whole save through Update's rollback.
    ''' </summary>
    Public Event UnitOfMeasureUpdating As UnitOfMeasureUpdateEventHandler

    Private Sub OnUnitOfMeasureUpdating(ByVal e As UnitOfMeasureEventArgs)
        If Not UnitOfMeasureUpdatingEvent Is Nothing Then
            RaiseEvent UnitOfMeasureUpdating(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Disposes the store created by InitializeMembers; Fill, FillPage, GetRecordCount and Update call it in
    ''' Finally blocks so the store is released on failure too.
    ''' </summary>
    Protected Sub Cleanup()
        Me.dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Resets the per-call fields; the two original-value fields hold plain new objects until
    ''' ReadRowUnitofmeasure sets them.
    ''' </summary>
    Private Sub Initialize()
        Me.resourceManager = Deklarit.Utils.ResourceManager.Instance
        Me.RcdFound46 = 0
        Me._Gxremove = False
        Me.m__UnitOfMeasureDescriptionOriginal = New Object()
        Me.m__UnitOfMeasureActiveOriginal = New Object()
        Me.scmdbuf = ""

        ' A transaction set through the Transaction property takes precedence; only when it is
        ' Nothing is the one in the thread's named data slot used, and that may itself be Nothing.
        If Me.Transaction Is Nothing Then
            Me.Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub

    ''' <summary>
    ''' Thrown by Fill when no record has the requested ID; the protected constructor taking
    ''' SerializationInfo lets the exception be rebuilt after serialization.
    ''' </summary>
    <Serializable()> Public Class UnitOfMeasureNotFoundException
        Inherits Deklarit.DataNotFoundException

        ' Constructors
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
    ''' Thrown by the concurrency check when another transaction holds a lock on the row.
    ''' </summary>
    <Serializable()> Public Class UnitOfMeasureDataLockedException
        Inherits Deklarit.DataLockedException

        ' Constructors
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
    ''' Thrown when the row has been deleted or its description or active flag differs from the
    ''' values originally loaded.
    ''' </summary>
    <Serializable()> Public Class UnitOfMeasureDataChangedException
        Inherits Deklarit.DataChangedException

        ' Constructors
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
    ''' Thrown when a delete is refused because Product rows still reference the unit.
    ''' </summary>
    <Serializable()> Public Class ProductInvalidDeleteException
        Inherits Deklarit.InvalidDeleteException


        ' Constructors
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
''' What callers reach on UnitOfMeasureDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IUnitOfMeasureDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
