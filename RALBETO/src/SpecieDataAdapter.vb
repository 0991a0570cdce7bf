Option Strict On
Option Explicit On
#Region "Imports"

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Globalization
Imports System.Runtime.Serialization
Imports System.Threading

Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils

Imports System.Configuration
#End Region

''' <summary>
''' Moves species rows between the Specie table and a typed SpecieDataSet: key lookups, full or
''' paged scans, a count, and a transactional save. Each public entry point calls InitializeMembers
''' for a fresh DataStore, works through shared fields (rowSpecie as the current row, Gx_mode as its
''' statement kind, RcdFound35 as the found flag, plus the reader fields), then calls Cleanup to
''' dispose the store. Saving rereads each existing row under an update lock and compares it with
''' the caller's original values. It raises SpecieUpdating before and SpecieUpdated after each
''' statement, and commits only when every row succeeds.
''' </summary>
Public Class SpecieDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter, ISpecieDataAdapter

    ''' <summary>
    ''' Typed set that loads fill and saves read. InitializeMembers replaces it with a new empty
    ''' set, so each entry point assigns the caller's set only after that call.
    ''' </summary>
    Public SpecieSet As SpecieDataSet
    ''' <summary>
    ''' Outer transaction handed to GetReadWriteConnection in Update; when it is Nothing, Initialize
    ''' takes one from the thread data slot named _Deklarit_Transaction.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Current row shared by the load, check and write methods; every step reads and writes through
    ''' this field rather than taking a row parameter.
    ''' </summary>
    Public rowSpecie As SpecieDataSet.SpecieRow

    ''' <summary>
    ''' Stays Nothing until GetFillParameters creates it; after that, Fill(SpecieSet) skips the
    ''' table scan and does a single-key fill from element 0.
    ''' </summary>
    Public fillDataParameters As SqlParameter()
    ' Event Handlers
#Region "Event declarations"

    ''' <summary>
    ''' Passed to SpecieUpdating and SpecieUpdated; StatementType tells handlers whether the row is
    ''' being inserted, updated or deleted.
    ''' </summary>
    Public Class SpecieEventArgs
        Inherits EventArgs

        Public Sub New(ByVal row As SpecieDataSet.SpecieRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        Public Property Row() As SpecieDataSet.SpecieRow
            Get
                Return _dataRow
            End Get
            Set(ByVal Value As SpecieDataSet.SpecieRow)
                _dataRow = value
            End Set
        End Property

        Public _statementType As StatementType
        Public _dataRow As SpecieDataSet.SpecieRow
    End Class

    Public Delegate Sub SpecieUpdateEventHandler(ByVal sender As Object, ByVal e As SpecieDataAdapter.SpecieEventArgs)

    ''' <summary>
    ''' Raised after a row's SQL statement ran, inside the still-open transaction; an exception
    ''' thrown by a handler reaches Update's Catch and rolls back the whole save.
    ''' </summary>
    Public Event SpecieUpdated As SpecieUpdateEventHandler
    ''' <summary>
    ''' Raised by AfterConfirmSpecie once the concurrency check has passed and before the row's
    ''' INSERT, UPDATE or DELETE runs.
    ''' </summary>
    Public Event SpecieUpdating As SpecieUpdateEventHandler

    Private Sub OnSpecieUpdated(ByVal e As SpecieEventArgs)
        RaiseEvent SpecieUpdated(Me, e)
    End Sub

    Private Sub OnSpecieUpdating(ByVal e As SpecieEventArgs)
        RaiseEvent SpecieUpdating(Me, e)
    End Sub
#End Region

    ' Custom Exceptions
#Region "Exceptions"
    ''' <summary>
    ''' Thrown by Fill(SpecieSet, Int16) when no row has the requested code.
    ''' </summary>
    <Serializable()> _
    Public Class SpecieNotFoundException
        Inherits DataNotFoundException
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

    ''' <summary>
    ''' Thrown when the UPDLOCK read in the concurrency check reports the row as locked.
    ''' </summary>
    <Serializable()> _
    Public Class SpecieDataLockedException
        Inherits DataLockedException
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

    ''' <summary>
    ''' Thrown when the row is gone or its description or active flag no longer match the values the
    ''' caller originally read.
    ''' </summary>
    <Serializable()> _
    Public Class SpecieDataChangedException
        Inherits DataChangedException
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

    ''' <summary>
    ''' Thrown by CheckDeleteErrorsSpecie when a Product row still refers to the species being
    ''' deleted.
    ''' </summary>
    <Serializable()> _
    Public Class ProductInvalidDeleteException
        Inherits InvalidDeleteException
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
#End Region

    ''' <summary>
    ''' Must run first in each entry point: it resets per-call state and opens a new DataStore,
    ''' which Cleanup disposes at the end of that call. It also discards SpecieSet, so callers set
    ''' it afterwards.
    ''' </summary>
    Private Sub InitializeMembers()
        SpecieSet = New SpecieDataSet()
        Initialize()
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    End Sub

    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property


    ' IDataAdapter Members
#Region "Implementation of IDataAdapter Members"

    ''' <summary>
    ''' Fixed at Passthrough; the setter ignores its value.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at Ignore; the setter ignores its value.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Returns a new empty collection on every call, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Returns the data set's own tables without querying the database; schemaType is not used.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        Dim schemaTables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(schemaTables, 0)
        Return schemaTables
    End Function

    ''' <summary>
    ''' Reads the SpecieCode column from the record and does a single-key fill, which throws
    ''' SpecieNotFoundException when no row matches.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As SpecieDataSet, ByVal dataRecord As IDataRecord) As Integer
        Return Fill(dataSet, CType(dataRecord("SpecieCode"), Int16))
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As SpecieDataSet, ByVal dataRecord As DataRow) As Integer
        Return Fill(dataSet, CType(dataRecord("SpecieCode"), Int16))
    End Function

