Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Runtime.Serialization
Imports System.Threading

''' <summary>
''' Reads and writes Suburb rows for a SuburbDataSet. Every public entry point calls
''' InitializeMembers first and then works through shared state: rowSuburb is the current row,
''' Gx_mode is its statement type, and RcdFound5 records whether the last read found a row. Cleanup
''' disposes the DataStore afterwards.
''' </summary>
Public Class SuburbDataAdapter
Inherits MarshalByRefObject
Implements IDataAdapter
Implements ISuburbDataAdapter

''' <summary>
''' The dataset being filled or saved. InitializeMembers replaces it, and then each public method
''' points it at the caller's dataset.
''' </summary>
Public SuburbSet As SuburbDataSet

''' <summary>
''' Update passes this to GetReadWriteConnection. When it is Nothing during Initialize, it is taken
''' from the thread's "_Deklarit_Transaction" named data slot.
''' </summary>
Public daCurrentTransaction As IDbTransaction
''' <summary>
''' The one row that all private methods read from and write to. During a scan it is replaced by a
''' new row after each row is added to the table.
''' </summary>
Public rowSuburb As SuburbDataSet.SuburbRow

''' <summary>
''' When set, Fill(SuburbDataSet) loads only the suburb whose ID is the Value of element 0, instead
''' of every row.
''' </summary>
Public fillDataParameters() As SqlParameter
''' <summary>
''' Set to 1 when the last lookup or scan step found a row and to 0 otherwise. It drives the load
''' loop and the result of FillBySuburbID.
''' </summary>
Private RcdFound5 As Short
Private scmdbuf As String
''' <summary>
''' True while the row being saved is a deleted row. ReadRowSuburb sets it and Update reads it.
''' </summary>
Private _Gxremove As Boolean
Private dsDefault As DataStore
Private resManager As System.Resources.ResourceManager

''' <summary>
''' Gives each operation a fresh dataset, reset counters and original values, and a new DataStore on
''' the configured connection string.
''' </summary>
Private Sub InitializeMembers()
    SuburbSet = New SuburbDataSet
    Initialize()
    dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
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
''' The getter always reports Passthrough, and the setter discards whatever is assigned.
''' </summary>
Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
    Get
        Return System.Data.MissingMappingAction.Passthrough
    End Get
    Set(ByVal Value As System.Data.MissingMappingAction)
    End Set
End Property

''' <summary>
''' The getter always reports Ignore, and the setter discards whatever is assigned.
''' </summary>
Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
    Get
        Return System.Data.MissingSchemaAction.Ignore
    End Get
    Set(ByVal Value As System.Data.MissingSchemaAction)
    End Set
End Property

''' <summary>
''' A new empty collection is built on every call, so mappings a caller adds to it are not kept.
''' </summary>
Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
    Get
        Return New System.Data.Common.DataTableMappingCollection
    End Get
End Property

''' <summary>
''' The connection, command and reader for GetInternalRecordCount's COUNT query.
''' </summary>
Private connSuburbSelect1 As ReadOnlyConnection
Private cmSuburbSelect1 As ReadOnlyCommand
Private SuburbSelect1 As IDataReader
Private connDefault As ReadWriteConnection
''' <summary>
''' The connection, command and reader for the paging scan. They stay open from ScanStartSuburb
''' until ScanEndSuburb.
''' </summary>
Private connSuburbSelect4 As ReadOnlyConnection
Private cmSuburbSelect4 As ReadOnlyCommand
Private SuburbSelect4 As IDataReader
''' <summary>
''' Gx_mode is the statement type of the current row. The concurrency check reads it, and it is
''' passed to SuburbUpdating handlers.
''' </summary>
Private Gx_mode, sMode5 As StatementType

