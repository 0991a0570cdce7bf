Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Text
Imports System.Resources
Imports System.Threading
Imports System.Globalization
Imports System.Runtime.Serialization
Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils
Imports security = Microsoft.Practices.EnterpriseLibrary.Security.Cryptography

''' <summary>
''' Loads Vehicle rows into a typed VehicleDataSet and writes its pending changes back to SQL
''' Server. Every public load, count or save first calls InitializeMembers, which builds a fresh
''' DataStore. Loads, counts and saves dispose that store in Cleanup from a Finally block. The fields below
''' therefore hold per-call state, and one instance should not serve overlapping calls.
''' </summary>
Public Class VehicleDataAdapter
  Inherits MarshalByRefObject
  Implements IDataAdapter
  Implements IVehicleDataAdapter

#Region " Daily )implementation "
    ''' <summary>
    ''' The dataset the current call reads into or saves from; each Fill and Update call replaces
    ''' it.
    ''' </summary>
    Public VehicleSet As VehicleDataSet
    ''' <summary>
    ''' Handed to GetReadWriteConnection in Update and may be Nothing. When it is Nothing,
    ''' Initialize fills it from the thread's "_Deklarit_Transaction" data slot.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' The single row that the scan, lookup and save helpers all read and write. It is replaced for
    ''' every row loaded or saved, and for deletes it becomes a copy holding the original values.
    ''' </summary>
    Public rowVehicle As VehicleDataSet.VehicleRow
    ''' <summary>
    ''' When set, Fill(VehicleDataSet) loads only the vehicle whose VehicleID is the first
    ''' parameter's value, instead of every vehicle. GetFillParameters creates it.
    ''' </summary>
    Public fillDataParameters() As SqlParameter

    ''' <summary>
    ''' Raised after each INSERT, UPDATE or DELETE statement has run, inside the still-open save
    ''' transaction.
    ''' </summary>
    Public Event VehicleUpdated As VehicleUpdateEventHandler
    ''' <summary>
    ''' Raised through AfterConfirmVehicle before each save statement runs. A handler that throws
    ''' stops the save, and inside Update that rolls everything back.
    ''' </summary>
    Public Event VehicleUpdating As VehicleUpdateEventHandler

        ''' <summary>
        ''' Set to 1 when the last lookup or scan step read a row and 0 otherwise. FillByVehicleID's
        ''' result and the load loop in LoadDataVehicle both depend on it.
        ''' </summary>
        Private RcdFound9 As Short
        Dim scmdbuf As String
        ''' <summary>
        ''' True when the row being saved has RowState Deleted; Update then calls Delete instead of
        ''' UpdateVehicle.
        ''' </summary>
        Private _Gxremove As Boolean

        Private dsDefault As Deklarit.Data.DataStore

        Private resourceManager As Utils.ResourceManager

        ''' <summary>
        ''' The Select1 members serve only the COUNT query. The Select4 members hold the paging
        ''' scan, which stays open from ScanStartVehicle until ScanEndVehicle.
        ''' </summary>
        Dim connVehicleSelect1 As Deklarit.Data.ReadOnlyConnection
        Dim cmVehicleSelect1 As Deklarit.Data.ReadOnlyCommand
        Dim VehicleSelect1 As IDataReader
        ''' <summary>
        ''' Read-write connection that carries Update's transaction. Every save helper and the
        ''' UPDLOCK concurrency read run on it.
        ''' </summary>
        Dim connDefault As Deklarit.Data.ReadWriteConnection
        Dim connVehicleSelect4 As Deklarit.Data.ReadOnlyConnection
        Dim cmVehicleSelect4 As Deklarit.Data.ReadOnlyCommand
        Dim VehicleSelect4 As IDataReader
        ''' <summary>
        ''' Statement type of the row being saved. ReadRowVehicle sets it from RowState, and Delete
        ''' forces it to Delete so the concurrency check is not skipped.
        ''' </summary>
        Private Gx_mode As System.Data.StatementType
        Private sMode9 As System.Data.StatementType
        ''' <summary>
        ''' Column values as they were when the row was loaded. CheckOptimisticConcurrencyVehicle
        ''' compares them with the database's current values.
        ''' </summary>
        Private m__CarPlateOriginal As Object
        Private m__VehicleModelOriginal As Object
        Private m__VehicleNoteOriginal As Object
        Private m__VehicleCapacityOriginal As Object
        Private m__VehicleInactiveOriginal As Object


    ''' <summary>
    ''' Must run before any database access. Initialize resets state and sets resourceManager, and
    ''' only then is the DataStore created from Configuration.ConnectionString.
    ''' </summary>
    Private Sub InitializeMembers()
            Me.VehicleSet = New VehicleDataSet
            Me.Initialize()
            dsDefault = New Deklarit.Data.DataStore (New SqlServerHandler(), Configuration.ConnectionString)
    End Sub

    Public Property Transaction() As IDbTransaction
      Get
            Return Me.daCurrentTransaction
      End Get
      Set(ByVal Value As IDbTransaction)
            Me.daCurrentTransaction = Value
      End Set
    End Property

#Region " IDataAdapter Implementation "

    ''' <summary>
    ''' The setter discards its value, so this always reports Passthrough.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
      Get
         Return System.Data.MissingMappingAction.Passthrough
      End Get
      Set(ByVal Value As MissingMappingAction)
      End Set
    End Property

    ''' <summary>
    ''' The setter discards its value, so this always reports Ignore.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
      Get
         Return System.Data.MissingSchemaAction.Ignore
      End Get
      Set(ByVal Value As MissingSchemaAction)
      End Set
    End Property

    ''' <summary>
    ''' Returns a new, empty collection on every call, so mappings added to it are never kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
      Get
         Return New System.Data.Common.DataTableMappingCollection
      End Get
    End Property

      ''' <summary>
      ''' Does not query the database or change dataSet's schema; the result is built only from
      ''' dataSet.Tables.
      ''' </summary>
      Public Overridable Function FillSchema(dataSet As DataSet, schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
          Dim tables(dataSet.Tables.Count - 1) as DataTable
          dataSet.Tables.CopyTo(tables, 0)
          Return tables
      End Function

      ''' <summary>
      ''' Reads the VehicleID column and delegates to Fill(dataSet, Integer). A missing vehicle
      ''' therefore raises VehicleNotFoundException, and a DBNull key fails in CType.
      ''' </summary>
      Public Overridable Function Fill(dataSet As VehicleDataSet, dataRecord As System.Data.IDataRecord) As Integer
          Return Fill(DataSet, Ctype(dataRecord("VehicleID"), Integer))
      End Function

      ''' <summary>
      ''' Same as the IDataRecord overload, but reads the key from a DataRow.
      ''' </summary>
      Public Overridable Function Fill(dataSet As VehicleDataSet, dataRecord As System.Data.DataRow) As Integer
          Return Fill(DataSet, Ctype(dataRecord("VehicleID"), Integer))
      End Function


      ''' <summary>
      ''' Returns False rather than throwing when no vehicle has this key. The found row is added to
      ''' dataSet.Vehicle and then accepted.
      ''' </summary>
      Public Overridable Function FillByVehicleID(dataSet As VehicleDataSet, vehicleID As Integer) As Boolean

            InitializeMembers()
         Me.VehicleSet = dataSet

         ' This detached row carries the key into GetByPrimaryKey, which fills in the other
         ' columns. It joins the table only if a match is found.
         Me.rowVehicle = VehicleSet.Vehicle.NewVehicleRow
            Me.rowVehicle.VehicleID = vehicleID

         ' Fill on Primary Key
         Try
            Me.LoadTableVehicle()
            ' Accepts only the loaded row, so earlier unsaved edits in dataSet are still seen
            ' by Update.
            If Me.RcdFound9 = 1 Then
               Me.rowVehicle.AcceptChanges()
            End If
         Finally
            Me.Cleanup()
         End Try

            If Me.RcdFound9 = 0 Then
                Return False
            End If
            Return True
      End Function

        ''' <summary>
        ''' Wraps FillByVehicleID and turns a miss into VehicleNotFoundException, using the "inex"
        ''' resource formatted with "Vehicle". It returns 1 on success, the one row loaded.
        ''' </summary>
        Public Overridable Function Fill(dataSet As VehicleDataSet, vehicleID As Integer) As Integer

            If Not FillByVehicleID(dataSet, vehicleID) Then
                Throw New VehicleNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Vehicle"))
            End If
            Return 1
      End Function

      Public Overridable Function Fill(dataSet As VehicleDataSet) As Integer
            ' Fill record according to info in FillDataParameters.	
            If Not Me.fillDataParameters Is Nothing AndAlso Not Me.fillDataParameters(0).Value Is Nothing Then
                ' The parameter's Value is converted through its string form, so it must parse as
                ' an Integer.
                Return Fill(dataSet, Integer.Parse(Me.fillDataParameters(0).Value.ToString()))
            End If

            ' Fill on last call Parameters;
         Dim rowsBefore As Integer = dataSet.Vehicle.Rows.Count
         Try
                InitializeMembers()

            Me.VehicleSet = dataSet
            ' A startRow of 0 with a negative maxRows makes ScanStartVehicle select every vehicle
            ' with no TOP, ordered by VehicleID.
            Me.LoadChildVehicle(0, -1)
            DataSet.AcceptChanges()
         Finally
            Me.Cleanup()
         End Try

         ' normal return
         Return dataSet.Vehicle.Rows.Count - rowsBefore
      End Function

      ''' <summary>
      ''' A VehicleDataSet is filled directly. Any other DataSet gets a new VehicleDataSet that is
      ''' filled and then merged in, so the caller's set gains the Vehicle table and its rows.
      ''' </summary>
      Public Overridable Function Fill(dataSet As DataSet) As Integer
         ' do the initial query
         Me.VehicleSet = TryCast(dataSet, VehicleDataSet)
         If Not Me.VehicleSet Is Nothing Then
            Return Fill(Me.VehicleSet)
         Else
            ' this is the first call, no typed vehicleset specified, so make our own
            Me.VehicleSet = New VehicleDataSet
            Dim rowsLoaded As Integer = Fill(Me.VehicleSet)
            dataSet.Merge(Me.VehicleSet)
            ' done; 
            Return rowsLoaded
         End If
      End Function

       ''' <summary>
       ''' Both explicit interface members route to Fill(DataSet), so callers through IDataAdapter
       ''' or IVehicleDataAdapter get the typed-or-merge behaviour.
       ''' </summary>
       Private Function IDataAdapter_Fill(dataSet As DataSet) As Integer Implements IDataAdapter.Fill
            Return Me.Fill(dataSet)
       End Function

       Private Function IVehicleDataAdapter_Fill(dataSet As DataSet) As Integer Implements IVehicleDataAdapter.Fill
            Return Me.Fill(dataSet)
       End Function

        ''' <summary>
        ''' startRow is how many vehicles to skip in VehicleID order, and maxRows is the most to
        ''' load. For example, startRow 20 and maxRows 10 loads the 21st to 30th vehicles. A
        ''' negative maxRows loads all vehicles and ignores startRow.
        ''' </summary>
        Public Overridable Function FillPage(dataSet As VehicleDataSet, startRow As Integer, maxRows As Integer) As Integer Implements IVehicleDataAdapter.FillPage

            InitializeMembers()

            Me.VehicleSet = dataSet

            Try
                Me.LoadChildVehicle(startRow, maxRows)
                DataSet.AcceptChanges()
            Finally
                Me.Cleanup()
            End Try

            Return 0
        End Function


      ''' <summary>
      ''' Counts every Vehicle row. It reads with NOLOCK, so rows from uncommitted transactions can
      ''' be included.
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

            connVehicleSelect1 = dsDefault.GetReadOnlyConnection ()
            cmVehicleSelect1 = connVehicleSelect1.GetCommand ("SELECT COUNT(*) FROM [Vehicle] (NOLOCK) ", False)
            VehicleSelect1 = cmVehicleSelect1.FetchData ()
            Dim __RecordCount As Integer
        ' A NULL result is treated as a count of 0.
        If VehicleSelect1.IsDBNull(0) Then
                __RecordCount = 0
            Else
                __RecordCount = VehicleSelect1.GetInt32(0)
            End If
            VehicleSelect1.Close ()
            dsDefault.CloseConnection (connVehicleSelect1 )
            Return __RecordCount
        End Function

    ''' <summary>
    ''' Creates the array only once, holding a single Int parameter named VehicleID with no value.
    ''' The same array is returned afterwards, so setting its Value steers the next Fill(dataSet) to
    ''' one vehicle.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
      If (fillDataParameters Is Nothing) Then
         Dim parameterVehicleID As New SqlParameter("VehicleID", SqlDbType.Int)
         fillDataParameters = New SqlParameter() {parameterVehicleID}
      End If
      Return fillDataParameters
    End Function

      ''' <summary>
      ''' Saves every changed Vehicle row in one transaction, in table order. The first failure
      ''' rolls back all earlier rows of the call and rethrows. A dataset that is not a
      ''' VehicleDataSet fails in CType, and Nothing reaches the "nulldset" ArgumentException.
      ''' </summary>
      Public Overridable Function Update(dataSet As DataSet) As Integer

            Dim typedSet As VehicleDataSet = CType(dataSet, VehicleDataSet)
            InitializeMembers()

            connDefault = dsDefault.GetReadWriteConnection (Me.daCurrentTransaction )

            Me.VehicleSet = typedSet

        if (Not Me.VehicleSet Is Nothing) then
            Try
                connDefault.BeginTransaction ()
                ' The table enumerator also yields rows marked Deleted, which is how deletes reach
                ' the Delete branch.
                Dim EnumVehicle As IEnumerator = VehicleSet.Vehicle.GetEnumerator()
                try
                    While (EnumVehicle.MoveNext())
                        Me.rowVehicle = CType (EnumVehicle.Current, VehicleDataSet.VehicleRow)
                            ' Unchanged rows are skipped and send no SQL.
                            If Deklarit.Data.Helpers.IsRowChanged(rowVehicle) then      
                                ' Must come before the branch below, because it sets Gx_mode, the
                                ' original values and _Gxremove that the save helpers rely on.
                                Me.ReadRowVehicle()

                                If (rowVehicle.RowState = DataRowState.Added) Then      
                                    Me.InsertVehicle()
                                Else
                    If (Me._Gxremove) Then
                                        Me.Delete
                    Else
                                        Me.UpdateVehicle()
                            End If
                            End If
                            End If
                    End While
                Finally
                    If TypeOf EnumVehicle Is IDisposable Then
                        DirectCast(EnumVehicle, IDisposable).Dispose()
                    End If
                End Try
                    connDefault.Commit ()
                ' Runs only after every row succeeded. Inserted rows, now holding their new
                ' VehicleID, become Unchanged, and deleted rows leave the table.
                DataSet.AcceptChanges()
            Catch ex As Exception
                ' Undoes every row already written in this call, including inserts whose new
                ' VehicleID was written back into the dataset.
                connDefault.Rollback ()
                Throw ex
                Finally
                    Cleanup()
                End Try
            Else
                ' This is an error, so throw an exception!
            Cleanup()
            Throw New System.ArgumentException(resourceManager.GetString ("nulldset"))
        End If

            ' Normal return
            Return 0
      End Function

      Private Function IDataAdapter_Update(dataSet As DataSet) As Integer Implements IDataAdapter.Update
         Return Me.Update(dataSet)
      End Function

      Private Function IVehicleDataAdapter_Update(dataSet As DataSet) As Integer Implements IVehicleDataAdapter.Update
         Return Me.Update(dataSet)
      End Function

        ''' <summary>
        ''' The looked-up row is added to the table only when GetByPrimaryKey found it.
        ''' </summary>
        Private Sub LoadTableVehicle()
        Me.GetByPrimaryKey()
            If Me.RcdFound9 = 1 Then
        Me.AddRowVehicle()
            End If
    End Sub

    Private Sub LoadRowVehicle()
        Me.AddRowVehicle()
    End Sub


    ''' <summary>
    ''' Modified and deleted rows have an Original version, so the concurrency check compares
    ''' against the values as loaded. Added rows have none, so their current values are copied, and
    ''' the check skips inserts anyway.
    ''' </summary>
    Private Sub ReadRowVehicle()
        Me.Gx_mode = Utils.Mode.FromRowState(rowVehicle.RowState)
        If (Not (rowVehicle.RowState = DataRowState.Added)) Then
            Me.m__CarPlateOriginal = rowVehicle("CarPlate", DataRowVersion.Original)
            Me.m__VehicleModelOriginal = rowVehicle("VehicleModel", DataRowVersion.Original)
            Me.m__VehicleNoteOriginal = rowVehicle("VehicleNote", DataRowVersion.Original)
            Me.m__VehicleCapacityOriginal = rowVehicle("VehicleCapacity", DataRowVersion.Original)
            Me.m__VehicleInactiveOriginal = rowVehicle("VehicleInactive", DataRowVersion.Original)            
        Else
            Me.m__CarPlateOriginal = rowVehicle("CarPlate")
            Me.m__VehicleModelOriginal = rowVehicle("VehicleModel")
            Me.m__VehicleNoteOriginal = rowVehicle("VehicleNote")
            Me.m__VehicleCapacityOriginal = rowVehicle("VehicleCapacity")
            Me.m__VehicleInactiveOriginal = rowVehicle("VehicleInactive")
                End If
        ' A Deleted row throws when its current values are read. Replacing it with a copy of its
        ' original values lets Delete and the events read VehicleID and the other columns.
        Me._Gxremove =  (rowVehicle.RowState = DataRowState.Deleted)
        If (Me._Gxremove) Then
            rowVehicle = DirectCast(Utils.DataSetUtil.CloneOriginalDataRow(rowVehicle),VehicleDataSet.VehicleRow)
        End If
    End Sub

    ''' <summary>
    ''' Looks up rowVehicle's VehicleID with NOLOCK and copies the result into rowVehicle, setting
    ''' RcdFound9 to 1 on a hit and 0 on a miss. It uses its own connection, which is closed before
    ''' returning.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim connDefault As Deklarit.Data.ReadOnlyConnection
        connDefault = dsDefault.GetReadOnlyConnection ()
        Dim cmdDefault As Deklarit.Data.ReadOnlyCommand
    cmdDefault = connDefault.GetCommand("SELECT [VehicleID], [CarPlate], [VehicleModel], [VehicleNote], [VehicleCapacity], [VehicleInactive] FROM [Vehicle] (NOLOCK) WHERE [VehicleID] = @VehicleID ", False)
        ' The parameter is added only when the command has none, so a reused command is not given
        ' a second copy.
        If (cmdDefault.IDbCommand.Parameters.Count = 0) Then
            cmdDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
        End If
        cmdDefault.SetParameter (0,rowVehicle("VehicleID"))
        Dim dataReader As IDataReader
        dataReader = cmdDefault.FetchData ()
            If (cmdDefault.HasMoreRows) Then
                Me.RcdFound9 = 1
                ' Columns are read by position, in the SELECT list's order.
                rowVehicle("VehicleID") = dsDefault.Db.GetInt32 (dataReader, 0)
                rowVehicle("CarPlate") = dsDefault.Db.GetString (dataReader, 1)
                rowVehicle("VehicleModel") = dsDefault.Db.GetString (dataReader, 2)
                rowVehicle("VehicleNote") = dsDefault.Db.GetString (dataReader, 3)
                rowVehicle("VehicleCapacity") = dsDefault.Db.GetInt32 (dataReader, 4)
                rowVehicle("VehicleInactive") = dsDefault.Db.GetBoolean (dataReader, 5)            
              sMode9 = Gx_mode
              Gx_mode = StatementType.Select
              Gx_mode = sMode9
            Else
                Me.RcdFound9 = 0
                End If
        dataReader.Close()
        dsDefault.CloseConnection (connDefault )
  End Sub

    ''' <summary>
    ''' For updates and deletes, re-reads the row with UPDLOCK on the save transaction's connection,
    ''' so it stays locked until commit or rollback. If the row is locked,
    ''' VehicleDataLockedException is thrown. If the row is gone or any column differs from its
    ''' original value, VehicleDataChangedException is thrown. Inserts pass straight through.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyVehicle()
        If (Not (Gx_mode = StatementType.Insert)) Then
            Dim cmdLocking As Deklarit.Data.ReadWriteCommand
            cmdLocking = connDefault.GetCommand("SELECT [VehicleID], [CarPlate], [VehicleModel], [VehicleNote], [VehicleCapacity], [VehicleInactive] FROM [Vehicle] (UPDLOCK) WHERE [VehicleID] = @VehicleID ", False)
            If (cmdLocking.IDbCommand.Parameters.Count = 0) Then
                cmdLocking.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
            End If
            cmdLocking.SetParameter (0, rowVehicle("VehicleID"))            
            Dim dataReader As IDataReader
            dataReader = cmdLocking.FetchData ()
            If (cmdLocking.Locked) Then
                dataReader.Close ()
                Throw new VehicleDataLockedException (String.Format (CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Vehicle"))
            End If
            ' Strings are compared with ObjectStringEquals, and capacity and the inactive flag
            ' with Equals on the boxed originals. For example, an original capacity of 10 against
            ' 12 in the database fails the test and raises VehicleDataChangedException.
            If ((cmdLocking.HasMoreRows = False) OrElse Not (Utils.StringUtil.ObjectStringEquals((Me.m__CarPlateOriginal), dsDefault.Db.GetString (dataReader, 1))) OrElse Not (Utils.StringUtil.ObjectStringEquals((Me.m__VehicleModelOriginal), dsDefault.Db.GetString (dataReader, 2))) OrElse Not (Utils.StringUtil.ObjectStringEquals((Me.m__VehicleNoteOriginal), dsDefault.Db.GetString (dataReader, 3))) OrElse Not ((Me.m__VehicleCapacityOriginal).Equals(dsDefault.Db.GetInt32 (dataReader, 4))) OrElse Not ((Me.m__VehicleInactiveOriginal).Equals(dsDefault.Db.GetBoolean (dataReader, 5)))) Then
                dataReader.Close ()
                Throw New VehicleDataChangedException (String.Format (CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Vehicle"))
            End If
            dataReader.Close ()
        End If
    End Sub

    ''' <summary>
    ''' The concurrency check returns at once for inserts, and VehicleUpdating is raised before the
    ''' INSERT runs. VehicleID is not in the column list; the SELECT SCOPE_IDENTITY() in the same
    ''' batch returns the key the insert just generated.
    ''' </summary>
    Private Sub InsertVehicle()
        Me.CheckOptimisticConcurrencyVehicle()
        Me.AfterConfirmVehicle()
        Dim connDefault As Deklarit.Data.ReadWriteCommand
        connDefault = Me.connDefault.GetCommand("INSERT INTO [Vehicle] ([CarPlate], [VehicleModel], [VehicleNote], [VehicleCapacity], [VehicleInactive]) VALUES (@CarPlate, @VehicleModel, @VehicleNote, @VehicleCapacity, @VehicleInactive); SELECT SCOPE_IDENTITY()", False)
        If (connDefault.IDbCommand.Parameters.Count = 0) Then
            ' Parameters are bound by position, so their order must match the SetParameter indexes
            ' below.
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@CarPlate", SqlDbType.VarChar, 50))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleModel", SqlDbType.VarChar, 50))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleNote", SqlDbType.VarChar, 500))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleCapacity", SqlDbType.Int))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleInactive", SqlDbType.Bit))
        End If
            connDefault.SetParameter (0,rowVehicle("CarPlate"))
            connDefault.SetParameter (1,rowVehicle("VehicleModel"))
            connDefault.SetParameter (2,rowVehicle("VehicleNote"))
            connDefault.SetParameter (3,rowVehicle("VehicleCapacity"))
            connDefault.SetParameter (4,rowVehicle("VehicleInactive"))
        Dim dataReader As IDataReader
            dataReader = connDefault.FetchData ()
            ' SCOPE_IDENTITY() comes back as a decimal. For example, 42 is converted to Integer 42
            ' and becomes the row's new VehicleID.
            rowVehicle.VehicleID = Convert.ToInt32(dataReader.GetDecimal (0))
            dataReader.Close ()
        If (connDefault.DupKey) Then
        End If
        ' Handlers see the row already carrying its new key.
        OnVehicleUpdated (New VehicleEventArgs (Me.rowVehicle, StatementType.Insert))
        Me.EndLevelVehicle()
    End Sub

    ''' <summary>
    ''' Writes all five columns back, keyed by VehicleID, after the concurrency check has confirmed
    ''' the row is unchanged and locked it.
    ''' </summary>
    Private Sub UpdateVehicle()
        Me.CheckOptimisticConcurrencyVehicle()
        Me.AfterConfirmVehicle()
        Dim connDefault As Deklarit.Data.ReadWriteCommand
            connDefault = Me.connDefault.GetCommand("UPDATE [Vehicle] SET [CarPlate]=@CarPlate, [VehicleModel]=@VehicleModel, [VehicleNote]=@VehicleNote, [VehicleCapacity]=@VehicleCapacity, [VehicleInactive]=@VehicleInactive " & " WHERE [VehicleID] = @VehicleID", False)
        If (connDefault.IDbCommand.Parameters.Count = 0) Then
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@CarPlate", SqlDbType.VarChar, 50))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleModel", SqlDbType.VarChar, 50))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleNote", SqlDbType.VarChar, 500))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleCapacity", SqlDbType.Int))
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleInactive", SqlDbType.Bit))
            ' VehicleID is added last, matching SetParameter index 5 for the WHERE clause.
            connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
        End If
            connDefault.SetParameter (0,rowVehicle("CarPlate"))
            connDefault.SetParameter (1,rowVehicle("VehicleModel"))
            connDefault.SetParameter (2,rowVehicle("VehicleNote"))
            connDefault.SetParameter (3,rowVehicle("VehicleCapacity"))
            connDefault.SetParameter (4,rowVehicle("VehicleInactive"))
            connDefault.SetParameter (5,rowVehicle("VehicleID"))
        connDefault.ExecuteStmt()
            OnVehicleUpdated (New VehicleEventArgs (Me.rowVehicle, StatementType.Update))
            Me.EndLevelVehicle()
    End Sub

    ''' <summary>
    ''' Gx_mode is forced to Delete so the concurrency check runs. If the database refuses the
    ''' delete with a foreign-key error, CheckDeleteErrorsVehicle looks for referencing deliveries.
    ''' </summary>
    Private Sub Delete()
        Gx_mode = StatementType.Delete
            Me.CheckOptimisticConcurrencyVehicle()
            Me.AfterConfirmVehicle()
            Dim connDefault As Deklarit.Data.ReadWriteCommand
            connDefault = Me.connDefault.GetCommand("DELETE FROM [Vehicle] " & " WHERE [VehicleID] = @VehicleID", False)
            If (connDefault.IDbCommand.Parameters.Count = 0) Then
                connDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
            End If
            ' Including ForeignKey in the mask lets the statement report a foreign-key violation
            ' through ForeignKeyError, which is checked next.
            connDefault.ErrorMask = ErrorMask.None Or ErrorMask.ForeignKey
            connDefault.SetParameter (0, rowVehicle("VehicleID"))
            connDefault.ExecuteStmt()
            If (connDefault.ForeignKeyError) Then
                Me.CheckDeleteErrorsVehicle()
            End If
            ' Raised before rowVehicle.Delete(), while the row's values can still be read.
            OnVehicleUpdated(New VehicleEventArgs (Me.rowVehicle, StatementType.Delete))
            rowVehicle.Delete()
              sMode9 = Gx_mode
              Gx_mode = StatementType.Delete
            Me.EndLevelVehicle()
              Gx_mode = sMode9
    End Sub

    ''' <summary>
    ''' Queries Delivery for rows that still use this VehicleID on a separate read-only connection,
    ''' with NOLOCK. If any exist, it closes that connection and throws
    ''' DeliveryInvalidDeleteException, which rolls back the whole Update.
    ''' </summary>
    Private Sub CheckDeleteErrorsVehicle()
            Dim connDefault As Deklarit.Data.ReadOnlyConnection
            connDefault = dsDefault.GetReadOnlyConnection ()
            Dim cmdDefault As Deklarit.Data.ReadOnlyCommand
            cmdDefault = connDefault.GetCommand("SELECT [DeliveryID] FROM [Delivery] (NOLOCK) WHERE [VehicleID] = @VehicleID ", False)
            If (cmdDefault.IDbCommand.Parameters.Count = 0) Then
          cmdDefault.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
            End If
          cmdDefault.SetParameter (0,rowVehicle("VehicleID"))
          Dim dataReader As IDataReader
          dataReader = cmdDefault.FetchData ()
          If (cmdDefault.HasMoreRows) Then
            dataReader.Close ()
                dsDefault.CloseConnection (connDefault )

                Throw New DeliveryInvalidDeleteException(String.Format (resourceManager.GetString("del"), "Delivery"))
          End If
          dataReader.Close()
          dsDefault.CloseConnection (connDefault )
    End Sub

    Private Sub EndLevelVehicle()
        If (Not (Gx_mode = StatementType.Insert)) Then
        End If
    End Sub

    ''' <summary>
    ''' Builds the scan query from the paging arguments. startRow 0 uses a plain TOP maxRows.
    ''' Otherwise, for example with startRow 20 and maxRows 10, the innermost query takes the first
    ''' 20 IDs, the middle one takes the next 10 IDs not among them, and the outer one loads those
    ''' rows. A negative maxRows selects all rows.
    ''' </summary>
    Private Sub ScanStartVehicle(ByVal startRow As Integer, ByVal maxRows As Integer)
        connVehicleSelect4 = dsDefault.GetReadOnlyConnection()
        If (Not (maxRows < 0)) Then
            If (startRow = 0) Then
          ' Both numbers are Integers converted with ToString, so only digits and a minus sign can
          ' reach the SQL text.
          scmdbuf = "SELECT TOP " & maxRows.ToString() & "  [VehicleID], [CarPlate], [VehicleModel], [VehicleNote], [VehicleCapacity], [VehicleInactive] FROM [Vehicle] (NOLOCK) ORDER BY [VehicleID]"
            Else
          scmdbuf = "SELECT [VehicleID], [CarPlate], [VehicleModel], [VehicleNote], [VehicleCapacity], [VehicleInactive] FROM [Vehicle] (NOLOCK) WHERE [VehicleID] IN ( " & "SELECT TOP " & maxRows.ToString() & " [VehicleID] " & " FROM [Vehicle] (NOLOCK) WHERE [VehicleID] NOT IN ( " & "SELECT TOP " & startRow.ToString() & " [VehicleID] " & " FROM [Vehicle] (NOLOCK) ORDER BY [VehicleID]" & ") ORDER BY [VehicleID]" & ") ORDER BY [VehicleID]"
            End If
        Else
        scmdbuf = "SELECT [VehicleID], [CarPlate], [VehicleModel], [VehicleNote], [VehicleCapacity], [VehicleInactive] FROM [Vehicle] (NOLOCK) ORDER BY [VehicleID] "
        End If
        cmVehicleSelect4 = connVehicleSelect4.GetCommand(scmdbuf, False)

        ' The reader stays open for ScanNextVehicle. RcdFound9 is cleared so that ScanLoadVehicle
        ' alone reports whether a first row exists.
        VehicleSelect4 = cmVehicleSelect4.FetchData()
        Me.RcdFound9 = 0

        Me.ScanLoadVehicle()
    End Sub

    Private Sub ScanNextVehicle()
        ' The result of Read is stored in HasMoreRows, which ScanLoadVehicle tests.
        cmVehicleSelect4.HasMoreRows = VehicleSelect4.Read()
        Me.RcdFound9 = 0
        Me.ScanLoadVehicle()
    End Sub

    ''' <summary>
    ''' Copies the reader's current row into rowVehicle when one exists. Otherwise RcdFound9 stays
    ''' 0, which ends the loop in LoadDataVehicle.
    ''' </summary>
    Private Sub ScanLoadVehicle()
        Me.Gx_mode = StatementType.Select
        If (Me.cmVehicleSelect4.HasMoreRows) Then
            Me.RcdFound9 = 1
            rowVehicle("VehicleID") = dsDefault.Db.GetInt32(VehicleSelect4 ,0)
            rowVehicle("CarPlate") = dsDefault.Db.GetString(VehicleSelect4 ,1)
            rowVehicle("VehicleModel") = dsDefault.Db.GetString(VehicleSelect4 ,2)
            rowVehicle("VehicleNote") = dsDefault.Db.GetString(VehicleSelect4 ,3)
            rowVehicle("VehicleCapacity") = dsDefault.Db.GetInt32(VehicleSelect4 ,4)
            rowVehicle("VehicleInactive") = dsDefault.Db.GetBoolean(VehicleSelect4 ,5)
        End If


    End Sub

    ''' <summary>
    ''' Must follow ScanStartVehicle; it releases the reader and connection that the scan kept open.
    ''' </summary>
    Private Sub ScanEndVehicle()
        VehicleSelect4.Close()
        dsDefault.CloseConnection (Me.connVehicleSelect4)
    End Sub

    ''' <summary>
    ''' Passes the row and its current Gx_mode, so handlers can tell whether an insert, update or
    ''' delete is about to run.
    ''' </summary>
    Private Sub AfterConfirmVehicle()
        Me.OnVehicleUpdating(New VehicleEventArgs(Me.rowVehicle,Gx_mode))
    End Sub

    ''' <summary>
    ''' Creates a detached row. Each loaded vehicle needs its own row, because a DataRow can belong
    ''' to the table only once.
    ''' </summary>
    Private Sub CreateNewRowVehicle()
        Me.rowVehicle = VehicleSet.Vehicle.NewVehicleRow()
    End Sub

    Private Sub LoadChildVehicle(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.CreateNewRowVehicle()
        Me.ScanStartVehicle(startRow, maxRows)
        Me.LoadDataVehicle(maxRows)
    End Sub

    ''' <summary>
    ''' Loads rows between BeginLoadData and EndLoadData. Each pass adds the current row, makes a
    ''' new one, then advances the reader. The loop stops when the reader is exhausted or rowCount
    ''' reaches maxRows. A negative maxRows never equals rowCount, so all rows are read.
    ''' </summary>
    Private Sub LoadDataVehicle(ByVal maxRows As Integer)
        VehicleSet.Vehicle.BeginLoadData()
        Dim rowCount As Integer = 0
        If (Me.RcdFound9 <> 0) Then
            Me.ScanLoadVehicle()
            While ((Not (Me.RcdFound9 = 0) AndAlso (Not (rowCount = maxRows) AndAlso True)))
                rowCount = (rowCount + 1)
                LoadRowVehicle()
                CreateNewRowVehicle()
                ScanNextVehicle()
            End While
        End If
        Me.ScanEndVehicle()
        VehicleSet.Vehicle.EndLoadData()
    End Sub

    ''' <summary>
    ''' Rows added during a load stay Added until the caller's AcceptChanges turns them Unchanged.
    ''' </summary>
    Private Sub AddRowVehicle()
        VehicleSet.Vehicle.AddVehicleRow(Me.rowVehicle)
    End Sub

    ''' <summary>
    ''' Handlers run synchronously on the calling thread, before the transaction commits.
    ''' </summary>
    Private Sub OnVehicleUpdated(e As VehicleEventArgs)
        If (Not (VehicleUpdatedEvent) Is Nothing) Then
            RaiseEvent VehicleUpdated(Me, e)
        End If
    End Sub

    Private Sub OnVehicleUpdating(e As VehicleEventArgs)
        If (Not (VehicleUpdatingEvent) Is Nothing) Then
            RaiseEvent VehicleUpdating(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Disposes the DataStore. Any further database call needs InitializeMembers to create a new
    ''' one.
    ''' </summary>
    Protected Sub Cleanup()
            ' non localized cleanup statements
            dsDefault.Dispose ()
    End Sub

    ''' <summary>
    ''' Resets per-call state. The originals start as new Objects and are overwritten by
    ''' ReadRowVehicle before any comparison.
    ''' </summary>
    Private Sub Initialize()
            resourceManager = Utils.ResourceManager.Instance
        Me.RcdFound9 = 0
        Me._Gxremove = false
        Me.m__CarPlateOriginal = New Object
        Me.m__VehicleModelOriginal = New Object
        Me.m__VehicleNoteOriginal = New Object
        Me.m__VehicleCapacityOriginal = New Object
        Me.m__VehicleInactiveOriginal = New Object
            scmdbuf = ""
        ' The thread slot is consulted only while no transaction is set, so a value once set
        ' persists across calls on this instance.
        if Me.Transaction Is Nothing then
            Me.Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        end if
    End Sub

#End Region

#End Region

  #Region " User extensions "


    ''' <summary>
    ''' Carries the affected row and its statement type to VehicleUpdating and VehicleUpdated
    ''' handlers. For deletes, the row is the copy holding the original values.
    ''' </summary>
    Public Class VehicleEventArgs
        Inherits EventArgs
        Public _statementType As System.Data.StatementType
        Public _dataRow As VehicleDataSet.VehicleRow

        Public Sub New(ByVal row As VehicleDataSet.VehicleRow, ByVal statementType As System.Data.StatementType)
            Me._dataRow = row
            Me._statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As System.Data.StatementType
            Get
                Return Me._statementType
            End Get
        End Property

        ''' <summary>
        ''' Settable by handlers, but the adapter keeps using its own rowVehicle, so assigning it
        ''' does not change what is saved.
        ''' </summary>
        Public Property Row() As VehicleDataSet.VehicleRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As VehicleDataSet.VehicleRow)
                Me._dataRow = Value
            End Set
        End Property
    End Class

    'Typed Updated Event
    Public Delegate Sub VehicleUpdateEventHandler(ByVal sender As Object, ByVal e As VehicleEventArgs)

    ''' <summary>
    ''' Thrown by Fill(dataSet, vehicleID) when no row matches. The protected constructor rebuilds
    ''' it from serialized data.
    ''' </summary>
    <Serializable()> _
  Public Class VehicleNotFoundException
    inherits Deklarit.DataNotFoundException

    Public Sub New()
      MyBase.New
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
  ''' Thrown by the concurrency check when the UPDLOCK read finds the row locked.
  ''' </summary>
  <Serializable()> _
  Public Class VehicleDataLockedException
    inherits Deklarit.DataLockedException

    Public Sub New()
      MyBase.New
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
  ''' Thrown by the concurrency check when the row is missing or any column differs from its
  ''' original value.
  ''' </summary>
  <Serializable()> _
  Public Class VehicleDataChangedException
    inherits Deklarit.DataChangedException

    Public Sub New()
      MyBase.New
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
    ''' Thrown when a vehicle's delete is refused because Delivery rows still reference it.
    ''' </summary>
    <Serializable()> _
     Public Class DeliveryInvalidDeleteException
      Inherits Deklarit.InvalidDeleteException

        Public Sub New()
            MyBase.New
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
''' What callers reach on VehicleDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IVehicleDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(dataSet As DataSet) As Integer
  Function FillPage(dataSet As VehicleDataSet, startRow As Integer, maxRows As Integer) As Integer
  Overloads Function Update(dataSet As DataSet) As Integer
#End Region
End Interface