#End Region

    ' Data Adapter Methods

    Public Overridable Overloads Function FillBySpecieCode(ByVal dataSet As SpecieDataSet, ByVal specieCode As Int16) As Boolean
        ' Loads one species by key: a detached row holding only the key goes to LoadTableSpecie,
        ' which adds it to the table only if the lookup found it. The result is whether RcdFound35
        ' was set to 1.
        InitializeMembers()
        SpecieSet = dataSet

        rowSpecie = SpecieSet.Specie.NewSpecieRow()

        rowSpecie.SpecieCode = specieCode

        Try
            LoadTableSpecie()
            ' AcceptChanges marks the loaded row Unchanged, so a later Update does not write it
            ' back.
            If RcdFound35 = 1 Then
                rowSpecie.AcceptChanges()
            End If
        Finally
            Cleanup()
        End Try

        If RcdFound35 = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Turns a missing row into SpecieNotFoundException; on success it returns 1, the one row loaded.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As SpecieDataSet, ByVal specieCode As Int16) As Integer
        If Not FillBySpecieCode(dataSet, specieCode) Then
            Throw New SpecieNotFoundException(String.Format(CultureInfo.InvariantCulture, _
              resourceManager.GetString("inex"), "Specie"))
        End If
        Return 1
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As SpecieDataSet) As Integer
        ' Once GetFillParameters has been called, a whole-set fill becomes a key lookup on the
        ' parameter's value, which must be text that Int16.Parse accepts.
        If (Not fillDataParameters Is Nothing) AndAlso (Not fillDataParameters(0).Value Is Nothing) Then
            Return Fill(dataSet, Int16.Parse(fillDataParameters(0).Value.ToString()))
        End If

        Dim rowsBefore As Integer = dataSet.Specie.Rows.Count
        Try
            InitializeMembers()
            SpecieSet = dataSet
            ' startRow 0 and maxRows -1 select every row ordered by SpecieCode; LoadDataSpecie's
            ' row limit never equals -1, so the loop ends only when the reader runs out.
            LoadChildSpecie(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return dataSet.Specie.Rows.Count - rowsBefore
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ISpecieDataAdapter.Fill
        ' A typed set is filled in place; any other DataSet receives the rows by Merge from a
        ' temporary typed set.
        SpecieSet = TryCast(dataSet, SpecieDataSet)
        If Not (SpecieSet Is Nothing) Then
            Return Fill(SpecieSet)
        End If

        SpecieSet = New SpecieDataSet()
        Dim rowsLoaded As Integer = Fill(SpecieSet)
        dataSet.Merge(SpecieSet)
        Return rowsLoaded
    End Function

    ''' <summary>
    ''' Loads rows startRow+1 through startRow+maxRows in SpecieCode order; for example, startRow 20
    ''' and maxRows 10 load the 21st to 30th codes. A negative maxRows loads every row.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As SpecieDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ISpecieDataAdapter.FillPage
        InitializeMembers()
        SpecieSet = dataSet
        Try
            LoadChildSpecie(startRow, maxRows)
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
        connSpecieSelect1 = dsDefault.GetReadOnlyConnection()
        ' NOLOCK reads without waiting on other writers' locks, so the count can include
        ' uncommitted rows.
        cmSpecieSelect1 = connSpecieSelect1.GetCommand("SELECT COUNT(*) FROM [Specie] (NOLOCK) ", False)
        SpecieSelect1 = cmSpecieSelect1.FetchData()
        Dim recordCount As Int32

        ' A NULL first column is counted as 0.
        If SpecieSelect1.IsDBNull(0) Then
            recordCount = 0
        Else
            recordCount = SpecieSelect1.GetInt32(0)
        End If
        SpecieSelect1.Close()
        dsDefault.CloseConnection(connSpecieSelect1)

        Return recordCount
    End Function

    ''' <summary>
    ''' Creates the single SpecieCode parameter on the first call and returns the same array
    ''' afterwards; once the array exists, Fill(SpecieSet) becomes a key lookup on its value.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        If (fillDataParameters Is Nothing) Then
            Dim specieCode As New SqlParameter("SpecieCode", SqlDbType.SmallInt)
            fillDataParameters = New SqlParameter() {specieCode}
        End If

        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Writes every changed row in one transaction on connDefault. Rows are visited in table order;
    ''' ReadRowSpecie captures each row's original values, then added rows are inserted, deleted
    ''' rows deleted and others updated. Any exception, including one from a handler or the
    ''' concurrency check, rolls back every row already written and is rethrown; AcceptChanges runs
    ''' only after all rows succeeded.
    ''' </summary>
    Public Overridable Overloads Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, ISpecieDataAdapter.Update
        Dim typedSet As SpecieDataSet = CType(dataSet, SpecieDataSet)
        InitializeMembers()
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
        ' CType throws for a DataSet that is not a SpecieDataSet, so the Else branch is reached
        ' only for Nothing.
        SpecieSet = typedSet
        If Not (SpecieSet Is Nothing) Then
            Try
                connDefault.BeginTransaction()
                For Each row As SpecieDataSet.SpecieRow In SpecieSet.Specie
                    rowSpecie = row
                    If (Helpers.IsRowChanged(rowSpecie)) Then
                        ReadRowSpecie()
                        If (rowSpecie.RowState = DataRowState.Added) Then
                            InsertSpecie()
                        Else
                            ' _Gxremove is set by ReadRowSpecie for deleted rows, so it must be
                            ' read after that call.
                            If (_Gxremove) Then
                                Delete()
                            Else
                                UpdateSpecie()
                            End If
                        End If
                    End If
                Next
                connDefault.Commit()
                dataSet.AcceptChanges()
            Catch ex As Exception
                connDefault.Rollback()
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


    ' Load and read Row Methods
    Private Sub LoadTableSpecie()
        ' Looks up rowSpecie's key and appends the row to the table only when it was found, so a
        ' missing key leaves the table unchanged.
        GetByPrimaryKey()

        If (RcdFound35 = 1) Then
            AddRowSpecie()
        End If
    End Sub

    Private Sub LoadRowSpecie()
        AddRowSpecie()
    End Sub

    Private Sub ReadRowSpecie()
        ' Gx_mode drives the concurrency check and the StatementType reported to handlers for this
        ' row.
        Gx_mode = Mode.FromRowState(rowSpecie.RowState)

        ' Existing rows keep the values the caller first read as their Original version, and
        ' CheckOptimisticConcurrencySpecie compares those with the database. Added rows have no
        ' original version, so their current values are taken.
        If Not (rowSpecie.RowState = DataRowState.Added) Then
            m__SpecieDescriptionOriginal = rowSpecie("SpecieDescription", DataRowVersion.Original)
            m__SpecieActiveOriginal = rowSpecie("SpecieActive", DataRowVersion.Original)
        Else
            m__SpecieDescriptionOriginal = rowSpecie("SpecieDescription")
            m__SpecieActiveOriginal = rowSpecie("SpecieActive")
        End If

        ' A deleted row's current values cannot be read in ADO.NET, so a copy built from its
        ' original version becomes the current row for the DELETE.
        _Gxremove = (rowSpecie.RowState = DataRowState.Deleted)
        If (_Gxremove) Then
            rowSpecie = DirectCast(DataSetUtil.CloneOriginalDataRow(rowSpecie), SpecieDataSet.SpecieRow)
        End If
    End Sub

    ''' <summary>
    ''' Reads one row by key into rowSpecie without locking and sets RcdFound35 to 1 or 0; the
    ''' caller decides whether to add the row.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim connPrimaryKey As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim cmPrimaryKey As ReadOnlyCommand

        cmPrimaryKey = connPrimaryKey.GetCommand("SELECT [SpecieCode], [SpecieDescription], [SpecieActive] FROM [Specie] (NOLOCK) WHERE [SpecieCode] = @SpecieCode ", False)
        ' Parameters are added once per command and then set by position; index 0 is @SpecieCode.
        If (cmPrimaryKey.IDbCommand.Parameters.Count = 0) Then
            cmPrimaryKey.IDbCommand.Parameters.Add(New SqlParameter("@SpecieCode", SqlDbType.SmallInt))
        End If

        cmPrimaryKey.SetParameter(0, rowSpecie("SpecieCode"))

        Dim dataReader As IDataReader = cmPrimaryKey.FetchData()
        If (cmPrimaryKey.HasMoreRows) Then
            RcdFound35 = 1
            rowSpecie("SpecieCode") = dsDefault.Db.GetInt16(dataReader, 0)
            rowSpecie("SpecieDescription") = dsDefault.Db.GetString(dataReader, 1)
            rowSpecie("SpecieActive") = dsDefault.Db.GetBoolean(dataReader, 2)
            sMode35 = Gx_mode
            Gx_mode = StatementType.Select

            Gx_mode = sMode35
        Else
            RcdFound35 = 0
        End If
        dataReader.Close()
        dsDefault.CloseConnection(connPrimaryKey)
    End Sub

    ''' <summary>
    ''' Skipped in Insert mode. For updates and deletes it rereads the row with UPDLOCK inside the
    ''' save transaction, holding off other writers until the transaction ends. Example: the caller
    ''' read the description 'Dog' and another user then saved 'Canine'; 'Dog' differs from
    ''' 'Canine', so SpecieDataChangedException is thrown and the save rolls back.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencySpecie()
        Dim cmOptConSpecie As ReadWriteCommand
        If Not (Gx_mode = StatementType.Insert) Then
            cmOptConSpecie = connDefault.GetCommand("SELECT [SpecieCode], [SpecieDescription], [SpecieActive] FROM [Specie] (UPDLOCK) WHERE [SpecieCode] = @SpecieCode ", False)
            If (cmOptConSpecie.IDbCommand.Parameters.Count = 0) Then
                cmOptConSpecie.IDbCommand.Parameters.Add(New SqlParameter("@SpecieCode", SqlDbType.SmallInt))
            End If

            cmOptConSpecie.SetParameter(0, rowSpecie("SpecieCode"))
            Dim dataReader As IDataReader = cmOptConSpecie.FetchData()
            If (cmOptConSpecie.Locked) Then
                dataReader.Close()
                Throw New SpecieDataLockedException(String.Format(CultureInfo.InvariantCulture, _
                 resourceManager.GetString("lock"), "Specie"))
            End If
            ' Also fails when no row came back, because HasMoreRows is tested first; the active
            ' flag is compared as a Boolean through Equals.
            If Not (cmOptConSpecie.HasMoreRows AndAlso StringUtil.ObjectStringEquals(m__SpecieDescriptionOriginal, dsDefault.Db.GetString(dataReader, 1)) AndAlso m__SpecieActiveOriginal.Equals(dsDefault.Db.GetBoolean(dataReader, 2))) Then
                dataReader.Close()
                Throw New SpecieDataChangedException(String.Format(CultureInfo.InvariantCulture, _
                 resourceManager.GetString("waschg"), "Specie"))
            End If

            dataReader.Close()
        End If
    End Sub

    ' Insert Methods
    Private Sub InsertSpecie()
        CheckOptimisticConcurrencySpecie()

        AfterConfirmSpecie()

        Dim cmInsert As ReadWriteCommand
        ' SpecieCode is not sent: the database generates it, and SCOPE_IDENTITY in the same batch
        ' returns it as a numeric, which is read as Decimal and narrowed to Int16 into the row.
        cmInsert = connDefault.GetCommand("INSERT INTO [Specie] ([SpecieDescription], [SpecieActive]) VALUES (@SpecieDescription, @SpecieActive); SELECT SCOPE_IDENTITY()", False)
        If (cmInsert.IDbCommand.Parameters.Count = 0) Then
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@SpecieDescription", SqlDbType.VarChar, 50))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@SpecieActive", SqlDbType.Bit))
        End If

        cmInsert.SetParameter(0, rowSpecie("SpecieDescription"))
        cmInsert.SetParameter(1, rowSpecie("SpecieActive"))

        Dim dataReader As IDataReader = cmInsert.FetchData()
        rowSpecie.SpecieCode = CType(dataReader.GetDecimal(0), Int16)
        dataReader.Close()

        If (cmInsert.DupKey) Then
        End If

        ' Handlers see the row already carrying its generated SpecieCode.
        OnSpecieUpdated(New SpecieEventArgs(rowSpecie, StatementType.Insert))
        EndLevelSpecie()
    End Sub

    ' Update Methods
    Private Sub UpdateSpecie()
        CheckOptimisticConcurrencySpecie()

        AfterConfirmSpecie()
        Dim cmUpdate As ReadWriteCommand
        ' Only the description and active flag change; SpecieCode is the key in the WHERE clause
        ' and is never updated.
        cmUpdate = connDefault.GetCommand("UPDATE [Specie] SET [SpecieDescription]=@SpecieDescription, [SpecieActive]=@SpecieActive  WHERE [SpecieCode] = @SpecieCode", False)
        If (cmUpdate.IDbCommand.Parameters.Count = 0) Then
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@SpecieDescription", SqlDbType.VarChar, 50))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@SpecieActive", SqlDbType.Bit))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@SpecieCode", SqlDbType.SmallInt))
        End If

        cmUpdate.SetParameter(0, rowSpecie("SpecieDescription"))
        cmUpdate.SetParameter(1, rowSpecie("SpecieActive"))
        cmUpdate.SetParameter(2, rowSpecie("SpecieCode"))
        cmUpdate.ExecuteStmt()

        OnSpecieUpdated(New SpecieEventArgs(rowSpecie, StatementType.Update))
        EndLevelSpecie()
    End Sub

    ' Delete Methods
    Private Sub Delete()
        ' Set explicitly so that the concurrency check runs and SpecieUpdating reports Delete.
        Gx_mode = StatementType.Delete

        CheckOptimisticConcurrencySpecie()

        AfterConfirmSpecie()

        Dim cmDelete As ReadWriteCommand
        cmDelete = connDefault.GetCommand("DELETE FROM [Specie]  WHERE [SpecieCode] = @SpecieCode", False)
        If (cmDelete.IDbCommand.Parameters.Count = 0) Then
            cmDelete.IDbCommand.Parameters.Add(New SqlParameter("@SpecieCode", SqlDbType.SmallInt))
        End If

        cmDelete.ErrorMask = ErrorMask.FKError Or ErrorMask.NRError
        cmDelete.SetParameter(0, rowSpecie("SpecieCode"))

        cmDelete.ExecuteStmt()

        ' When the delete hit a foreign key, CheckDeleteErrorsSpecie looks for referring Product
        ' rows and throws if any exist.
        If (cmDelete.ForeignKeyError) Then
            CheckDeleteErrorsSpecie()
        End If

        OnSpecieUpdated(New SpecieEventArgs(rowSpecie, StatementType.Delete))
        rowSpecie.Delete()
        sMode35 = Gx_mode
        Gx_mode = StatementType.Delete

        EndLevelSpecie()
        Gx_mode = sMode35
    End Sub

    ''' <summary>
    ''' Runs on its own read-only connection with NOLOCK, outside the save transaction; any Product
    ''' row with this SpecieCode makes the delete fail. Both paths close the reader and the
    ''' connection.
    ''' </summary>
    Private Sub CheckDeleteErrorsSpecie()
        Dim connChkDelSpecie As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim cmCheckDelete As ReadOnlyCommand
        cmCheckDelete = connChkDelSpecie.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [SpecieCode] = @SpecieCode ", False)
        If (cmCheckDelete.IDbCommand.Parameters.Count = 0) Then
            cmCheckDelete.IDbCommand.Parameters.Add(New SqlParameter("@SpecieCode", SqlDbType.SmallInt))
        End If
        cmCheckDelete.SetParameter(0, rowSpecie("SpecieCode"))
        Dim dataReaderChkDel As IDataReader = cmCheckDelete.FetchData()
        If (cmCheckDelete.HasMoreRows) Then
            dataReaderChkDel.Close()
            dsDefault.CloseConnection(connChkDelSpecie)
            Throw New ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Product"))
        End If
        dataReaderChkDel.Close()
        dsDefault.CloseConnection(connChkDelSpecie)
    End Sub

    Private Sub EndLevelSpecie()
        If Not (Gx_mode = StatementType.Insert) Then

        End If
    End Sub

    ''' <summary>
    ''' Builds the scan SQL from startRow and maxRows and leaves the first row in rowSpecie. A
    ''' maxRows below 0 reads all rows, and startRow 0 uses a plain TOP. Otherwise the middle query
    ''' skips the first startRow codes with NOT IN and takes the next maxRows; for example, startRow
    ''' 5 and maxRows 3 yield the codes ranked 6 to 8.
    ''' </summary>
    Private Sub ScanStartSpecie(ByVal startRow As Integer, ByVal maxRows As Integer)
        connSpecieSelect4 = dsDefault.GetReadOnlyConnection()
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [SpecieCode], [SpecieDescription], [SpecieActive] FROM [Specie] (NOLOCK) ORDER BY [SpecieCode]"
            Else
                scmdbuf = "SELECT [SpecieCode], [SpecieDescription], [SpecieActive] FROM [Specie] (NOLOCK) WHERE [SpecieCode] IN ( SELECT TOP " + maxRows.ToString() + " [SpecieCode]  FROM [Specie] (NOLOCK) WHERE [SpecieCode] NOT IN ( SELECT TOP " + startRow.ToString() + " [SpecieCode]  FROM [Specie] (NOLOCK) ORDER BY [SpecieCode]) ORDER BY [SpecieCode]) ORDER BY [SpecieCode]"
            End If
        Else
            scmdbuf = "SELECT [SpecieCode], [SpecieDescription], [SpecieActive] FROM [Specie] (NOLOCK) ORDER BY [SpecieCode] "
        End If

        cmSpecieSelect4 = connSpecieSelect4.GetCommand(scmdbuf, False)
        SpecieSelect4 = cmSpecieSelect4.FetchData()
        ' RcdFound35 is cleared so that ScanLoadSpecie alone decides whether a row was read.
        RcdFound35 = 0
        ScanLoadSpecie()
    End Sub

    Private Sub ScanNextSpecie()
        ' Advances the shared reader; at the end HasMoreRows becomes False, which leaves
        ' RcdFound35 at 0 and stops LoadDataSpecie's loop.
        cmSpecieSelect4.HasMoreRows = SpecieSelect4.Read()
        RcdFound35 = 0
        ScanLoadSpecie()
    End Sub

    ''' <summary>
    ''' Copies the reader's current row into rowSpecie and sets RcdFound35 to 1; at the end of the
    ''' data it leaves RcdFound35 as the caller set it.
    ''' </summary>
    Private Sub ScanLoadSpecie()
        Gx_mode = StatementType.Select

        If ((cmSpecieSelect4.HasMoreRows)) Then
            RcdFound35 = 1
            rowSpecie("SpecieCode") = dsDefault.Db.GetInt16(SpecieSelect4, 0)
            rowSpecie("SpecieDescription") = dsDefault.Db.GetString(SpecieSelect4, 1)
            rowSpecie("SpecieActive") = dsDefault.Db.GetBoolean(SpecieSelect4, 2)

        End If
    End Sub

    ''' <summary>
    ''' Closes the scan reader and its connection; LoadDataSpecie calls it whether or not any row
    ''' was found.
    ''' </summary>
    Private Sub ScanEndSpecie()
        SpecieSelect4.Close()
        dsDefault.CloseConnection(connSpecieSelect4)
    End Sub

    ''' <summary>
    ''' Raises SpecieUpdating with the current row and Gx_mode; the write methods call it after the
    ''' concurrency check and before their statement.
    ''' </summary>
    Private Sub AfterConfirmSpecie()
        OnSpecieUpdating(New SpecieEventArgs(rowSpecie, Gx_mode))
    End Sub

    Private Sub CreateNewRowSpecie()
        rowSpecie = SpecieSet.Specie.NewSpecieRow()
    End Sub

    ''' <summary>
    ''' Order matters: a fresh rowSpecie must exist before ScanStartSpecie copies the first row into
    ''' it.
    ''' </summary>
    Private Sub LoadChildSpecie(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowSpecie()
        ScanStartSpecie(startRow, maxRows)
        LoadDataSpecie(maxRows)
    End Sub

    ''' <summary>
    ''' Each pass counts the row, adds rowSpecie to the table, makes a new detached row and reads
    ''' the next record into it. With maxRows 2 and five matching rows, rowCount reaches 2 and the
    ''' loop stops with two rows added. BeginLoadData and EndLoadData suspend constraint checks and
    ''' notifications during the adds.
    ''' </summary>
    Private Sub LoadDataSpecie(ByVal maxRows As Integer)
        Dim rowCount As Int32
        SpecieSet.Specie.BeginLoadData()
        rowCount = 0
        If Not (RcdFound35 = 0) Then
            ScanLoadSpecie()
            While ((Not (RcdFound35 = 0)) AndAlso (Not (rowCount = maxRows)))
                rowCount = rowCount + 1
                LoadRowSpecie()
                CreateNewRowSpecie()
                ScanNextSpecie()
            End While
        End If
        ScanEndSpecie()
        SpecieSet.Specie.EndLoadData()
    End Sub

    ''' <summary>
    ''' Appends the current row to the Specie table; both key loads and scan loads use it.
    ''' </summary>
    Private Sub AddRowSpecie()
        SpecieSet.Specie.AddSpecieRow(rowSpecie)
    End Sub

    ''' <summary>
    ''' Disposes the DataStore created by InitializeMembers; a later call needs InitializeMembers
    ''' again.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    ' INI Methods
#Region "Initialization members"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    ' SQL Servers connections for DefaultDataStore
#Region "Connection members"
    ''' <summary>
    ''' Created per call by InitializeMembers from the configured connection string with the SQL
    ''' Server handler.
    ''' </summary>
    Private dsDefault As DataStore
#End Region

    Private resourceManager As System.Resources.ResourceManager

    Private connSpecieSelect1 As ReadOnlyConnection
    Private cmSpecieSelect1 As ReadOnlyCommand
    Private SpecieSelect1 As IDataReader
    ''' <summary>
    ''' Read-write connection for the save transaction, set only inside Update.
    ''' </summary>
    Private connDefault As ReadWriteConnection
    Private connSpecieSelect4 As ReadOnlyConnection
    Private cmSpecieSelect4 As ReadOnlyCommand
    Private SpecieSelect4 As IDataReader
    ''' <summary>
    ''' Statement kind of the current row: Select during loads, and Insert, Update or Delete during
    ''' saves.
    ''' </summary>
    Private Gx_mode As StatementType
    ''' <summary>
    ''' Holds Gx_mode while it is temporarily changed, so that it can be restored.
    ''' </summary>
    Private sMode35 As StatementType
    ''' <summary>
    ''' 1 when the last lookup or scan step read a row, otherwise 0.
    ''' </summary>
    Private RcdFound35 As Short

    ''' <summary>
    ''' Values the caller originally read, captured by ReadRowSpecie and compared in the concurrency
    ''' check.
    ''' </summary>
    Private m__SpecieDescriptionOriginal As Object
    Private m__SpecieActiveOriginal As Object
    Private scmdbuf As String

    ''' <summary>
    ''' True while the row being saved is a deleted row.
    ''' </summary>
    Private _Gxremove As Boolean

    ''' <summary>
    ''' Resets per-call state. The thread slot is read only while Transaction is still Nothing, so a
    ''' transaction assigned earlier is kept across calls.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Utils.ResourceManager.Instance
        RcdFound35 = 0
        _Gxremove = False
        m__SpecieDescriptionOriginal = New Object()
        m__SpecieActiveOriginal = New Object()
        scmdbuf = ""
        If (Transaction Is Nothing) Then
            Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
    End Sub

End Class 'SpecieDataAdapter
'End of Class

''' <summary>
''' What callers reach on SpecieDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ISpecieDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As SpecieDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