''' <summary>
''' Captures the values the row had when loaded, for the concurrency check. An added row has no
''' Original version, so its current values are used instead.
''' </summary>
Private Sub ReadRowSuburb()
       Gx_mode = Mode.FromRowState(rowSuburb.RowState)
    If (Not (rowSuburb.RowState = DataRowState.Added)) Then
        m__SuburbNameOriginal = rowSuburb("SuburbName", DataRowVersion.Original)
        m__SuburbPostcodeOriginal = rowSuburb("SuburbPostcode", DataRowVersion.Original)
        m__SuburbStateOriginal = rowSuburb("SuburbState", DataRowVersion.Original)
     Else
        m__SuburbNameOriginal = rowSuburb("SuburbName")
        m__SuburbPostcodeOriginal = rowSuburb("SuburbPostcode")
        m__SuburbStateOriginal = rowSuburb("SuburbState")
     End If
        _Gxremove = (rowSuburb.RowState = System.Data.DataRowState.Deleted)
         ' A deleted row's values can no longer be read in their current version, so the row is
         ' replaced by a clone of its original values so that later steps can still read SuburbID.
         If (_Gxremove) Then
            rowSuburb = CType(DataSetUtil.CloneOriginalDataRow(rowSuburb), SuburbDataSet.SuburbRow)
         End If
End Sub

Private m__SuburbNameOriginal As Object
Private m__SuburbPostcodeOriginal As Object
Private m__SuburbStateOriginal As Object

''' <summary>
''' Looks up rowSuburb's SuburbID without locking, copies the stored columns over rowSuburb, and
''' sets RcdFound5 to 1 or 0.
''' </summary>
Private Sub GetByPrimaryKey()
Dim conn As ReadOnlyConnection
Dim cmSuburbSelect2 As ReadOnlyCommand
Dim SuburbSelect2 As IDataReader
    conn = dsDefault.GetReadOnlyConnection()
     cmSuburbSelect2 = conn.GetCommand("SELECT [SuburbID], [SuburbName], [SuburbPostcode], [SuburbState] FROM [Suburb] (NOLOCK) WHERE [SuburbID] = @SuburbID " , False)
    ' The parameter is added only when the command has none, so a command that already carries it
    ' does not get a duplicate.
    If (cmSuburbSelect2.IDbCommand.Parameters.Count = 0) Then
                cmSuburbSelect2.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbID", System.Data.SqlDbType.Int))
    End If
    cmSuburbSelect2.SetParameter(0, rowSuburb("SuburbID"))
     SuburbSelect2 = cmSuburbSelect2.FetchData()
    If (cmSuburbSelect2.HasMoreRows) Then
        RcdFound5 = 1
        rowSuburb("SuburbID") = dsDefault.Db.GetInt32(SuburbSelect2, 0)
        rowSuburb("SuburbName") = dsDefault.Db.GetString(SuburbSelect2, 1)
        rowSuburb("SuburbPostcode") = dsDefault.Db.GetString(SuburbSelect2, 2)
        rowSuburb("SuburbState") = dsDefault.Db.GetString(SuburbSelect2, 3)
        sMode5 = Gx_mode
        Gx_mode = System.Data.StatementType.Select
        Gx_mode = sMode5
        Else
              RcdFound5 = 0
    End If
    ' Both the reader and the connection are closed whether or not a row was found.
    SuburbSelect2.Close()
    dsDefault.CloseConnection(conn)
End Sub

