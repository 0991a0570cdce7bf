Imports RALBETO.Configuration
Imports System.Security
Imports System.Threading
Imports System.Globalization
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Resources
Public Class OrdersLocationDataAdapter : Inherits MarshalByRefObject
Implements IDataAdapter, IOrdersLocationDataAdapter

  ''' <summary>
  ''' Typed dataset that loading fills and Update writes from; every Fill, FillPage and Update
  ''' replaces it with the set passed in.
  ''' </summary>
  Public OrdersLocationSet as OrdersLocationDataSet


  ' Transaction that is being passed from ADO.NET 
  Public daCurrentTransaction as IDbTransaction

  ''' <summary>
  ''' Row being read or written at the moment; the load, scan, concurrency and statement methods all
  ''' work on this field instead of taking a parameter, so one instance can run only one operation
  ''' at a time.
  ''' </summary>
  Public rowOrdersLocation as OrdersLocationDataSet.OrdersLocationRow
  ''' <summary>
  ''' Filled by GetFillParameters; when present, Fill(dataSet) loads only the row whose ID is in the
  ''' first parameter's Value.
  ''' </summary>
  Public fillDataParameters() As SqlParameter
  ''' <summary>
  ''' Raised after each insert, update or delete statement, inside the still open transaction.
  ''' </summary>
  Public Event OrdersLocationUpdated As OrdersLocationUpdateEventHandler
  ''' <summary>
  ''' Raised before each insert, update or delete statement, after the concurrency check has passed.
  ''' </summary>
  Public Event OrdersLocationUpdating As OrdersLocationUpdateEventHandler
  ''' <summary>
  ''' 1 when the last key lookup or scan step found a row, 0 otherwise; the load methods use it to
  ''' decide whether to add the row and whether to keep looping.
  ''' </summary>
  Private RcdFound44 as Short
  Private scmdbuf As String
  ''' <summary>
  ''' True while the current row is Deleted; Update uses it to send the row to Delete.
  ''' </summary>
  Dim _Gxremove as Boolean
  Private dsDefault As DataStore
  private resourceManager as System.Resources.ResourceManager 
  private connOrdersLocationSelect1 as Deklarit.Data.ReadOnlyConnection
  private cmOrdersLocationSelect1 as Deklarit.Data.ReadOnlyCommand
  private OrdersLocationSelect1 as IDataReader
  private connDefault as Deklarit.Data.ReadWriteConnection
  private connOrdersLocationSelect4 as Deklarit.Data.ReadOnlyConnection
  private cmOrdersLocationSelect4 as Deklarit.Data.ReadOnlyCommand
  private OrdersLocationSelect4 as IDataReader
  ''' <summary>
  ''' Statement type of the current row, taken from its RowState;
  ''' CheckOptimisticConcurrencyOrderslocation skips its check when this is Insert.
  ''' </summary>
  Dim Gx_mode  as StatementType
  private sMode44 as StatementType
  ''' <summary>
  ''' Description and active flag as they were when the row was loaded; the concurrency check
  ''' compares them with the database values.
  ''' </summary>
  Dim m__OrdersLocationDescriptionOriginal
  Dim m__OrdersLocationActiveOriginal

  ''' <summary>
  ''' Runs at the start of every public operation, so each call starts with fresh state and a new
  ''' DataStore; Cleanup disposes that DataStore when the operation ends.
  ''' </summary>
  Private Sub InitializeMembers()
    OrdersLocationSet = New OrdersLocationDataSet
    Initialize()
    dsDefault = New DataStore( New SqlServerHandler, ConnectionString )
  End Sub
  Public Property Transaction() As IDbTransaction 
            Get
                Return daCurrentTransaction
            End Get
            Set(ByVal Value As IDbTransaction)
                daCurrentTransaction = value
            End Set
  End Property

  ''' <summary>
  ''' The getter always returns Passthrough and the setter discards its value.
  ''' </summary>
  Public Property MissingMappingAction() As MissingMappingAction  Implements IDataAdapter.MissingMappingAction
            Get
                Return System.Data.MissingMappingAction.Passthrough
            End Get
            Set(ByVal Value As MissingMappingAction)
            End Set
        End Property

  ''' <summary>
  ''' The getter always returns Ignore and the setter discards its value.
  ''' </summary>
  Public Property MissingSchemaAction() As MissingSchemaAction  Implements IDataAdapter.MissingSchemaAction
            Get
                Return System.Data.MissingSchemaAction.Ignore
            End Get
            Set(ByVal Value As MissingSchemaAction)
            End Set
        End Property

  ''' <summary>
  ''' Returns a new, empty collection on every get, so this adapter applies no table mappings.
  ''' </summary>
  Public ReadOnly Property TableMappings() As ITableMappingCollection  Implements IDataAdapter.TableMappings
            Get
                Return New System.Data.Common.DataTableMappingCollection
            End Get
        End Property

  Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements IDataAdapter.FillSchema
    Dim tables(dataSet.Tables.Count - 1) As DataTable
    
    dataSet.Tables.CopyTo(tables, 0)
    Return tables
  End Function

  ''' <summary>
  ''' Reads the OrdersLocationID column from the record and loads that single row; it throws
  ''' OrdersLocationNotFoundException when no row has that ID.
  ''' </summary>
  Public Overridable Function Fill(dataSet as OrdersLocationDataSet, ByVal dataRecord As IDataRecord) As Integer
    Return Fill(dataSet, CInt(dataRecord.Item( "OrdersLocationID" )))
  End Function

  Public Overridable Function Fill(dataSet as OrdersLocationDataSet, ByVal dataRecord As DataRow) As Integer
    Return Fill(dataSet, CInt(dataRecord.Item( "OrdersLocationID" )))
  End Function

  ''' <summary>
  ''' The new detached row only carries the key to GetByPrimaryKey, which fills in the other
  ''' columns; the row is added to the set only if the database returned a match.
  ''' </summary>
  Public Overridable Function FillByOrdersLocationID(dataSet As OrdersLocationDataSet, ByVal ordersLocationID as Int32) As Boolean 
    InitializeMembers()
    OrdersLocationSet = dataSet
    rowOrdersLocation = OrdersLocationSet.OrdersLocation.NewOrdersLocationRow()
    rowOrdersLocation.OrdersLocationID = ordersLocationID
    Try 
      LoadTableOrderslocation()
      ' Marks the loaded row Unchanged so that a later Update does not treat it as an insert.
      If RcdFound44 = 1 Then
        rowOrdersLocation.AcceptChanges()
      End If
    Finally
      Cleanup()
    End Try 
    If RcdFound44 = 0 Then
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Unlike FillByOrdersLocationID, a missing row is an error here: it throws
  ''' OrdersLocationNotFoundException instead of returning False.
  ''' </summary>
  Public Overridable Function Fill(dataSet As OrdersLocationDataSet, ByVal ordersLocationID as Int32) As Integer 
    if FillByOrdersLocationID(dataSet, ordersLocationID) = false
      Throw new OrdersLocationNotFoundException(String.Format(CultureInfo.InvariantCulture, ResourceManager.GetString( "inex" ), "OrdersLocation"))
    End If
    Return 1
  End Function


  Public Overridable Function Fill( ByVal dataSet As OrdersLocationDataSet ) as Int32
    ' The parameter Value is parsed from its string form, so it must hold an integer; a missing
    ' row then throws through Fill(dataSet, id).
    If fillDataParameters IsNot Nothing AndAlso fillDataParameters(0).Value IsNot Nothing
      Return Fill( dataSet, Integer.Parse(fillDataParameters(0).Value.ToString) )
    Else
      Try 
        InitializeMembers()
        OrdersLocationSet = dataSet
        Dim rowsBefore As Integer = dataSet.OrdersLocation.Rows.Count
        ' Start row 0 and maxRows -1 select every row with no TOP clause and no row limit.
        LoadChildOrderslocation( 0, -1 )
        dataSet.AcceptChanges()
        Return dataSet.OrdersLocation.Rows.Count - rowsBefore
      Finally
        Cleanup()
      End Try
    End If
  End Function

  Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer  Implements IDataAdapter.Fill, IOrdersLocationDataAdapter.Fill
    
    ' A typed set is filled directly; any other DataSet gets a new typed set that is filled and
    ' then merged into it, so the caller's tables receive the rows.
    OrdersLocationSet = TryCast (dataSet, OrdersLocationDataSet)
    If OrdersLocationSet Is Nothing = False Then
      Return fill(OrdersLocationSet)
    Else
      OrdersLocationSet = New OrdersLocationDataSet
      Dim rowsLoaded As Integer = Fill(OrdersLocationSet)
      dataSet.Merge(OrdersLocationSet )
      Return rowsLoaded
    End If
  End Function


  ''' <summary>
  ''' Loads at most maxRows rows, skipping the first startRow rows in OrdersLocationID order; a
  ''' negative maxRows loads every row.
  ''' </summary>
  Public Overridable Function FillPage( ByVal dataSet as OrdersLocationDataSet,  _
                                        ByVal startRow As Integer, _
                                        ByVal maxRows As Integer ) As Integer

    InitializeMembers()
    OrdersLocationSet = dataSet
    Try
      LoadChildOrderslocation( startRow, maxRows )
      dataSet.AcceptChanges()
    Finally
      Cleanup()
    End Try
    Return 0 

  End Function

  Public Overridable Function GetRecordCount() As Int32
    InitializeMembers()
    Try
      Return GetInternalRecordCount()
    Finally
      Cleanup()
    End Try
  End Function
  Private Function GetInternalRecordCount() As Int32
    connOrdersLocationSelect1 = dsDefault.GetReadOnlyConnection()
    ' NOLOCK reads without shared locks, so the count can include rows from transactions that have
    ' not committed yet.
    cmOrdersLocationSelect1 = connOrdersLocationSelect1.GetCommand("SELECT COUNT(*) FROM [OrdersLocation] (NOLOCK) ", False) 
    OrdersLocationSelect1 = cmOrdersLocationSelect1.FetchData()
    ' A DBNull result is returned as 0.
    If  OrdersLocationSelect1.IsDBNull(0) = True Then
      Dim count As Int32 = 0 
      OrdersLocationSelect1.Close()
      dsDefault.CloseConnection(connOrdersLocationSelect1)
      Return count
    Else
      Dim count As Int32 = OrdersLocationSelect1.GetInt32(0)
      OrdersLocationSelect1.Close()
      dsDefault.CloseConnection(connOrdersLocationSelect1)
      Return count
    End If
  End Function


  ''' <summary>
  ''' Creates a single Int parameter the first time it is called and returns that same array on
  ''' later calls; the caller sets its Value before calling Fill(dataSet).
  ''' </summary>
  Public Overridable Function GetFillParameters() As IDataParameter () Implements IDataAdapter.GetFillParameters
    If fillDataParameters Is Nothing Then
      Dim param0 As New SqlClient.SqlParameter("OrdersLocationID", SqlDbType.Int)
      fillDataParameters = New SqlParameter(0) {param0}
    End If
    Return fillDataParameters
  End Function


  Public Overridable Function Update( ByVal dataSet as System.Data.DataSet ) as Int32 Implements IDataAdapter.Update, IOrdersLocationDataAdapter.Update

    Dim typedSet As OrdersLocationDataSet = DirectCast(dataSet, OrdersLocationDataSet)
    InitializeMembers()

    ' The read-write connection uses the transaction set on this adapter, or the one found in the
    ' thread slot by Initialize.
    connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

    ' A null dataSet reaches the ArgumentException below; a DataSet that is not an
    ' OrdersLocationDataSet makes DirectCast throw InvalidCastException first.
    OrdersLocationSet = typedSet
    If (OrdersLocationSet Is Nothing = False) Then
      Try
        connDefault.BeginTransaction()
        For Each currentRow As OrdersLocationDataSet.OrdersLocationRow in OrdersLocationSet.OrdersLocation
          Me.rowOrdersLocation = currentRow
          ' Unchanged rows are skipped; every changed row is checked and written in ID-independent
          ' table order within one transaction.
          If Deklarit.Data.Helpers.IsRowChanged(rowOrdersLocation) Then
            ' Must run before the branch below: it sets Gx_mode, captures the original values and
            ' sets _Gxremove for this row.
            ReadRowOrderslocation()
            If rowOrdersLocation.RowState = DataRowState.Added Then
              InsertOrderslocation()
            ElseIf _Gxremove Then
              Delete()
            Else
              UpdateOrderslocation()
            End If
          End If
        Next
        ' Runs only after every row has succeeded; if any row throws, the rollback undoes all
        ' statements and the rows keep their pending states.
        connDefault.Commit()
        dataSet.AcceptChanges()
      Catch exception As Exception
        connDefault.Rollback()
        Throw exception
      Finally
        CleanUp()
      End Try
    Else
      Cleanup()
      Throw New System.ArgumentException(ResourceManager.GetString("nulldset"))
    End If
    Return 0 
  End Function

  Private Sub LoadTableOrderslocation()
    GetByPrimaryKey()
    If RcdFound44 = 1 Then
      AddRowOrderslocation()
    End If
  End Sub

  Private Sub LoadRowOrderslocation()
    AddRowOrderslocation()
  End Sub

  ''' <summary>
  ''' Captures the values the concurrency check will compare; an Added row has no original version,
  ''' so its current values are taken instead.
  ''' </summary>
  Private Sub ReadRowOrderslocation()
    Gx_mode = Deklarit.Utils.Mode.FromRowState( rowOrdersLocation.RowState )
    If rowOrdersLocation.RowState  <> DataRowState.Added Then
      m__OrdersLocationDescriptionOriginal = rowOrdersLocation("OrdersLocationDescription", DataRowVersion.Original)
      m__OrdersLocationActiveOriginal = rowOrdersLocation("OrdersLocationActive", DataRowVersion.Original)
    Else
      m__OrdersLocationDescriptionOriginal = rowOrdersLocation("OrdersLocationDescription")
      m__OrdersLocationActiveOriginal = rowOrdersLocation("OrdersLocationActive")
    End If
    _Gxremove = (rowOrdersLocation.RowState = DataRowState.Deleted)
    If _Gxremove Then
      ' The current values of a Deleted row cannot be read, and Delete needs the row's ID, so the
      ' field is swapped for the row that CloneOriginalDataRow returns.
      rowOrdersLocation = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowOrdersLocation), OrdersLocationDataSet.OrdersLocationRow) 
    End If
  End Sub

  ''' <summary>
  ''' Looks up the row whose ID is in rowOrdersLocation and copies the database values into it;
  ''' RcdFound44 reports whether a row was found.
  ''' </summary>
  Private Sub GetByPrimaryKey()
    Dim connOrdersLocation As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
    Dim cmOrdersLocation As Deklarit.Data.ReadOnlyCommand = connOrdersLocation.GetCommand("SELECT [OrdersLocationID], [OrdersLocationDescription], [OrdersLocationActive] FROM [OrdersLocation] (NOLOCK) WHERE [OrdersLocationID] = @OrdersLocationID ", false)
    ' Parameters are added only when the command has none, so a command that already holds its
    ' parameters is not given duplicates; the other statement methods follow the same pattern.
    If cmOrdersLocation.IDbCommand.Parameters.Count = 0 Then
      cmOrdersLocation.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
    End If
    cmOrdersLocation.SetParameter(0, rowOrdersLocation("OrdersLocationID"))
    Dim OrdersLocation As IDataReader = cmOrdersLocation.FetchData()
    If cmOrdersLocation.HasMoreRows Then 
      RcdFound44 = 1
      rowOrdersLocation("OrdersLocationID") = dsDefault.Db.GetInt32(OrdersLocation,0)
      rowOrdersLocation("OrdersLocationDescription") = dsDefault.Db.GetString(OrdersLocation,1)
      rowOrdersLocation("OrdersLocationActive") = dsDefault.Db.GetBoolean(OrdersLocation,2)
      sMode44 = Gx_mode
      Gx_mode = StatementType.Select
      Gx_mode = sMode44
    Else
      RcdFound44 = 0 
    End If
    OrdersLocation.Close()
    dsDefault.CloseConnection(connOrdersLocation)
  End Sub


  ''' <summary>
  ''' Runs on the transaction connection; UPDLOCK keeps the row locked until the transaction ends,
  ''' so nobody can change it between this check and the write that follows.
  ''' </summary>
  Private Sub CheckOptimisticConcurrencyOrderslocation()
    If NOT ( Gx_mode =  StatementType.Insert) Then
      dim cmOrdersLocation as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( "SELECT [OrdersLocationID], [OrdersLocationDescription], [OrdersLocationActive] FROM [OrdersLocation] (UPDLOCK) WHERE [OrdersLocationID] = @OrdersLocationID ", False)
      If cmOrdersLocation.IDbCommand.Parameters.Count = 0 Then
        cmOrdersLocation.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
      End If
      cmOrdersLocation.SetParameter(0, rowOrdersLocation("OrdersLocationID"))
      Dim OrdersLocation as IDataReader = cmOrdersLocation.FetchData() 
      ' A row locked by another session throws OrdersLocationDataLockedException and stops the
      ' whole Update.
      If cmOrdersLocation.Locked Then
        OrdersLocation.Close()
        Throw New OrdersLocationDataLockedException(String.Format(CultureInfo.InvariantCulture, ResourceManager.GetString("lock"), "OrdersLocation"))
      End If
      ' A vanished row or any differing column throws OrdersLocationDataChangedException; for
      ' example, if the row was loaded as "Shelf A" and someone else saved "Shelf B", the original
      ' "Shelf A" does not match and the save fails.
      If cmOrdersLocation.HasMoreRows = False OrElse  _
         (Deklarit.Utils.StringUtil.ObjectStringEquals(m__OrdersLocationDescriptionOriginal, dsDefault.Db.GetString(OrdersLocation,1)) = False) OrElse  _
         NOT (m__OrdersLocationActiveOriginal.Equals( dsDefault.Db.GetBoolean(OrdersLocation,2))) Then
        OrdersLocation.Close()
        Throw New OrdersLocationDataChangedException( String.Format(CultureInfo.InvariantCulture, ResourceManager.GetString( "waschg"), "OrdersLocation"))
      End If
      OrdersLocation.Close()
    End If
  End Sub

  Private Sub InsertOrderslocation()
    ' Gx_mode is Insert here, so the concurrency check does nothing for new rows.
    CheckOptimisticConcurrencyOrderslocation
    AfterConfirmOrderslocation
    ' The same batch inserts the row and returns its new identity value, with no second round
    ' trip.
    dim cmOrdersLocation as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( "INSERT INTO [OrdersLocation] ([OrdersLocationDescription], [OrdersLocationActive]) VALUES (@OrdersLocationDescription, @OrdersLocationActive); SELECT SCOPE_IDENTITY()", False)
    If cmOrdersLocation.IDbCommand.Parameters.Count = 0 Then
      cmOrdersLocation.IDbCommand.Parameters.Add(new SqlParameter("@OrdersLocationDescription" , SqlDbType.VarChar, 50 ))
      cmOrdersLocation.IDbCommand.Parameters.Add(new SqlParameter("@OrdersLocationActive" , SqlDbType.Bit ))
    End If
    cmOrdersLocation.SetParameter(0, rowOrdersLocation("OrdersLocationDescription"))
    cmOrdersLocation.SetParameter(1, rowOrdersLocation("OrdersLocationActive"))
    Dim OrdersLocation as IDataReader = cmOrdersLocation.FetchData()
    ' SCOPE_IDENTITY returns a numeric value, so it is read as Decimal and converted to Int32; the
    ' row then carries the database-assigned key.
    rowOrdersLocation.OrdersLocationID = Convert.ToInt32(OrdersLocation.GetDecimal( 0 ) )
    OrdersLocation.Close()
    If cmOrdersLocation.DupKey
    End If
    OnOrdersLocationUpdated(New OrdersLocationEventArgs(rowOrdersLocation, StatementType.Insert))
    EndLevelOrderslocation
  End Sub

  Private Sub UpdateOrderslocation()
    CheckOptimisticConcurrencyOrderslocation
    AfterConfirmOrderslocation
    ' The WHERE clause matches on the ID alone; the earlier UPDLOCK check is what makes sure the
    ' row still holds the values it was loaded with.
    dim cmOrdersLocation as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( "UPDATE [OrdersLocation] SET [OrdersLocationDescription]=@OrdersLocationDescription, [OrdersLocationActive]=@OrdersLocationActive  WHERE [OrdersLocationID] = @OrdersLocationID", False)
    If cmOrdersLocation.IDbCommand.Parameters.Count = 0 Then
      cmOrdersLocation.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationDescription", SqlDbType.VarChar, 50))
      cmOrdersLocation.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationActive", SqlDbType.Bit))
      cmOrdersLocation.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
    End If
    cmOrdersLocation.SetParameter(0, rowOrdersLocation("OrdersLocationDescription"))
    cmOrdersLocation.SetParameter(1, rowOrdersLocation("OrdersLocationActive"))
    cmOrdersLocation.SetParameter(2, rowOrdersLocation("OrdersLocationID"))
    cmOrdersLocation.ExecuteStmt()
    OnOrdersLocationUpdated(New OrdersLocationEventArgs(rowOrdersLocation, StatementType.Update))
    EndLevelOrderslocation
  End Sub

  Private Sub Delete()
    ' Set before the check because ReadRowOrderslocation took the mode from a Deleted RowState and
    ' the concurrency check must run for deletes.
    gx_mode = StatementType.Delete
    CheckOptimisticConcurrencyOrderslocation
    AfterConfirmOrderslocation
    dim cmOrdersLocation as Deklarit.Data.ReadWriteCommand = connDefault.GetCommand( "DELETE FROM [OrdersLocation]  WHERE [OrdersLocationID] = @OrdersLocationID", False)
    If cmOrdersLocation.IDbCommand.Parameters.Count = 0 Then
      cmOrdersLocation.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
    End If
    ' Foreign-key failures are expected here; the code after ExecuteStmt reads them from
    ' ForeignKeyError.
    cmOrdersLocation.ErrorMask = Deklarit.Data.ErrorMask.ForeignKeyError  
    cmOrdersLocation.SetParameter(0, rowOrdersLocation("OrdersLocationID"))
    cmOrdersLocation.ExecuteStmt()
    ' On a foreign-key failure, CheckDeleteErrorsOrderslocation throws
    ' OrdersInvalidDeleteException when any order still uses this location, and that rolls back
    ' the whole Update.
    If cmOrdersLocation.ForeignKeyError Then CheckDeleteErrorsOrderslocation()
    OnOrdersLocationUpdated(New OrdersLocationEventArgs(rowOrdersLocation, StatementType.Delete))
    ' Deletes the row that replaced the original in ReadRowOrderslocation.
    rowOrdersLocation.Delete()
    ' The mode is saved and then restored, so EndLevelOrderslocation sees Delete while the mode
    ' outside this method stays the same.
    Me.sMode44 = Me.gx_mode
    Me.gx_mode = StatementType.Delete
    EndLevelOrderslocation
    Me.gx_mode = Me.sMode44
  End Sub

  ''' <summary>
  ''' Queries Orders on its own read-only connection, outside the write transaction, for any order
  ''' that points at this location ID.
  ''' </summary>
  Private Sub CheckDeleteErrorsOrderslocation()
    Dim connOrdersLocation As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
    Dim cmOrdersLocation As Deklarit.Data.ReadOnlyCommand = connOrdersLocation.GetCommand("SELECT [OrderID] FROM [Orders] (NOLOCK) WHERE [OrdersLocationID] = @OrdersLocationID ", false)
    If cmOrdersLocation.IDbCommand.Parameters.Count = 0 Then
      cmOrdersLocation.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
    End If
    cmOrdersLocation.SetParameter(0, rowOrdersLocation("OrdersLocationID"))
    Dim OrdersLocation As IDataReader = cmOrdersLocation.FetchData()
    If cmOrdersLocation.HasMoreRows Then
      OrdersLocation.Close()
      dsDefault.CloseConnection(connOrdersLocation) 
      Throw New OrdersInvalidDeleteException(String.Format( ResourceManager.GetString("del"), "Orders"))
    End If
    OrdersLocation.Close()
    dsDefault.CloseConnection( connOrdersLocation )
  End Sub

  Private Sub EndLevelOrderslocation()
    If NOT (Gx_mode =  StatementType.Insert) Then
    End If
  End Sub

  ''' <summary>
  ''' Example: startRow 20 and maxRows 10 give the 21st through 30th IDs in ascending order by
  ''' taking the first 10 IDs that are not among the first 20; startRow 0 needs only a plain TOP,
  ''' and a negative maxRows reads every row.
  ''' </summary>
  Private Sub ScanStartOrderslocation(ByVal startRow As Integer, ByVal maxRows As Integer)
    connOrdersLocationSelect4 = dsDefault.GetReadOnlyConnection()
    If maxRows >= 0 Then
      If startRow = 0 Then
        scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [OrdersLocationID], [OrdersLocationDescription], [OrdersLocationActive] FROM [OrdersLocation] (NOLOCK) ORDER BY [OrdersLocationID]"
      Else
        ' The numbers are built into the SQL text from integers, so only digits can appear in
        ' them.
        scmdbuf = "SELECT [OrdersLocationID], [OrdersLocationDescription], [OrdersLocationActive] FROM [OrdersLocation] (NOLOCK) WHERE [OrdersLocationID] IN ( SELECT TOP " + maxRows.ToString() + " [OrdersLocationID]  FROM [OrdersLocation] (NOLOCK) WHERE [OrdersLocationID] NOT IN ( SELECT TOP " + startRow.ToString() + " [OrdersLocationID]  FROM [OrdersLocation] (NOLOCK) ORDER BY [OrdersLocationID]) ORDER BY [OrdersLocationID]) ORDER BY [OrdersLocationID]"
      End If
    Else
      scmdbuf = "SELECT [OrdersLocationID], [OrdersLocationDescription], [OrdersLocationActive] FROM [OrdersLocation] (NOLOCK) ORDER BY [OrdersLocationID] "
    End If
    cmOrdersLocationSelect4 = connOrdersLocationSelect4.GetCommand(scmdbuf, False)
    OrdersLocationSelect4 = cmOrdersLocationSelect4.FetchData()
    ' ScanLoadOrderslocation sets RcdFound44 to 1 if the reader holds a first row.
    RcdFound44 = 0 
    ScanLoadOrderslocation
  End Sub

  Private Sub ScanNextOrderslocation()
    ' Moves the reader on and records whether a row is there, which ScanLoadOrderslocation then
    ' checks.
    cmOrdersLocationSelect4.HasMoreRows = OrdersLocationSelect4.Read()
    RcdFound44 = 0 
    ScanLoadOrderslocation
  End Sub

  ''' <summary>
  ''' Copies the reader's current row into rowOrdersLocation and sets RcdFound44 to 1; at the end of
  ''' the rows it leaves RcdFound44 as the caller set it, 0.
  ''' </summary>
  Private Sub ScanLoadOrderslocation()
    gx_mode = StatementType.Select
    If cmOrdersLocationSelect4.HasMoreRows() Then
      RcdFound44 = 1 
      rowOrdersLocation("OrdersLocationID") = dsDefault.Db.GetInt32(OrdersLocationSelect4,0)
      rowOrdersLocation("OrdersLocationDescription") = dsDefault.Db.GetString(OrdersLocationSelect4,1)
      rowOrdersLocation("OrdersLocationActive") = dsDefault.Db.GetBoolean(OrdersLocationSelect4,2)
    End If
  End Sub

  ''' <summary>
  ''' Must run even when no rows were found, because it closes the reader and the connection that
  ''' ScanStartOrderslocation opened.
  ''' </summary>
  Private Sub ScanEndOrderslocation()
    OrdersLocationSelect4.Close()
    dsDefault.CloseConnection(connOrdersLocationSelect4)
  End Sub

  Private Sub AfterConfirmOrderslocation()
    OnOrdersLocationUpdating(New OrdersLocationEventArgs(rowOrdersLocation, gx_mode))
  End Sub

  Private Sub CreateNewRowOrderslocation()
    rowOrdersLocation = OrdersLocationSet.OrdersLocation.NewOrdersLocationRow()
  End Sub

  ' Load Child rows for a given Parent 
  Private Sub LoadChildOrderslocation(ByVal startRow As Integer, ByVal maxRows As Integer)
    CreateNewRowOrderslocation()
    ScanStartOrderslocation( startRow, maxRows)
    LoadDataOrderslocation(maxRows)
  End Sub

  ' Load Child data 
  Private Sub LoadDataOrderslocation(ByVal maxRows As Integer)
    ' BeginLoadData suspends constraints and index updates while the rows are added; EndLoadData
    ' turns them back on.
    OrdersLocationSet.OrdersLocation.BeginLoadData()
    Dim recCount As Integer = 0
    If RcdFound44 <> 0 Then
      ScanLoadOrderslocation()

      ' recCount counts up from 0 and never reaches a negative maxRows, so -1 reads until the
      ' reader runs out; maxRows 0 adds no rows.
      While RcdFound44 <> 0 AndAlso _
            recCount <> maxRows

        recCount += 1
        LoadRowOrderslocation()
        ' Each added row now belongs to the table, so the next scan step needs a fresh row to
        ' write into.
        CreateNewRowOrderslocation()
        ScanNextOrderslocation()
      End While
    End If
    ScanEndOrderslocation()
    OrdersLocationSet.OrdersLocation.EndLoadData()
  End Sub

  ' Add Child data to output dataset 
  Private Sub AddRowOrderslocation()
    OrdersLocationSet.OrdersLocation.AddOrdersLocationRow(rowOrdersLocation)

  End Sub

  Private Sub OnOrdersLocationUpdated(ByVal e As OrdersLocationEventArgs)
    RaiseEvent OrdersLocationUpdated(Me, e)
  End Sub

  Private Sub OnOrdersLocationUpdating(ByVal e As OrdersLocationEventArgs)
    RaiseEvent OrdersLocationUpdating(Me, e)
  End Sub

  ''' <summary>
  ''' Passed to both events; Row is the row being written, and after an insert it already holds the
  ''' new ID.
  ''' </summary>
  Public Class OrdersLocationEventArgs
    Inherits EventArgs
    Public _statementType As StatementType
    Public _dataRow as OrdersLocationDataSet.OrdersLocationRow
    Public Sub New( ByVal row as OrdersLocationDataSet.OrdersLocationRow, ByVal statementType As StatementType )
      _dataRow = row
      _statementType = statementType
    End Sub

    Public ReadOnly Property StatementType() As StatementType
      Get
        Return _statementType
      End Get
    End Property

    Public Property Row() As OrdersLocationDataSet.OrdersLocationRow
      Get
        Return _dataRow
      End Get
      Set(Byval Value As OrdersLocationDataSet.OrdersLocationRow)
        _dataRow = Value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Thrown when a lookup by ID finds no row; the protected constructor lets the exception be
  ''' serialized across process boundaries.
  ''' </summary>
  <Serializable()> Public Class OrdersLocationNotFoundException:Inherits Deklarit.DataNotFoundException
    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
      MyBase.New(message)
    End Sub
    Public Sub New(ByVal message As String, ByVal inner As Exception)
      MyBase.New(message, inner)
    End Sub
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)
    End Sub
  End Class

  ''' <summary>
  ''' Thrown when another session holds the row lock during the concurrency check.
  ''' </summary>
  <Serializable()> Public Class OrdersLocationDataLockedException:Inherits Deklarit.DataLockedException
    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
      MyBase.New(message)
    End Sub
    Public Sub New(ByVal message As String, ByVal inner As Exception)
      MyBase.New(message, inner)
    End Sub
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo , ByVal context As System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)
    End Sub
  End Class

  ''' <summary>
  ''' Thrown when the stored row is missing or its values differ from the loaded ones.
  ''' </summary>
  <Serializable()> Public Class OrdersLocationDataChangedException:Inherits Deklarit.DataChangedException
    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
      MyBase.New(message)
    End Sub
    Public Sub New(ByVal message As String, ByVal inner As Exception)
      MyBase.New(message, inner)
    End Sub
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo , ByVal context As System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)
    End Sub
  End Class

  ''' <summary>
  ''' Thrown when a location cannot be deleted because orders still refer to it.
  ''' </summary>
  <Serializable()> Public Class OrdersInvalidDeleteException:Inherits Deklarit.InvalidDeleteException
    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
      MyBase.New(message)
    End Sub
    Public Sub New(ByVal message As String, ByVal inner As Exception)
      MyBase.New(message, inner)
    End Sub
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo , ByVal context As System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)
    End Sub
  End Class

  ''' <summary>
  ''' Signature shared by the OrdersLocationUpdating and OrdersLocationUpdated events.
  ''' </summary>
  Public Delegate Sub OrdersLocationUpdateEventHandler(ByVal sender As Object, ByVal e As OrdersLocationEventArgs)

  Protected Sub Cleanup()
    dsDefault.Dispose()
  End Sub

  ''' <summary>
  ''' Resets the per-operation state; when no transaction was set, it takes one from the thread's
  ''' "_Deklarit_Transaction" data slot, so code on the same thread can supply the transaction
  ''' without a reference to this adapter.
  ''' </summary>
  Private Sub Initialize()
    ResourceManager = Deklarit.Utils.ResourceManager.Instance()
    RcdFound44 = 0 
    _Gxremove = false
    m__OrdersLocationDescriptionOriginal = new object 
    m__OrdersLocationActiveOriginal = new object 
    
    Me.scmdbuf = ""
    If Me.Transaction Is Nothing Then
      Me.Transaction = CType( System.Threading.Thread.GetData( System.Threading.Thread.GetNamedDataSlot( "_Deklarit_Transaction" ) ), IDbTransaction )
    End If
  End Sub

End Class

''' <summary>
''' What callers reach on OrdersLocationDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IOrdersLocationDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Int32
#End Region
End Interface
