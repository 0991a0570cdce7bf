Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Text
Imports System.Threading
Imports Deklarit.Utils


''' <summary>
''' Moves rows of the EmployeePosition table between SQL Server and an EmployeePositionDataSet.
''' Every read path (FillByEmployeePositionID, the Fill overloads, FillPage, GetRecordCount) first
''' calls InitializeMembers to get a fresh DataStore. The fill methods end with Cleanup, which
''' disposes that DataStore. Update walks the changed rows inside one transaction. Per-call state is
''' kept in fields such as rowEmployeePosition, RcdFound11 and Gx_mode, so two operations running at
''' once on one instance would overwrite each other's state.
''' </summary>
Public Class EmployeePositionDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, IEmployeePositionDataAdapter

    ' Control members:

    Private RcdFound11 As Short
    ''' <summary>
    ''' Holds the SQL text that ScanStartEmployeeposition builds for the full or paged select.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' True while Update handles a row whose RowState is Deleted; ReadRowEmployeeposition sets it,
    ''' and it picks Delete over UpdateEmployeeposition.
    ''' </summary>
    Private _Gxremove As Boolean

    ' Data members:
    Dim dsDefault As Deklarit.Data.DataStore
    ''' <summary>
    ''' The typed data set the current operation fills or saves; every public fill or update
    ''' overwrites it with its argument.
    ''' </summary>
    Public EmployeePositionSet As EmployeePositionDataSet
    ''' <summary>
    ''' Set in Initialize. Exception messages are looked up from it by key and formatted with an
    ''' entity name.
    ''' </summary>
    Private resourceManager As System.Resources.ResourceManager

    ' command/reader/connection members:
    Dim connEmployeePositionSelect1 As Deklarit.Data.ReadOnlyConnection
    ''' <summary>
    ''' In the shown code, this command and the reader below are used only by
    ''' GetInternalRecordCount.
    ''' </summary>
    Dim cmEmployeePositionSelect1 As Deklarit.Data.ReadOnlyCommand
    Dim EmployeePositionSelect1 As IDataReader
    ''' <summary>
    ''' Read-write connection opened by Update. The concurrency check, insert, update and delete all
    ''' run on it, so they share its transaction.
    ''' </summary>
    Dim connDefault As Deklarit.Data.ReadWriteConnection
    ''' <summary>
    ''' Opened in ScanStartEmployeeposition and advanced in ScanNextEmployeeposition. It stays open
    ''' through the whole LoadDataEmployeeposition loop until ScanEndEmployeeposition closes it.
    ''' </summary>
    Dim connEmployeePositionSelect4 As Deklarit.Data.ReadOnlyConnection
    Dim cmEmployeePositionSelect4 As Deklarit.Data.ReadOnlyCommand
    Dim EmployeePositionSelect4 As IDataReader

    ' Mode and floating point members:
    Dim Gx_mode As StatementType
    ''' <summary>
    ''' Scratch slot used to save Gx_mode and restore it afterwards.
    ''' </summary>
    Dim sMode11 As StatementType
    ''' <summary>
    ''' EmployeePosition text as it was loaded: the Original version for changed and deleted rows,
    ''' the current value for added rows. CheckOptimisticConcurrencyEmployeeposition compares it
    ''' with the database.
    ''' </summary>
    Dim m__EmployeePositionOriginal As Object

    ''' <summary>
    ''' Outer transaction handed to GetReadWriteConnection. If it is Nothing when Initialize runs,
    ''' it is taken from the thread's "_Deklarit_Transaction" named data slot.
    ''' </summary>
    Public daCurrentTransaction As system.Data.IDbTransaction
    ''' <summary>
    ''' Row currently being read into or saved from. The scan and lookup methods write columns into
    ''' it before it is added to the table.
    ''' </summary>
    Public rowEmployeePosition As EmployeePositionDataSet.EmployeePositionRow
    ''' <summary>
    ''' Created by GetFillParameters. Once it exists, Fill(EmployeePositionDataSet) loads only the
    ''' row whose ID is in the first parameter's Value, instead of the whole table.
    ''' </summary>
    Public fillDataParameters() As SqlParameter

    ''' <summary>
    ''' Does no setup; every public operation calls InitializeMembers itself.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Must run before any command is built, because Cleanup disposes the previous DataStore. It
    ''' resets per-call state and opens a new DataStore on Configuration.ConnectionString.
    ''' </summary>
    Private Sub InitializeMembers()
        Me.EmployeePositionSet = New EmployeePositionDataSet()
        Me.Initialize()
        Me.dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
    End Sub

    ' Main IDataAdapter properties:

    Public Property Transaction() As IDbTransaction
        Get
            Return Me.daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            Me.daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Always reports Passthrough; the setter discards assignments.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
            ' Nothing to do here
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore; the setter discards assignments.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
            ' Nothing to do here
        End Set
    End Property

    ''' <summary>
    ''' Builds a new empty collection on every read, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection _
    Implements System.Data.IDataAdapter.TableMappings
        Get
            Return New Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Runs no query and ignores schemaType; it returns the data set's existing tables in order.
    ''' Two tables give an array of length 2; no tables give Dim x(-1), a zero-length array.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, _
                ByVal schemaType As System.Data.SchemaType) As DataTable() _
            Implements System.Data.IDataAdapter.FillSchema
        Dim tableReturn(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tableReturn, 0)
        Return tableReturn
    End Function

    ' Main IXXXDataAdapter methods:

    ' Returns the number of rows retrieved.
    Public Overridable Function Fill(ByVal dataSet As EmployeePositionDataSet, _
                ByVal dataRecord As IDataRecord) As Integer
        ' Reads the key column and delegates to Fill by ID; CInt throws when the column holds
        ' DBNull or a non-numeric value.
        Return Fill(dataSet, CInt(dataRecord("EmployeePositionID")))
    End Function

    ''' <summary>
    ''' Same as the IDataRecord overload, for a DataRow.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As EmployeePositionDataSet, _
                ByVal dataRecord As DataRow) As Integer
        Return Fill(dataSet, CInt(dataRecord("EmployeePositionID")))
    End Function

    ''' <summary>
    ''' Builds a detached row holding only the key, in the caller's table because
    ''' EmployeePositionSet is replaced first. GetByPrimaryKey fills it, and it is added to the
    ''' table only when found. The return value tells whether a row was found.
    ''' </summary>
    Public Overridable Function FillByEmployeePositionID( _
   ByVal dataSet As EmployeePositionDataSet, ByVal employeePositionID As Integer) _
    As Boolean

        InitializeMembers()

        ' Set the EmployeePositionSet member with the dataSet parameter
        Me.EmployeePositionSet = dataSet

        Me.rowEmployeePosition = Me.EmployeePositionSet.EmployeePosition.NewEmployeePositionRow()
        Me.rowEmployeePosition.EmployeePositionID = employeePositionID

        Try
            Me.LoadTableEmployeeposition()

            ' Marks the loaded row Unchanged so a later Update does not insert it again; other
            ' pending changes in the caller's set stay pending.
            If Me.RcdFound11 = 1 Then
                Me.rowEmployeePosition.AcceptChanges()
            End If
        Finally
            ' The DataStore is disposed even when the query throws; RcdFound11 is a field, so it
            ' can still be read afterwards.
            Me.Cleanup()
        End Try

        If Me.RcdFound11 = 0 Then
            Return false
        Else
            Return true
        End If

    End Function


    ''' <summary>
    ''' Turns a missing row into EmployeePositionNotFoundException, with the message taken from
    ''' resource key "inex". It returns 1 on success, the one row loaded.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As EmployeePositionDataSet, _
                ByVal employeePositionID As Integer) As Integer

        If Not FillByEmployeePositionID(dataSet, _
                        employeePositionID) Then
            Throw New EmployeePositionNotFoundException(String.Format(CultureInfo.InvariantCulture, _
                Me.resourceManager.GetString("inex"), "EmployeePosition"))
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' In parameter mode the ID is parsed from the Value's string form. An unset Value is Nothing,
    ''' and then every row is loaded.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As EmployeePositionDataSet) As Integer
        If Me.fillDataParameters Is Nothing OrElse Me.fillDataParameters(0).Value Is Nothing Then

            Try
                InitializeMembers()

                Me.EmployeePositionSet = dataSet

                ' startRow 0 with maxRows -1 selects the unbounded query, and rowsFetched can
                ' never equal -1, so every row is loaded.
                Dim rowsBefore As Integer = dataSet.EmployeePosition.Rows.Count
                Me.LoadChildEmployeeposition(0, -1)

                dataSet.AcceptChanges()
                Return dataSet.EmployeePosition.Rows.Count - rowsBefore
            Finally
                Me.Cleanup()
            End Try
        Else
            ' Goes through Fill by ID, so an ID that does not exist throws
            ' EmployeePositionNotFoundException.
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
        End If
        Return 0
    End Function

    ''' <summary>
    ''' A typed set is filled directly. Any other DataSet is given a temporary typed set that is
    ''' then merged in, so the caller's set receives an EmployeePosition table with the typed
    ''' schema.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer
        EmployeePositionSet = TryCast(dataSet, EmployeePositionDataSet)
        If (EmployeePositionSet IsNot Nothing) Then
            Return Fill(EmployeePositionSet)
        Else ' EmployeePositionSet is nothing
            EmployeePositionSet = New EmployeePositionDataSet()
            Dim rowsLoaded As Integer = Fill(EmployeePositionSet)

            dataSet.Merge(EmployeePositionSet)
            Return rowsLoaded
        End If
    End Function

    Private Function IDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer _
    Implements System.Data.IDataAdapter.Fill
        ' Routes the interface call to the public overload resolution of Fill.
        Return Me.Fill(dataSet)
    End Function

    Private Function IEmployeePositionDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer _
    Implements RALBETO.IEmployeePositionDataAdapter.Fill
        Return Me.Fill(dataSet)
    End Function

    ''' <summary>
    ''' Skips startRow rows in ID order and then loads at most maxRows. For example, startRow 20 and
    ''' maxRows 10 load the 21st through 30th lowest IDs. A negative maxRows loads every row and
    ''' ignores startRow.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As EmployeePositionDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IEmployeePositionDataAdapter.FillPage

        InitializeMembers()

        Me.EmployeePositionSet = dataSet

        Try
            Me.LoadChildEmployeeposition(startRow, maxRows)

            dataSet.AcceptChanges()
        Finally
            Me.Cleanup()
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' Opens a fresh DataStore and then counts every row of the table.
    ''' </summary>
    Public Overridable Function GetRecordCount() As Integer

        InitializeMembers()
        Try
            Return GetInternalRecordCount()
        Finally
            Me.Cleanup()
        End Try

    End Function


    Private Function GetInternalRecordCount() As Integer

        Me.connEmployeePositionSelect1 = Me.dsDefault.GetReadOnlyConnection()
        ' COUNT(*) returns one row. With the NOLOCK hint, SQL Server can include uncommitted rows
        ' in the count.
        Me.cmEmployeePositionSelect1 = Me.connEmployeePositionSelect1.GetCommand("SELECT COUNT(*) FROM [EmployeePosition] (NOLOCK) ", False)
        Me.EmployeePositionSelect1 = Me.cmEmployeePositionSelect1.FetchData()
        Dim recordCount As Integer
        ' The column is read without calling Read: FetchData leaves the reader on its first row,
        ' just as the scan code tests HasMoreRows before any Read. A null count maps to 0.
        If Me.EmployeePositionSelect1.IsDBNull(0) Then
            recordCount = 0
        Else
            recordCount = Me.EmployeePositionSelect1.GetInt32(0)
        End If
        Me.EmployeePositionSelect1.Close()
        Me.dsDefault.CloseConnection(Me.connEmployeePositionSelect1)

        Return recordCount
    End Function


    ''' <summary>
    ''' Creates one Int parameter named EmployeePositionID on first call and returns the same array
    ''' every time. Callers set its Value, and its mere existence switches
    ''' Fill(EmployeePositionDataSet) to single-row mode.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters

        If Me.fillDataParameters Is Nothing Then
            Dim param0 As SqlParameter = New SqlParameter("EmployeePositionID", SqlDbType.Int)
            Me.fillDataParameters = New SqlParameter() {param0}
        End If

        Return fillDataParameters
    End Function


    ''' <summary>
    ''' DirectCast throws InvalidCastException for a DataSet of another type. A Nothing argument
    ''' passes the cast and reaches the ArgumentException branch.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer

        InitializeMembers()

        Me.connDefault = Me.dsDefault.GetReadWriteConnection(daCurrentTransaction)
        Try
            EmployeePositionSet = DirectCast(dataSet, EmployeePositionDataSet)
        Catch
            Me.Cleanup()
            Throw
        End Try
        ' Check for EmployeePositionSet being nothing
        If Not (EmployeePositionSet Is Nothing) Then

            ' Every insert, update and delete goes through connDefault inside this transaction.
            ' Any exception, including a concurrency conflict or a position still in use, rolls
            ' back every row saved so far.
            Try
                ' Begin transaction
                Me.connDefault.BeginTransaction()

                ' Rows are handled in table order; IsRowChanged skips unchanged rows.
                For Each EmployeePositionRow As EmployeePositionDataSet.EmployeePositionRow In EmployeePositionSet.EmployeePosition
                    Me.rowEmployeePosition = EmployeePositionRow
                    If Deklarit.Data.Helpers.IsRowChanged(Me.rowEmployeePosition) Then

                        ' Must run before the action is chosen: it sets Gx_mode, captures the
                        ' original text and sets _Gxremove for deleted rows.
                        Me.ReadRowEmployeeposition()
                        ' Added rows are inserted, deleted rows are removed, and all other changed
                        ' rows are updated.
                        If Me.rowEmployeePosition.RowState = DataRowState.Added Then ' Insert record
                            Me.InsertEmployeeposition()
                        Else
                            If (Me._Gxremove) Then ' Delete record
                                Me.Delete()
                            Else ' Update record
                                Me.UpdateEmployeeposition()
                            End If
                        End If
                    End If
                Next

                ' Commit transaction
                Me.connDefault.Commit()
                ' Clears the row states so the same set can be saved again without resending these
                ' rows; deleted rows leave the table here.
                dataSet.AcceptChanges()
            Catch localException As Exception
                ' Rollback transaction
                Me.connDefault.Rollback()
                ' Rethrown after rollback, so callers see the original exception type, such as
                ' EmployeePositionDataChangedException.
                Throw localException
            Finally
                Me.Cleanup()
            End Try
        Else
            ' The message comes from resource key "nulldset".
            Me.Cleanup()
            Throw New ArgumentException(Me.resourceManager.GetString("nulldset"))
        End If
        ' Returns 0 however many rows were saved.
        Return 0
    End Function

    Private Function IDataAdapter_Update(ByVal dataSet As System.Data.DataSet) As Integer _
    Implements System.Data.IDataAdapter.Update
        Return Me.Update(dataSet)
    End Function

    Private Function IEmployeePositionDataAdapter_Update(ByVal dataSet As System.Data.DataSet) As Integer _
    Implements RALBETO.IEmployeePositionDataAdapter.Update
        Return Me.Update(dataSet)
    End Function

    ''' <summary>
    ''' Looks the row up by key and adds it to the table only when it was found.
    ''' </summary>
    Private Sub LoadTableEmployeeposition()
        Me.GetByPrimaryKey()
        If (Me.RcdFound11 = 1) Then
            Me.AddRowEmployeeposition()
        End If

    End Sub

    Private Sub LoadRowEmployeeposition()
        Me.AddRowEmployeeposition()

    End Sub

    ''' <summary>
    ''' A deleted row's current version can't be read, so changed and deleted rows take the Original
    ''' version. Added rows have no Original version, so their current value is used.
    ''' </summary>
    Private Sub ReadRowEmployeeposition()
        Me.Gx_mode = Deklarit.Utils.Mode.FromRowState(Me.rowEmployeePosition.RowState)
        If (Me.rowEmployeePosition.RowState <> DataRowState.Added) Then
            Me.m__EmployeePositionOriginal = Me.rowEmployeePosition("EmployeePosition", DataRowVersion.Original)
        Else
            Me.m__EmployeePositionOriginal = Me.rowEmployeePosition("EmployeePosition")
        End If

        Me._Gxremove = (Me.rowEmployeePosition.RowState = DataRowState.Deleted)
        If (Me._Gxremove) Then
            ' From here on, rowEmployeePosition is the row CloneOriginalDataRow returns, not the
            ' table's own row, so later reads of EmployeePositionID do not touch the deleted row
            ' itself.
            Me.rowEmployeePosition = DirectCast(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(Me.rowEmployeePosition), EmployeePositionDataSet.EmployeePositionRow)
        End If

    End Sub

    ''' <summary>
    ''' Uses a short-lived read-only connection and takes the key from rowEmployeePosition. On a hit
    ''' it overwrites both columns and sets RcdFound11 to 1; otherwise it sets RcdFound11 to 0.
    ''' </summary>
    Private Sub GetByPrimaryKey()

        Dim connEmployeePosition As Deklarit.Data.ReadOnlyConnection
        Dim cmEmployeePosition As Deklarit.Data.ReadOnlyCommand
        connEmployeePosition = dsDefault.GetReadOnlyConnection()
        cmEmployeePosition = connEmployeePosition.GetCommand( _
            "SELECT [EmployeePositionID], [EmployeePosition] FROM [EmployeePosition] (NOLOCK) WHERE [EmployeePositionID] = @EmployeePositionID ", _
               False)

        ' The parameter is added only if the command has none, so position 0 in SetParameter
        ' always refers to @EmployeePositionID.
        If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then
            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))
        End If

        cmEmployeePosition.SetParameter(0, Me.rowEmployeePosition("EmployeePositionID"))
        Dim EmployeePosition As IDataReader
        EmployeePosition = cmEmployeePosition.FetchData()
        If cmEmployeePosition.HasMoreRows Then
            Me.RcdFound11 = 1
            Me.rowEmployeePosition("EmployeePositionID") = dsDefault.Db.GetInt32(EmployeePosition, 0)
            Me.rowEmployeePosition("EmployeePosition") = dsDefault.Db.GetString(EmployeePosition, 1)
            Me.sMode11 = Me.Gx_mode
            Me.Gx_mode = StatementType.Select
            Me.Gx_mode = Me.sMode11
        Else
            Me.RcdFound11 = 0
        End If

        EmployeePosition.Close()
        dsDefault.CloseConnection(connEmployeePosition)


    End Sub

    ''' <summary>
    ''' For updates and deletes, re-reads the row with UPDLOCK inside the open transaction, so the
    ''' row stays locked against other writers until commit or rollback. For example, a row loaded
    ''' as "Clerk" that someone else has since saved as "Senior Clerk" fails the comparison and
    ''' throws EmployeePositionDataChangedException.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyEmployeeposition()
        ' An insert has no stored row to compare against, so the read is skipped when Gx_mode is
        ' Insert.
        If Not Me.Gx_mode = StatementType.Insert Then
            Dim cmEmployeePosition As Deklarit.Data.ReadWriteCommand
            cmEmployeePosition = Me.connDefault.GetCommand( _
                "SELECT [EmployeePositionID], [EmployeePosition] FROM [EmployeePosition] (UPDLOCK) WHERE [EmployeePositionID] = @EmployeePositionID ", _
                   False)

            If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then
                cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))
            End If

            cmEmployeePosition.SetParameter(0, Me.rowEmployeePosition("EmployeePositionID"))
            Dim EmployeePosition As IDataReader
            EmployeePosition = cmEmployeePosition.FetchData()
            ' When the command reports a lock, the reader is closed and
            ' EmployeePositionDataLockedException is thrown, with its message from key "lock".
            If cmEmployeePosition.Locked Then
                EmployeePosition.Close()
                Throw New EmployeePositionDataLockedException(String.Format(CultureInfo.InvariantCulture, _
                    Me.resourceManager.GetString("lock"), "EmployeePosition"))
            End If
            ' AndAlso keeps GetString from running when no row came back; a row deleted by someone
            ' else therefore also counts as changed.
            If Not ((cmEmployeePosition.HasMoreRows) AndAlso _
            (Deklarit.Utils.StringUtil.ObjectStringEquals(Me.m__EmployeePositionOriginal, dsDefault.Db.GetString(EmployeePosition, 1)))) Then
                EmployeePosition.Close()
                Throw New EmployeePositionDataChangedException(String.Format(CultureInfo.InvariantCulture, _
                    Me.resourceManager.GetString("waschg"), "EmployeePosition"))
            End If
            EmployeePosition.Close()
        End If
    End Sub

    ''' <summary>
    ''' Order: concurrency check, then the Updating event, then INSERT, then the Updated event. The
    ''' same batch selects SCOPE_IDENTITY, so the identity value the database assigned replaces
    ''' whatever key the row carried.
    ''' </summary>
    Private Sub InsertEmployeeposition()
        Me.CheckOptimisticConcurrencyEmployeeposition()
        Me.AfterConfirmEmployeeposition()
        Dim cmEmployeePosition As Deklarit.Data.ReadWriteCommand
        cmEmployeePosition = Me.connDefault.GetCommand( _
            "INSERT INTO [EmployeePosition] ([EmployeePosition]) VALUES (@EmployeePosition); SELECT SCOPE_IDENTITY()", _
               False)

        If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then
            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePosition", SqlDbType.VarChar, 50))
        End If
        cmEmployeePosition.SetParameter(0, Me.rowEmployeePosition("EmployeePosition"))

        Dim EmployeePosition As IDataReader
        EmployeePosition = cmEmployeePosition.FetchData()
        ' SCOPE_IDENTITY returns a numeric value, which the reader exposes as Decimal; it is
        ' narrowed to Integer here.
        Me.rowEmployeePosition.EmployeePositionID = Convert.ToInt32(EmployeePosition.GetDecimal(0))
        EmployeePosition.Close()
        If cmEmployeePosition.DupKey Then
        End If
        ' Raised inside the still-open transaction, so handlers see the new ID, and a later row's
        ' failure can still roll this insert back.
        OnEmployeePositionUpdated(New EmployeePositionEventArgs(Me.rowEmployeePosition, StatementType.Insert))

        Me.EndLevelEmployeeposition()
    End Sub

    ''' <summary>
    ''' Same order as the insert: a locking concurrency check, the Updating event, an UPDATE by key,
    ''' then the Updated event.
    ''' </summary>
    Private Sub UpdateEmployeeposition()
        Me.CheckOptimisticConcurrencyEmployeeposition()
        Me.AfterConfirmEmployeeposition()
        Dim cmEmployeePosition As Deklarit.Data.ReadWriteCommand
        cmEmployeePosition = Me.connDefault.GetCommand( _
            "UPDATE [EmployeePosition] SET [EmployeePosition]=@EmployeePosition  WHERE [EmployeePositionID] = @EmployeePositionID", _
               False)
        If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then
            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePosition", SqlDbType.VarChar, 50))
            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))
        End If
        cmEmployeePosition.SetParameter(0, Me.rowEmployeePosition("EmployeePosition"))
        cmEmployeePosition.SetParameter(1, Me.rowEmployeePosition("EmployeePositionID"))
        cmEmployeePosition.ExecuteStmt()
        OnEmployeePositionUpdated(New EmployeePositionEventArgs(Me.rowEmployeePosition, StatementType.Update))

        Me.EndLevelEmployeeposition()
    End Sub

    ''' <summary>
    ''' Gx_mode is forced to Delete before the concurrency check and the event arguments use it.
    ''' </summary>
    Private Sub Delete()
        Me.Gx_mode = StatementType.Delete
        Me.CheckOptimisticConcurrencyEmployeeposition()
        Me.AfterConfirmEmployeeposition()
        Dim cmEmployeePosition As Deklarit.Data.ReadWriteCommand
        cmEmployeePosition = Me.connDefault.GetCommand("DELETE FROM [EmployeePosition]  WHERE [EmployeePositionID] = @EmployeePositionID", False)
        If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then
            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))
        End If
        ' With the foreign-key error mask set, the code checks ForeignKeyError after execution to
        ' detect a position that is still referenced.
        cmEmployeePosition.ErrorMask = Deklarit.Data.ErrorMask.ForeignKey
        cmEmployeePosition.SetParameter(0, Me.rowEmployeePosition("EmployeePositionID"))
        cmEmployeePosition.ExecuteStmt()
        ' On a foreign-key error, CheckDeleteErrorsEmployeeposition throws when an Employee row
        ' still uses this position. Update's catch then rolls back the whole batch.
        If cmEmployeePosition.ForeignKeyError Then
            Me.CheckDeleteErrorsEmployeeposition()
        End If
        OnEmployeePositionUpdated(New EmployeePositionEventArgs(Me.rowEmployeePosition, StatementType.Delete))

        Me.rowEmployeePosition.Delete()
        Me.sMode11 = Me.Gx_mode
        Me.Gx_mode = StatementType.Delete
        Me.EndLevelEmployeeposition()
        Me.Gx_mode = Me.sMode11
    End Sub

    ''' <summary>
    ''' Runs on its own read-only connection, outside the write transaction, with NOLOCK. If no
    ''' Employee row is found, it returns quietly and Delete carries on.
    ''' </summary>
    Private Sub CheckDeleteErrorsEmployeeposition()

        Dim connEmployee As Deklarit.Data.ReadOnlyConnection
        Dim cmEmployee As Deklarit.Data.ReadOnlyCommand
        connEmployee = dsDefault.GetReadOnlyConnection()
        cmEmployee = connEmployee.GetCommand("SELECT [EmployeeID] FROM [Employee] (NOLOCK) WHERE [EmployeePositionID] = @EmployeePositionID ", _
               False)

        If cmEmployee.IDbCommand.Parameters.Count = 0 Then
            cmEmployee.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))
        End If

        cmEmployee.SetParameter(0, Me.rowEmployeePosition("EmployeePositionID"))
        Dim Employee As IDataReader
        Employee = cmEmployee.FetchData()
        If cmEmployee.HasMoreRows Then
            ' There is no Finally here, so the reader and the connection are closed by hand before
            ' the throw.
            Employee.Close()
            dsDefault.CloseConnection(connEmployee)
            Throw New EmployeeInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Employee"))
        End If

        Employee.Close()

        dsDefault.CloseConnection(connEmployee)
    End Sub

    Private Sub EndLevelEmployeeposition()
        If Not Me.Gx_mode = StatementType.Insert Then
        End If
    End Sub

    ''' <summary>
    ''' Every variant orders by ID. For startRow 20 and maxRows 10, the innermost TOP 20 lists the
    ''' IDs to skip, the middle TOP 10 picks the next ten, and the outer query fetches their
    ''' columns. A negative startRow with a non-negative maxRows puts a negative TOP into the text,
    ''' which SQL Server rejects.
    ''' </summary>
    Private Sub ScanStartEmployeeposition(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.connEmployeePositionSelect4 = Me.dsDefault.GetReadOnlyConnection()
        If maxRows >= 0 Then
            If startRow = 0 Then
                Me.scmdbuf = "SELECT TOP " + maxRows.ToString() + _
                    "  [EmployeePositionID], [EmployeePosition] FROM [EmployeePosition] (NOLOCK) ORDER BY [EmployeePositionID]"
            Else
                Me.scmdbuf = "SELECT [EmployeePositionID], [EmployeePosition] FROM [EmployeePosition] (NOLOCK) " + _
                    "WHERE [EmployeePositionID] IN ( SELECT TOP " + maxRows.ToString + _
                    " [EmployeePositionID] " + _
                    " FROM [EmployeePosition] (NOLOCK) " + _
                    "WHERE [EmployeePositionID] NOT IN ( SELECT TOP " + startRow.ToString + _
                    " [EmployeePositionID] " + _
                    " FROM [EmployeePosition] (NOLOCK) ORDER BY [EmployeePositionID]) ORDER BY [EmployeePositionID]) ORDER BY [EmployeePositionID]"
            End If
        Else ' maxRows == -1
            Me.scmdbuf = "SELECT [EmployeePositionID], [EmployeePosition] FROM [EmployeePosition] (NOLOCK) ORDER BY [EmployeePositionID] "
        End If
        Me.cmEmployeePositionSelect4 = Me.connEmployeePositionSelect4.GetCommand(scmdbuf, False)

        ' FetchData leaves the reader on its first row. RcdFound11 is cleared so that
        ' ScanLoadEmployeeposition alone decides whether a row exists.
        Me.EmployeePositionSelect4 = Me.cmEmployeePositionSelect4.FetchData()
        Me.RcdFound11 = 0
        Me.ScanLoadEmployeeposition()
    End Sub

    Private Sub ScanNextEmployeeposition()
        ' The result of Read is stored in HasMoreRows, which is what ScanLoadEmployeeposition
        ' tests.
        Me.cmEmployeePositionSelect4.HasMoreRows = Me.EmployeePositionSelect4.Read()
        Me.RcdFound11 = 0
        Me.ScanLoadEmployeeposition()
    End Sub

    ''' <summary>
    ''' Copies the reader's current row into rowEmployeePosition when one exists. If none does,
    ''' RcdFound11 keeps the 0 its callers set.
    ''' </summary>
    Private Sub ScanLoadEmployeeposition()
        Me.Gx_mode = StatementType.Select
        If (Me.cmEmployeePositionSelect4.HasMoreRows) Then
            Me.RcdFound11 = 1
            Me.rowEmployeePosition("EmployeePositionID") = Me.dsDefault.Db.GetInt32(Me.EmployeePositionSelect4, 0)
            Me.rowEmployeePosition("EmployeePosition") = Me.dsDefault.Db.GetString(Me.EmployeePositionSelect4, 1)
        End If

    End Sub

    Private Sub ScanEndEmployeeposition()
        Me.EmployeePositionSelect4.Close()
        Me.dsDefault.CloseConnection(Me.connEmployeePositionSelect4)
    End Sub

    ''' <summary>
    ''' Raised before the SQL statement runs. An exception from a handler propagates to Update's
    ''' catch and rolls back the transaction.
    ''' </summary>
    Private Sub AfterConfirmEmployeeposition()
        OnEmployeePositionUpdating(New EmployeePositionDataAdapter.EmployeePositionEventArgs(Me.rowEmployeePosition, Gx_mode))

    End Sub

    Private Sub CreateNewRowEmployeeposition()
        Me.rowEmployeePosition = Me.EmployeePositionSet.EmployeePosition.NewEmployeePositionRow()
    End Sub

    ''' <summary>
    ''' A fresh row must exist before the scan starts, because ScanLoadEmployeeposition writes
    ''' straight into rowEmployeePosition.
    ''' </summary>
    Private Sub LoadChildEmployeeposition(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.CreateNewRowEmployeeposition()

        Me.ScanStartEmployeeposition(startRow, maxRows)
        Me.LoadDataEmployeeposition(maxRows)
    End Sub

    ''' <summary>
    ''' Each pass adds the filled row, creates an empty one and reads the next record. Example: two
    ''' records with maxRows 10 add row 1 (count 1), then row 2 (count 2), after which the next read
    ''' finds nothing and RcdFound11 becomes 0. The last empty row is never added.
    ''' </summary>
    Private Sub LoadDataEmployeeposition(ByVal maxRows As Integer)
        Me.EmployeePositionSet.EmployeePosition.BeginLoadData()
        Dim rowsFetched As Integer = 0

        If Not (Me.RcdFound11 = 0) Then
            Me.ScanLoadEmployeeposition()

            Do While ((Me.RcdFound11 <> 0) And _
                    (rowsFetched <> maxRows))
                ' Update top table(s) with information
                ' from the last fetch.
                rowsFetched = (rowsFetched + 1)
                Me.LoadRowEmployeeposition()
                Me.CreateNewRowEmployeeposition()
                Me.ScanNextEmployeeposition()

            Loop
        End If
        Me.ScanEndEmployeeposition()

        ' If the table has a primary key, an ID already present in the caller's table makes
        ' EndLoadData throw a ConstraintException.
        Me.EmployeePositionSet.EmployeePosition.EndLoadData()
    End Sub

    ''' <summary>
    ''' The row enters the table as Added; the fill methods call AcceptChanges afterwards.
    ''' </summary>
    Private Sub AddRowEmployeeposition()
        Me.EmployeePositionSet.EmployeePosition.AddEmployeePositionRow(Me.rowEmployeePosition)
    End Sub

    ' Helper classes:

    Public Class EmployeePositionEventArgs
        Inherits EventArgs

        Public _statementType As StatementType
        Public _dataRow As EmployeePositionDataSet.EmployeePositionRow

        Public Sub New(ByVal row As EmployeePositionDataSet.EmployeePositionRow, _
            ByVal statementType As StatementType)

            MyBase.New()
            Me._dataRow = row
            Me._statementType = statementType

        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return Me._statementType
            End Get
        End Property

        ''' <summary>
        ''' Handlers may replace the row, but the adapter never reads it back after raising an
        ''' event.
        ''' </summary>
        Public Property Row() As EmployeePositionDataSet.EmployeePositionRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As EmployeePositionDataSet.EmployeePositionRow)
                Me._dataRow = Value

            End Set
        End Property
    End Class

    ''' <summary>
    ''' Thrown by Fill by ID when the key matches no row. The serialization constructor lets the
    ''' exception cross remoting boundaries, which matters because the adapter is
    ''' MarshalByRefObject.
    ''' </summary>
    <Serializable()> _
    Public Class EmployeePositionNotFoundException
        Inherits Deklarit.DataNotFoundException

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown by the concurrency check when the row being saved is locked.
    ''' </summary>
    <Serializable()> _
    Public Class EmployeePositionDataLockedException
        Inherits Deklarit.DataLockedException

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown by the concurrency check when the stored text differs from the loaded text or the row
    ''' is gone.
    ''' </summary>
    <Serializable()> _
    Public Class EmployeePositionDataChangedException
        Inherits Deklarit.DataChangedException

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown when a position being deleted is still referenced by an Employee row.
    ''' </summary>
    <Serializable()> _
    Public Class EmployeeInvalidDeleteException
        Inherits Deklarit.InvalidDeleteException

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As System.Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    Public Delegate Sub EmployeePositionUpdateEventHandler(ByVal sender As Object, _
             ByVal e As EmployeePositionEventArgs)

    ''' <summary>
    ''' Raised after each successful insert, update or delete, while the transaction is still open.
    ''' </summary>
    Public Event EmployeePositionUpdated As EmployeePositionUpdateEventHandler

    Private Sub OnEmployeePositionUpdated(ByVal e As EmployeePositionEventArgs)
        RaiseEvent EmployeePositionUpdated(Me, e)
    End Sub

    ''' <summary>
    ''' Raised after the concurrency check and before each statement runs.
    ''' </summary>
    Public Event EmployeePositionUpdating As EmployeePositionUpdateEventHandler

    Private Sub OnEmployeePositionUpdating(ByVal e As EmployeePositionEventArgs)
        RaiseEvent EmployeePositionUpdating(Me, e)
    End Sub

    ' General utility methods:

    Protected Sub Cleanup()
        ' Disposes the DataStore. Because InitializeMembers builds a new one, the same instance
        ' can run further operations.
        Me.dsDefault.Dispose()
    End Sub
    ''' <summary>
    ''' Resets per-call state. The transaction is taken from the thread slot only while none is set,
    ''' and once assigned it is kept for later calls on this instance.
    ''' </summary>
    Private Sub Initialize()
        Me.resourceManager = Deklarit.Utils.ResourceManager.Instance
        Me.RcdFound11 = 0
        Me._Gxremove = False
        Me.m__EmployeePositionOriginal = New [Object]()
        Me.scmdbuf = ""
        If (Me.Transaction Is Nothing) Then
            Me.Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub

End Class

''' <summary>
''' What callers reach on EmployeePositionDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IEmployeePositionDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As EmployeePositionDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