''' <summary>
''' Inserts skip this check because there is no stored row yet. The SELECT uses UPDLOCK on the
''' transaction's read-write connection, so the row stays locked until Update commits or rolls back.
''' </summary>
Private Sub CheckOptimisticConcurrencySuburb()
Dim cmSuburbSelect3 As ReadWriteCommand
Dim SuburbSelect3 As IDataReader
    If (Gx_mode <> StatementType.[Insert]) Then
                cmSuburbSelect3 = connDefault.GetCommand("SELECT [SuburbID], [SuburbName], [SuburbPostcode], [SuburbState] FROM [Suburb] (UPDLOCK) WHERE [SuburbID] = @SuburbID " , False)
        If (cmSuburbSelect3.IDbCommand.Parameters.Count = 0) Then
                        cmSuburbSelect3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbID", System.Data.SqlDbType.Int))
        End If
        cmSuburbSelect3.SetParameter(0, rowSuburb("SuburbID"))
        SuburbSelect3 = cmSuburbSelect3.FetchData()
                ' A row already locked elsewhere aborts the save with SuburbDataLockedException,
                ' and Update's catch then rolls back the whole batch.
                If (cmSuburbSelect3.Locked) Then
            SuburbSelect3.Close()
            Throw New SuburbDataLockedException(String.Format(Globalization.CultureInfo.InvariantCulture, resManager.GetString("lock"), "Suburb"))
        End If
        ' The row must still exist and all three columns must equal the originals captured by
        ' ReadRowSuburb. For example, loaded "Ryde" now stored as "West Ryde" raises
        ' SuburbDataChangedException. Because AndAlso stops early, a missing row fails before any
        ' column is read.
        If (Not (cmSuburbSelect3.HasMoreRows AndAlso StringUtil.ObjectStringEquals(m__SuburbNameOriginal,dsDefault.Db.GetString(SuburbSelect3, 1)) AndAlso  _
            StringUtil.ObjectStringEquals(m__SuburbPostcodeOriginal,dsDefault.Db.GetString(SuburbSelect3, 2)) AndAlso  _
            StringUtil.ObjectStringEquals(m__SuburbStateOriginal,dsDefault.Db.GetString(SuburbSelect3, 3)))) Then
            SuburbSelect3.Close()
            Throw New SuburbDataChangedException(String.Format(Globalization.CultureInfo.InvariantCulture, resManager.GetString("waschg"), "Suburb"))
        End If
        SuburbSelect3.Close()
    End If
End Sub

''' <summary>
''' The concurrency call returns at once here because Gx_mode is Insert. SuburbUpdating is raised
''' before the INSERT, so handlers see the row before it is written.
''' </summary>
Private Sub InsertSuburb()
Dim cmSuburbInsert3 As ReadWriteCommand
Dim SuburbInsert3 As IDataReader
    Call CheckOptimisticConcurrencySuburb
     Call AfterConfirmSuburb()
     cmSuburbInsert3 = connDefault.GetCommand("INSERT INTO [Suburb] ([SuburbName], [SuburbPostcode], [SuburbState]) VALUES (@SuburbName, @SuburbPostcode, @SuburbState); SELECT SCOPE_IDENTITY()" , False)
    If (cmSuburbInsert3.IDbCommand.Parameters.Count = 0) Then
                ' The column sizes are fixed here: 50 characters for name, 10 for postcode and 50
                ' for state.
                cmSuburbInsert3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbName", System.Data.SqlDbType.VarChar ,50))
        cmSuburbInsert3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbPostcode", System.Data.SqlDbType.VarChar ,10))
        cmSuburbInsert3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbState", System.Data.SqlDbType.VarChar ,50))
    End If
    cmSuburbInsert3.SetParameter(0, rowSuburb("SuburbName"))
    cmSuburbInsert3.SetParameter(1, rowSuburb("SuburbPostcode"))
    cmSuburbInsert3.SetParameter(2, rowSuburb("SuburbState"))
     SuburbInsert3 = cmSuburbInsert3.FetchData()
    ' SCOPE_IDENTITY comes back as a decimal. It is converted and written into the row, so the
    ' caller and SuburbUpdated handlers see the new key.
    rowSuburb.SuburbID = Convert.ToInt32(SuburbInsert3.GetDecimal (0))
    SuburbInsert3.Close()
    If (cmSuburbInsert3.DupKey) Then
    End If
    OnSuburbUpdated(New SuburbEventArgs(rowSuburb ,StatementType.[Insert]))
    Call EndLevelSuburb()
End Sub

''' <summary>
''' The steps run in order: lock and verify the row, raise SuburbUpdating, overwrite all three
''' columns by SuburbID, then raise SuburbUpdated.
''' </summary>
Private Sub UpdateSuburb()
Dim cmSuburbUpdate3 As ReadWriteCommand
    Call CheckOptimisticConcurrencySuburb
     Call AfterConfirmSuburb()
     cmSuburbUpdate3 = connDefault.GetCommand("UPDATE [Suburb] SET [SuburbName]=@SuburbName, [SuburbPostcode]=@SuburbPostcode, [SuburbState]=@SuburbState  WHERE [SuburbID] = @SuburbID" , False)
        If (cmSuburbUpdate3.IDbCommand.Parameters.Count = 0) Then
                cmSuburbUpdate3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbName", System.Data.SqlDbType.VarChar ,50))
        cmSuburbUpdate3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbPostcode", System.Data.SqlDbType.VarChar ,10))
        cmSuburbUpdate3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbState", System.Data.SqlDbType.VarChar ,50))
                cmSuburbUpdate3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbID", System.Data.SqlDbType.Int))
        End If
        cmSuburbUpdate3.SetParameter(0, rowSuburb("SuburbName"))
    cmSuburbUpdate3.SetParameter(1, rowSuburb("SuburbPostcode"))
    cmSuburbUpdate3.SetParameter(2, rowSuburb("SuburbState"))
    cmSuburbUpdate3.SetParameter(3, rowSuburb("SuburbID"))
    cmSuburbUpdate3.ExecuteStmt()
    OnSuburbUpdated(New SuburbEventArgs(rowSuburb ,StatementType.Update))
    Call EndLevelSuburb()
End Sub


''' <summary>
''' Reached only for rows ReadRowSuburb flagged as deleted, so rowSuburb is the clone built from the
''' original values.
''' </summary>
Private Sub Delete()
Dim cmSuburbDelete3 As ReadWriteCommand

    Gx_mode = System.Data.StatementType.Delete
         Call CheckOptimisticConcurrencySuburb
         Call AfterConfirmSuburb()
         cmSuburbDelete3 = connDefault.GetCommand("DELETE FROM [Suburb]  WHERE [SuburbID] = @SuburbID" , False)
        If (cmSuburbDelete3.IDbCommand.Parameters.Count = 0) Then
             cmSuburbDelete3.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbID", System.Data.SqlDbType.Int))
             End If
    ' Marks a foreign key violation as an expected error, which is then read back through
    ' ForeignKeyError after the statement runs.
    cmSuburbDelete3.ErrorMask = Deklarit.Data.ErrorMask.ForeignKeyError
    cmSuburbDelete3.SetParameter(0, rowSuburb("SuburbID"))
    cmSuburbDelete3.ExecuteStmt()
    ' A referencing Company row makes CheckDeleteErrorsSuburb throw CompanyInvalidDeleteException,
    ' which rolls back the batch in Update.
    If cmSuburbDelete3.ForeignKeyError Then
        Call CheckDeleteErrorsSuburb
    End If
    OnSuburbUpdated(New SuburbEventArgs(rowSuburb ,StatementType.Delete))
             rowSuburb.Delete()
 sMode5 = Gx_mode
 Gx_mode = System.Data.StatementType.Delete
 Call EndLevelSuburb()
 Gx_mode = sMode5
End Sub

''' <summary>
''' Looks for any Company row that uses this SuburbID. If one is found, it closes the reader and
''' connection before throwing. If none is found, it returns and Delete carries on.
''' </summary>
Private Sub CheckDeleteErrorsSuburb()
Dim conn As ReadOnlyConnection
Dim cmSuburbSelect5 As ReadOnlyCommand
Dim SuburbSelect5 As IDataReader
        conn = dsDefault.GetReadOnlyConnection()
     cmSuburbSelect5 = conn.GetCommand("SELECT [CompanyID] FROM [Company] (NOLOCK) WHERE [SuburbID] = @SuburbID " , False)
    If (cmSuburbSelect5.IDbCommand.Parameters.Count = 0) Then
        cmSuburbSelect5.IDbCommand.Parameters.Add(New SqlParameter ("@SuburbID", System.Data.SqlDbType.Int))
    End If
    cmSuburbSelect5.SetParameter(0, rowSuburb("SuburbID"))
     SuburbSelect5 = cmSuburbSelect5.FetchData()
    If (cmSuburbSelect5.HasMoreRows) Then
        SuburbSelect5.Close()
        dsDefault.CloseConnection(conn)
        Throw New CompanyInvalidDeleteException(String.Format(resManager.GetString("del"), "Company"))
    End If
    SuburbSelect5.Close()
    dsDefault.CloseConnection(conn)
End Sub

Private Sub EndLevelSuburb()
If (Gx_mode <> StatementType.[Insert]) Then
     End If
End Sub

''' <summary>
''' Builds a query ordered by SuburbID. A negative maxRows selects every row and skips the first
''' startRow while reading, and startRow 0 takes the first maxRows rows. Otherwise the query skips
''' the first startRow IDs, so startRow 20 with maxRows 10 returns the rows ranked 21st to 30th.
''' Only integers are joined into the SQL text.
''' </summary>
Private Sub ScanStartSuburb (ByVal startRow As Integer, ByVal maxRows As Integer)
   connSuburbSelect4 = dsDefault.GetReadOnlyConnection()
   If (maxRows >= 0) Then

      If (startRow = 0) Then
         scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [SuburbID], [SuburbName], [SuburbPostcode], [SuburbState] FROM [Suburb] (NOLOCK) ORDER BY [SuburbID]"
      Else
         scmdbuf = "SELECT [SuburbID], [SuburbName], [SuburbPostcode], [SuburbState] FROM [Suburb] (NOLOCK) WHERE [SuburbID] IN ( SELECT TOP " & _
                  maxRows.ToString() & " [SuburbID]  FROM [Suburb] (NOLOCK) WHERE [SuburbID] NOT IN ( SELECT TOP " & _
                  startRow.ToString() & " [SuburbID]  FROM [Suburb] (NOLOCK) ORDER BY [SuburbID]) ORDER BY [SuburbID]) ORDER BY [SuburbID]"
      End If

   Else
      scmdbuf = "SELECT [SuburbID], [SuburbName], [SuburbPostcode], [SuburbState] FROM [Suburb] (NOLOCK) ORDER BY [SuburbID] "
   End If

              cmSuburbSelect4 = connSuburbSelect4.GetCommand(scmdbuf, False)
  SuburbSelect4 = cmSuburbSelect4.FetchData()
  ' A negative maxRows selects every row, so the first startRow of them are skipped here.
  Do While cmSuburbSelect4.HasMoreRows AndAlso maxRows < 0 AndAlso startRow > 0
    cmSuburbSelect4.HasMoreRows = SuburbSelect4.Read()
    startRow = startRow - 1
  Loop
  ' The reset lets ScanLoadSuburb set RcdFound5 from whether the first fetch returned a row.
  RcdFound5 = 0
  Call ScanLoadSuburb()
End Sub

''' <summary>
''' Stores the result of Read in HasMoreRows, so ScanLoadSuburb can tell when the reader is
''' exhausted and leaves RcdFound5 at 0.
''' </summary>
Private Sub ScanNextSuburb()
  cmSuburbSelect4.HasMoreRows = SuburbSelect4.Read()
  RcdFound5 = 0
  Call ScanLoadSuburb()
End Sub

''' <summary>
''' Copies the reader's current record into rowSuburb. RcdFound5 becomes 1 only when there was a
''' record.
''' </summary>
Private Sub ScanLoadSuburb()
    Gx_mode = System.Data.StatementType.Select
  If (cmSuburbSelect4.HasMoreRows) Then
    RcdFound5 = 1
    Me.rowSuburb("SuburbID") = dsDefault.Db.GetInt32(SuburbSelect4, 0)
    Me.rowSuburb("SuburbName") = dsDefault.Db.GetString(SuburbSelect4, 1)
    Me.rowSuburb("SuburbPostcode") = dsDefault.Db.GetString(SuburbSelect4, 2)
    Me.rowSuburb("SuburbState") = dsDefault.Db.GetString(SuburbSelect4, 3)
    End If
End Sub

''' <summary>
''' LoadDataSuburb always calls this, including when the scan found no rows.
''' </summary>
Private Sub ScanEndSuburb()
  SuburbSelect4.Close()
  dsDefault.CloseConnection(connSuburbSelect4)
End Sub
''' <summary>
''' Handlers run synchronously inside the open transaction. An exception a handler throws reaches
''' Update's catch and rolls back every row in the batch.
''' </summary>
Private Sub AfterConfirmSuburb()
  OnSuburbUpdating(New SuburbEventArgs(rowSuburb, Gx_mode))
End Sub

''' <summary>
''' A row added to the table cannot be used again for the next record, so each record gets a new row
''' object.
''' </summary>
Private Sub CreateNewRowSuburb()
  rowSuburb = Me.SuburbSet.Suburb.NewSuburbRow()
End Sub

''' <summary>
''' The steps run in order: make a blank row, open the scan and read the first record, then add rows
''' until the page is full.
''' </summary>
Private Sub LoadChildSuburb(ByVal startRow As Integer, ByVal maxRows As Integer)
  Call CreateNewRowSuburb()
  Call ScanStartSuburb(startRow, maxRows)
  Call LoadDataSuburb(maxRows)
End Sub

''' <summary>
''' The loop stops at the end of the data or after maxRows rows. With maxRows -1, rowsAdded never
''' equals it, so every row is loaded. BeginLoadData and EndLoadData suspend notifications, index
''' upkeep and constraints while rows are added.
''' </summary>
Private Sub LoadDataSuburb(ByVal maxRows As Integer)
Dim rowsAdded As Integer

Me.SuburbSet.Suburb.BeginLoadData()
rowsAdded = 0
If (RcdFound5 <> 0) Then
    Call ScanLoadSuburb()
  Do While (RcdFound5 <> 0 AndAlso rowsAdded <> maxRows)
    rowsAdded = rowsAdded + 1
    Call LoadRowSuburb()
   ' A new row is created before advancing, because the previous one now belongs to the table.
   Call CreateNewRowSuburb()
    Call ScanNextSuburb()
  Loop
End If
Call ScanEndSuburb()
SuburbSet.Suburb.EndLoadData()
End Sub

Private Sub AddRowSuburb()
    SuburbSet.Suburb.AddSuburbRow(rowSuburb)
End Sub

''' <summary>
''' The row is added only when the lookup found it, so an unknown ID leaves the table unchanged.
''' </summary>
Private Sub LoadTableSuburb()
    Call GetByPrimaryKey()
    If (RcdFound5 = 1) Then
        Call AddRowSuburb()
    End If
End Sub

Private Sub LoadRowSuburb()
    Call AddRowSuburb()
End Sub

''' <summary>
''' Raised after each INSERT, UPDATE or DELETE succeeds but before the transaction commits. A later
''' failure can still roll the change back.
''' </summary>
Public Event SuburbUpdated As SuburbUpdateEventHandler

Private Sub OnSuburbUpdated(ByVal e As SuburbEventArgs)
    RaiseEvent SuburbUpdated(Me, e)
End Sub

''' <summary>
''' Raised before each write, after the concurrency check has locked the row.
''' </summary>
Public Event SuburbUpdating As SuburbUpdateEventHandler

Private Sub OnSuburbUpdating(ByVal e As SuburbEventArgs)
    RaiseEvent SuburbUpdating(Me, e)
End Sub

''' <summary>
''' Carries the affected row and its statement type to SuburbUpdating and SuburbUpdated handlers.
''' Handlers may replace Row.
''' </summary>
Public Class SuburbEventArgs
Inherits System.EventArgs
    Public _statementType As System.Data.StatementType
    Public _dataRow As SuburbDataSet.SuburbRow

    Public Sub New(ByVal row As SuburbDataSet.SuburbRow, ByVal statementType As System.Data.StatementType)
            MyBase.New()
            _dataRow = row
            _statementType = statementType
    End Sub

     Public ReadOnly Property StatementType() As System.Data.StatementType
        Get
            Return _statementType
        End Get
    End Property

    Public Property Row() As SuburbDataSet.SuburbRow
        Get
            Return _dataRow
        End Get
        Set
            _dataRow = Value
        End Set
    End Property
End Class

''' <summary>
''' Thrown by Fill(dataSet, suburbID) when no row has that ID. The protected constructor rebuilds
''' the exception during deserialization.
''' </summary>
<Serializable()> _
Public Class SuburbNotFoundException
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
''' Thrown when the concurrency check finds the row locked.
''' </summary>
<Serializable()> _
Public Class SuburbDataLockedException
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
''' Thrown when the stored row is gone or differs from the values originally loaded.
''' </summary>
<Serializable()> _
Public Class SuburbDataChangedException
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
''' Thrown when a delete fails because a Company row still refers to the suburb.
''' </summary>
<Serializable()> _
Public Class CompanyInvalidDeleteException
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

''' <summary>
''' Disposes the DataStore built by InitializeMembers. The Fill methods, FillPage, GetRecordCount and Update call it
''' in their Finally blocks.
''' </summary>
Protected Sub Cleanup()
    dsDefault.Dispose()
End Sub

''' <summary>
''' Resets per-operation state before any read or write. This lets code that stored a transaction in
''' the thread's named slot have this adapter join it without setting Transaction.
''' </summary>
Private Sub Initialize()
    resManager = Deklarit.Utils.ResourceManager.Instance
    RcdFound5 = 0
    _Gxremove = False
    m__SuburbNameOriginal = New Object
    m__SuburbPostcodeOriginal = New Object
    m__SuburbStateOriginal = New Object
    scmdbuf = ""
    If Transaction Is Nothing Then
        Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
    End If
End Sub

Public Delegate Sub SuburbUpdateEventHandler(ByVal sender As Object, ByVal e As SuburbEventArgs)

''' <summary>
''' Builds no schema of its own. It copies the tables the dataset already has into an array. An
''' empty dataset gives an upper bound of -1, which is a zero-length array.
''' </summary>
Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema, ISuburbDataAdapter.FillSchema
Dim tbl As DataTable()
    tbl = New DataTable(dataSet.Tables.Count - 1) {}
    dataSet.Tables.CopyTo(tbl, 0)
    Return tbl
End Function

''' <summary>
''' Reads SuburbID from the record and delegates to Fill by ID, so an unknown ID throws
''' SuburbNotFoundException.
''' </summary>
Public Overridable Overloads Function Fill(ByVal dataSet As SuburbDataSet, ByVal dataRecord As IDataRecord) As Integer
    Return Fill(dataSet, CInt(dataRecord("SuburbID")))
End Function

''' <summary>
''' Reads SuburbID from the DataRow and delegates to Fill by ID, so an unknown ID throws
''' SuburbNotFoundException.
''' </summary>
Public Overridable Overloads Function Fill(ByVal dataSet As SuburbDataSet, ByVal dataRecord As DataRow) As Integer
        Return Fill(dataSet, CInt(dataRecord("SuburbID")))
End Function

''' <summary>
''' Sets the key on a detached new row, which LoadTableSuburb adds only when found. AcceptChanges
''' leaves loaded rows Unchanged, so a later Update does not insert them again. RcdFound5 survives
''' Cleanup and gives the result.
''' </summary>
Public Overridable Function FillBySuburbID(ByVal dataSet As SuburbDataSet, _
        ByVal suburbID As Integer) As Boolean
    InitializeMembers()
    Me.SuburbSet = dataSet
    rowSuburb = Me.SuburbSet.Suburb.NewSuburbRow()
    rowSuburb.SuburbID = suburbID
    Try
        LoadTableSuburb()
        If (RcdFound5 = 1) Then
            rowSuburb.AcceptChanges()
        End If
    Finally
        Cleanup()
    End Try
    If (RcdFound5 = 0) Then
        Return False
    Else
        Return True
    End If
End Function

''' <summary>
''' Returns 1, the one row loaded, and reports a missing row only by throwing.
''' </summary>
Public Overridable Overloads Function Fill(ByVal dataSet As SuburbDataSet, ByVal suburbID As Integer) As Integer
    If Not FillBySuburbID(dataSet, suburbID) Then
        Throw New SuburbNotFoundException( _
        String.Format(Globalization.CultureInfo.InvariantCulture, resManager.GetString("inex"), "Suburb"))
    End If
    Return 1
End Function

''' <summary>
''' Without fill parameters, this scans from row 0 with maxRows -1, which loads every suburb in
''' SuburbID order.
''' </summary>
Public Overridable Overloads Function Fill(ByVal dataSet As SuburbDataSet) As Integer
    If (Not fillDataParameters Is Nothing) AndAlso (Not fillDataParameters(0).Value Is Nothing) Then
        Return Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString()))
    Else
        Try
            InitializeMembers()
            SuburbSet = dataSet
            Dim rowsBefore As Integer = dataSet.Suburb.Rows.Count
            LoadChildSuburb(0, -1)
            dataSet.AcceptChanges()
            Return dataSet.Suburb.Rows.Count - rowsBefore
        Finally
            Cleanup()
        End Try
    End If
End Function

''' <summary>
''' A SuburbDataSet passed in is filled in place through the typed overload.
''' </summary>
Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ISuburbDataAdapter.Fill
    SuburbSet = TryCast(dataSet, SuburbDataSet)
    If (Not SuburbSet Is Nothing) Then
        Return Fill(SuburbSet)
    Else
        SuburbSet = New SuburbDataSet
        Dim rowsLoaded As Integer = Fill(SuburbSet)
        dataSet.Merge(SuburbSet)
        Return rowsLoaded
    End If
End Function

''' <summary>
''' startRow is how many rows to skip in SuburbID order, and maxRows is the page size. A negative
''' maxRows returns all rows after the skip, which is all rows when startRow is 0.
''' </summary>
Public Overridable Function FillPage(ByVal dataSet As SuburbDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ISuburbDataAdapter.FillPage
    InitializeMembers()
    SuburbSet = dataSet
    Try
        LoadChildSuburb(startRow, maxRows)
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

''' <summary>
''' Counts rows without locking. A null count maps to 0.
''' </summary>
Private Function GetInternalRecordCount() As Integer
    connSuburbSelect1 = dsDefault.GetReadOnlyConnection()
    SuburbSelect1 = Nothing
    Dim number As Integer
    Try
        cmSuburbSelect1 = connSuburbSelect1.GetCommand("SELECT COUNT(*) FROM [Suburb] (NOLOCK) ", False)
        SuburbSelect1 = cmSuburbSelect1.FetchData()
        If SuburbSelect1.IsDBNull(0) Then
            number = 0
        Else
            number = SuburbSelect1.GetInt32(0)
        End If
    Finally
        If SuburbSelect1 IsNot Nothing Then SuburbSelect1.Close()
        dsDefault.CloseConnection(connSuburbSelect1)
    End Try
    Return number
End Function

''' <summary>
''' Creates a single Int parameter named SuburbID on first use and returns the same array after
''' that. A caller sets its Value, and Fill(SuburbDataSet) then loads only that suburb.
''' </summary>
Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters, ISuburbDataAdapter.GetFillParameters
    If fillDataParameters Is Nothing Then
        fillDataParameters = New SqlParameter() {New SqlParameter("SuburbID", SqlDbType.Int)}
    End If
    Return fillDataParameters
End Function

''' <summary>
''' Saves every changed row on one read-write connection inside one transaction. Any exception from
''' any row rolls back all of them and is rethrown. A Nothing dataset raises ArgumentException.
''' </summary>
Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, ISuburbDataAdapter.Update
    Dim typedSet As SuburbDataSet = CType(dataSet, SuburbDataSet)
    InitializeMembers()
    connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
    SuburbSet = typedSet
    If (Not SuburbSet Is Nothing) Then
        Try
            connDefault.BeginTransaction()
            For Each rowSuburb As SuburbDataSet.SuburbRow In SuburbSet.Suburb
                Me.rowSuburb = rowSuburb
                ' Unchanged rows are skipped, so no SQL is run and no event is raised for them.
                If (Helpers.IsRowChanged(Me.rowSuburb)) Then
                    Call ReadRowSuburb()
                    ' Added rows are inserted, rows flagged as deleted by ReadRowSuburb are
                    ' deleted, and the remaining changed rows are updated.
                    If (Me.rowSuburb.RowState = DataRowState.Added) Then
                        Call InsertSuburb()
                    Else
                        If (_Gxremove) Then
                            Call Delete()
                        Else
                            Call UpdateSuburb()
                        End If
                    End If
                End If
            Next
            ' Runs only after every row was saved and the transaction committed, which marks the
            ' dataset's rows unchanged.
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
        Throw New ArgumentException(resManager.GetString("nulldset"))
    End If
    Return 0
End Function

End Class

''' <summary>
''' What callers reach on SuburbDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ISuburbDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable()
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As SuburbDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function GetFillParameters() As IDataParameter()
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
