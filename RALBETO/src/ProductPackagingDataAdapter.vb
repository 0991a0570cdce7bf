Option Strict On
Option Explicit On 

Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils
Imports Deklarit.Utils.Mode

Imports System.Runtime.Serialization

Imports System.Resources
Imports System.Globalization
Imports System.Threading.Thread

''' <summary>
''' Typed data adapter for the ProductPackaging table. Every public Fill, FillPage, Update and
''' GetRecordCount call starts with InitializeMembers, which builds a fresh DataStore, and most end
''' with Cleanup, which disposes it. The private helpers share state through fields:
''' rowProductPackaging (the working row), RcdFound2 (1 when the last read found a row), Gx_mode
''' (the current statement type) and connDefault (the read/write connection used by Update). Update
''' sends each changed row to InsertProductpackaging, UpdateProductpackaging or Delete inside one
''' transaction. Each of these raises ProductPackagingUpdating before its SQL runs and
''' ProductPackagingUpdated after it.
''' </summary>
Public Class ProductPackagingDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter, IProductPackagingDataAdapter

    

    ''' <summary>
    ''' Typed dataset that reads fill into and Update writes from; InitializeMembers replaces it, so
    ''' each public method assigns the caller's dataset after that call.
    ''' </summary>
    Public ProductPackagingSet As ProductPackagingDataSet
    ''' <summary>
    ''' Transaction handed to GetReadWriteConnection in Update; when nothing was assigned,
    ''' Initialize copies it from the thread's "_Deklarit_Transaction" data slot.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction

    

    ''' <summary>
    ''' Working row. Reads fill it before it is added to the table, and Update points it at each
    ''' changed row in turn.
    ''' </summary>
    Public rowProductPackaging As ProductPackagingDataSet.ProductPackagingRow
    ''' <summary>
    ''' Once set, by GetFillParameters or by a caller, Fill(dataSet) stops loading every row and
    ''' loads only the key held in element 0's Value.
    ''' </summary>
    Public fillDataParameters() As SqlParameter

    Public Event ProductPackagingUpdated As ProductPackagingUpdateEventHandler
    Public Event ProductPackagingUpdating As ProductPackagingUpdateEventHandler

    ''' <summary>
    ''' Found flag: 1 after GetByPrimaryKey or ScanLoadProductpackaging has read a row into
    ''' rowProductPackaging, 0 otherwise; it drives the paging loop and FillByProductPackagingID's
    ''' result.
    ''' </summary>
    Dim RcdFound2 As Int16
    Private scmdbuf As String
    Private _Gxremove As Boolean

    Private dsDefault As Deklarit.Data.DataStore
    Private resourceManager As Resources.ResourceManager

    Dim connProductPackagingSelect1 As ReadOnlyConnection
    Dim cmProductPackagingSelect1 As ReadOnlyCommand
    Dim ProductPackagingSelect1 As IDataReader

    Dim connDefault As ReadWriteConnection
    Dim connProductPackagingSelect4 As ReadOnlyConnection
    Dim cmProductPackagingSelect4 As ReadOnlyCommand
    Dim ProductPackagingSelect4 As IDataReader

    Private Gx_mode As StatementType
    Private sMode2 as StatementType

    ''' <summary>
    ''' ProductPackaging text as it was when the row was read (the Original version for modified or
    ''' deleted rows); the concurrency check compares it with the database value.
    ''' </summary>
    Private m__ProductPackagingOriginal As Object
 
    ''' <summary>
    ''' Called at the start of every public operation. Each call creates a new DataStore from
    ''' Configuration.ConnectionString, and Cleanup disposes it again.
    ''' </summary>
    Private Sub InitializeMembers()
        ProductPackagingSet = New ProductPackagingDataSet
        Me.Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
    End Sub

#Region "DataAdapter"

    Public Property Transaction() As IDbTransaction Implements IProductPackagingDataAdapter.Transaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            ' The getter always reports Passthrough, and the setter keeps nothing, so assigning
            ' this property has no effect.
            MissingMappingAction = Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            ' The getter always reports Ignore, and the setter discards the value it is given.
            MissingSchemaAction = Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Dim tableMap As System.data.Common.DataTableMappingCollection
            ' Each read returns a new, empty mapping collection, so mappings added to it are not
            ' kept.
            tableMap = New System.Data.Common.DataTableMappingCollection()

            Return tableMap
        End Get
    End Property

    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema, IProductPackagingDataAdapter.FillSchema
        Dim table(dataSet.Tables.Count - 1) As DataTable

        dataSet.Tables.CopyTo(table, 0)
        Return table
    End Function

    Public Overridable Function Fill(ByVal dataSet        As ProductPackagingDataSet, ByVal dataRecord        As System.Data.IDataRecord) As Integer
        ' Reads the key from the record's ProductPackagingID column and loads that single row. A
        ' missing key ends in ProductPackagingNotFoundException.
        Return Fill(dataSet, CInt(dataRecord("ProductPackagingID")))
    End Function

    Public Overridable Function Fill(ByVal dataSet        As ProductPackagingDataSet, ByVal dataRecord        As System.Data.DataRow) As Integer
        Return Fill(dataSet, CInt(dataRecord("ProductPackagingID")))
    End Function

    ''' <summary>
    ''' Loads the one row whose key matches, adding it to dataSet.ProductPackaging. Returns False
    ''' when no row matched; the table is then left without a new row.
    ''' </summary>
    Public Overridable Function FillByProductPackagingID(ByVal dataSet        As ProductPackagingDataSet, ByVal        productPackagingID        As Int32) As Boolean

        Me.InitializeMembers
        ProductPackagingSet = dataSet
        rowProductPackaging = ProductPackagingSet.ProductPackaging.NewProductPackagingRow
        
        
        
        ' Only the key is set; GetByPrimaryKey uses it as the query parameter and then overwrites
        ' both columns from the database.
        rowProductPackaging.ProductPackagingID  = productPackagingID
        

        Try
             
            Me.LoadTableProductpackaging

            
            ' Accepting changes makes the loaded row Unchanged, so a later Update does not insert
            ' it again; pending edits already in dataSet are left as they are.
            If RcdFound2 = 1 Then
                rowProductPackaging.AcceptChanges
            End If
        Finally
            Me.Cleanup
        End Try

        If RcdFound2 = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Overridable Function Fill(ByVal dataSet        As ProductPackagingDataSet, ByVal        productPackagingID        As Int32) As Integer

        If Not FillByProductPackagingID(dataSet, productPackagingID)
            ' The message comes from the "inex" resource, formatted with the table name.
            Throw New ProductPackagingDataAdapter.ProductPackagingNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "ProductPackaging"))
        End If
        Return 1
    End Function

    Public Overridable Function Fill(ByVal dataSet        As ProductPackagingDataSet) As Integer
        ' In single-key mode the parameter Value is turned into a string and parsed as an integer.
        ' For example, a Value of 7 loads only row 7 and throws if that row does not exist.
        If Me.fillDataParameters IsNot Nothing AndAlso Me.fillDataParameters(0).Value IsNot Nothing
            Return Me.Fill(dataSet, Integer.Parse(Me.fillDataParameters(0).Value.ToString))
        End If
        Try
            Me.InitializeMembers
            ProductPackagingSet = dataSet
            Dim rowsBefore As Integer = dataSet.ProductPackaging.Rows.Count
            ' startRow 0 with maxRows -1 selects every row, ordered by ProductPackagingID.
            Me.LoadChildProductpackaging  (0, -1 )
            
            dataSet.AcceptChanges
            Return dataSet.ProductPackaging.Rows.Count - rowsBefore
        Finally
            Me.Cleanup
        End Try
    End Function

    Public Overridable Function Fill(ByVal dataSet       As DataSet) As Integer  Implements IDataAdapter.Fill, IProductPackagingDataAdapter.Fill
        ' A typed dataset is filled directly. Any other DataSet gets a temporary typed one that is
        ' filled and then merged into it.
        ProductPackagingSet = TryCast(dataSet, ProductPackagingDataSet)

        If ProductPackagingSet IsNot Nothing Then
            Return Fill(ProductPackagingSet)
        Else
            ProductPackagingSet = New ProductPackagingDataSet
            Dim rowsLoaded As Integer = Fill(ProductPackagingSet)
            dataSet.Merge ( ProductPackagingSet)
            Return rowsLoaded
        End If
    End Function

    ''' <summary>
    ''' Loads one page ordered by key: the maxRows rows that follow the first startRow rows. A
    ''' negative maxRows loads all rows and ignores startRow.
    ''' </summary>
    Public Overridable Function FillPage (ByVal dataSet        As ProductPackagingDataSet, ByVal startRow As Integer, ByVal maxRows As Integer ) As Integer Implements IProductPackagingDataAdapter.FillPage

        Me.InitializeMembers
        ProductPackagingSet = dataSet

       Try
             
            Me.LoadChildProductpackaging (startRow, maxRows)
        
            dataSet.AcceptChanges

        Finally
            Me.Cleanup
        End Try
        Return 0
    End Function

    Public Overridable Function GetRecordCount() As Integer
        Me.InitializeMembers()
        Try
            Return Me.GetInternalRecordCount()
        Finally
            Me.Cleanup
        End Try
    End Function
    private Function GetInternalRecordCount() As Integer
        connProductPackagingSelect1 = dsDefault.GetReadOnlyConnection
        ' NOLOCK reads without taking shared locks, so the count can include rows from
        ' transactions that have not yet committed.
        cmProductPackagingSelect1 = connProductPackagingSelect1.GetCommand ("SELECT COUNT(*) FROM [ProductPackaging] (NOLOCK) ", False)
        ProductPackagingSelect1 = cmProductPackagingSelect1.FetchData
        Dim iReturn As Integer
        ' A NULL in the first column is counted as 0.
        If ProductPackagingSelect1.IsDBNull                                        (0	) Then
            iReturn = 0
        Else
            iReturn = ProductPackagingSelect1.GetInt32                             (0	)
        End If
         ProductPackagingSelect1.Close
        dsDefault.CloseConnection(connProductPackagingSelect1)
        Return iReturn
    End Function 


    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters, IProductPackagingDataAdapter.GetFillParameters
        If Me.fillDataParameters Is Nothing
            ' Created lazily with one Int parameter and no Value. Because the array is kept in
            ' fillDataParameters, Fill(dataSet) switches to single-key mode once its Value is set.
            Dim Parameters As SqlParameter() = New SqlParameter( 0 ) { New SqlParameter("ProductPackagingID", SqlDbType.Int)}
            Me.fillDataParameters = Parameters
        End If

        Return Me.fillDataParameters
    End Function

    ''' <summary>
    ''' Writes every changed row of a ProductPackagingDataSet in a single transaction. The first
    ''' exception rolls back all rows already written and is thrown again. Passing Nothing raises
    ''' ArgumentException; a DataSet of another type fails at the cast.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet       As DataSet)  As Integer Implements IDataAdapter.Update, IProductPackagingDataAdapter.Update
        Dim typedSet As ProductPackagingDataSet = CType(dataSet, ProductPackagingDataSet)
        Me.InitializeMembers()
        
        
        
        ' Every insert, update, delete and concurrency check in the loop runs on this one
        ' connection, so they all share its transaction.
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
        Me.ProductPackagingSet=typedSet

        If Me.ProductPackagingSet IsNot Nothing Then

            Try
                connDefault.BeginTransaction
                For Each rowProductPackaging In ProductPackagingSet.ProductPackaging
                    ' Unchanged rows are skipped. For a changed row, ReadRowProductpackaging sets
                    ' Gx_mode, the original value and the delete flag before the dispatch below
                    ' reads them.
                    If Deklarit.Data.Helpers.IsRowChanged(rowProductPackaging) Then
                        Me.ReadRowProductpackaging
                        If rowProductPackaging.RowState = DataRowState.Added Then
                            Me.InsertProductpackaging
                        ElseIf _Gxremove Then
                            Me.Delete
                        Else
                            Me.UpdateProductpackaging
                        End If
                    End If
                Next

                connDefault.Commit
                ' Changes are accepted after the commit. If the commit throws, the catch rolls
                ' back while the dataset still shows the rows as changed.
                dataSet.AcceptChanges
            Catch e As Exception
                connDefault.Rollback
                Throw(e)
            
            Finally
                ' Runs on success and failure alike, disposing the DataStore created by
                ' InitializeMembers.
                Me.Cleanup
            End Try

        Else
            Me.Cleanup
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If

        
        Return 0
    End Function

    Private Sub LoadTableProductpackaging()
        Me.GetByPrimaryKey

        ' The row is added to the table only when GetByPrimaryKey found it.
        If RcdFound2 = 1 Then
            Me.AddRowProductpackaging
        End If
    End Sub

    Private Sub LoadRowProductpackaging()
        Me.AddRowProductpackaging
    End Sub

    Private Sub ReadRowProductpackaging ()
        ' Gx_mode follows the row state, so the concurrency check and the Updating event see the
        ' right statement type.
        Gx_mode=Deklarit.Utils.Mode.FromRowState(rowProductPackaging.RowState)
        If Not (rowProductPackaging.RowState = DataRowState.Added) Then
            ' The concurrency check needs the value as it was loaded; a newly added row has no
            ' Original version, so its current value is used.
            m__ProductPackagingOriginal = rowProductPackaging("ProductPackaging", DataRowVersion.Original)
        Else
            m__ProductPackagingOriginal = rowProductPackaging("ProductPackaging")
        End If
        _Gxremove = (rowProductPackaging.RowState = DataRowState.Deleted)
        If _Gxremove Then
            ' The current version of a deleted DataRow cannot be read, so the working row is
            ' replaced by a copy built from the original values before the key is read for the
            ' DELETE.
            rowProductPackaging = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowProductPackaging), ProductPackagingDataSet.ProductPackagingRow) 
        End If
    End Sub

    Private Sub GetByPrimaryKey()
        Dim connDefault        As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection
        Dim cmDefault        As Deklarit.Data.ReadOnlyCommand
        Dim Default1        As IDataReader
        ' Uses its own short-lived read-only connection, which is closed before returning whether
        ' or not a row was found.
        cmDefault = connDefault.GetCommand("SELECT [ProductPackagingID], [ProductPackaging] FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)

        ' The parameter is added only when the command has none, so a command that already carries
        ' it is reused as is.
        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add (New SqlParameter("@ProductPackagingID", SqlDbType.Int))
        End If
        cmDefault.SetParameter   (0, rowProductPackaging("ProductPackagingID"))

        Default1 = cmDefault.FetchData
        
        If cmDefault.HasMoreRows Then
            RcdFound2 = 1
              ' Copies both columns from the reader into the working row.
              rowProductPackaging("ProductPackagingID")= dsDefault.Db.GetInt32(Default1, 0)
            rowProductPackaging("ProductPackaging")= dsDefault.Db.GetString(Default1, 1)
            sMode2 = Gx_mode
            Gx_mode = StatementType.Select
            Gx_mode = sMode2
        Else
            RcdFound2 = 0
        End If
        Default1.Close
        dsDefault.CloseConnection(connDefault)
    End Sub

    ''' <summary>
    ''' Runs only for updates and deletes, inside the Update transaction. UPDLOCK locks the row
    ''' until commit or rollback, so it cannot change between this check and the write that follows.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyProductpackaging()
            
            Dim cmDefault        As Deklarit.Data.ReadWriteCommand
            Dim Default1        As IDataReader

            If Not ( Gx_mode = StatementType.Insert) Then
                cmDefault = connDefault.GetCommand("SELECT [ProductPackagingID], [ProductPackaging] FROM [ProductPackaging] (UPDLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)

                If cmDefault.IDbCommand.Parameters.Count = 0 Then
                    cmDefault.IDbCommand.Parameters.Add (New SqlParameter ("@ProductPackagingID", SqlDbType.Int))
                End If
                cmDefault.SetParameter   (0, rowProductPackaging("ProductPackagingID"))

                Default1 = cmDefault.FetchData
                
                ' A locked row ends the whole Update with ProductPackagingDataLockedException, and
                ' the caller's catch rolls back.
                If cmDefault.Locked Then
                    Default1.Close
                    Throw New ProductPackagingDataAdapter.ProductPackagingDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "ProductPackaging"))
                End If
                ' Fails when the row is gone or when its ProductPackaging text no longer equals
                ' the value captured when it was read. For example, a row loaded as "Box" that now
                ' holds "Crate" throws ProductPackagingDataChangedException.
                If Not ( cmDefault.HasMoreRows AndAlso StringUtil.ObjectStringEquals(m__ProductPackagingOriginal, dsDefault.Db.GetString( Default1, 1))) Then
                    Default1.Close
                    Throw New ProductPackagingDataAdapter.ProductPackagingDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "ProductPackaging"))
                End If
                Default1.Close
            End If
    End Sub

    Private Sub InsertProductpackaging()
        Me.CheckOptimisticConcurrencyProductpackaging
        ' Raises ProductPackagingUpdating before the INSERT, so handlers can still change the row
        ' values that are about to be written.
        Me.AfterConfirmProductpackaging
        
        Dim cmProductPackaging1        As Deklarit.Data.ReadWriteCommand
        
        
        
        
        ' The batch inserts only the text column and then returns the identity value generated in
        ' this scope, so the key comes from the database.
        cmProductPackaging1 = connDefault.GetCommand("INSERT INTO [ProductPackaging] ([ProductPackaging]) VALUES (@ProductPackaging); SELECT SCOPE_IDENTITY()", False)

        Dim ProductPackaging1 As IDataReader

        If cmProductPackaging1.IDbCommand.Parameters.Count = 0 Then
            cmProductPackaging1.IDbCommand.Parameters.Add (New SqlParameter("@ProductPackaging", SqlDbType.VarChar , 50 ))
        End If

        cmProductPackaging1.SetParameter(0, rowProductPackaging("ProductPackaging"))
        ProductPackaging1 =  cmProductPackaging1.FetchData
        ' SCOPE_IDENTITY returns a numeric value, read as Decimal and narrowed to Int32. It is
        ' written back into the row, so the caller's dataset and the Updated handlers see the new
        ' key.
        rowProductPackaging.ProductPackagingID = Convert.ToInt32(ProductPackaging1.GetDecimal(0))
        ProductPackaging1.Close
        If cmProductPackaging1.DupKey Then
        End If

        Me.OnProductPackagingUpdated(New ProductPackagingDataAdapter.ProductPackagingEventArgs (rowProductPackaging, StatementType.Insert))
        Me.EndLevelProductpackaging
    End Sub

    Private Sub UpdateProductpackaging()
        Me.CheckOptimisticConcurrencyProductpackaging
        Me.AfterConfirmProductpackaging
        Dim cmProductPackaging1        As Deklarit.Data.ReadWriteCommand
        
        
        ' The key comes from the working row; the optimistic check above has already confirmed the
        ' row and locked it.
        cmProductPackaging1 = connDefault.GetCommand("UPDATE [ProductPackaging] SET [ProductPackaging]=@ProductPackaging" + " " + " WHERE [ProductPackagingID] = @ProductPackagingID", False)
        If cmProductPackaging1.IDbCommand.Parameters.Count = 0 Then
            cmProductPackaging1.IDbCommand.Parameters.Add (New SqlParameter("@ProductPackaging", SqlDbType.VarChar, 50 ))
            cmProductPackaging1.IDbCommand.Parameters.Add (New SqlParameter("@ProductPackagingID", SqlDbType.Int))
        End If

        cmProductPackaging1.SetParameter(0, rowProductPackaging("ProductPackaging"))
        cmProductPackaging1.SetParameter(1, rowProductPackaging("ProductPackagingID"))
        cmProductPackaging1.ExecuteStmt
        ' Raised after the UPDATE has run, but before the transaction commits.
        Me.OnProductPackagingUpdated (New ProductPackagingDataAdapter.ProductPackagingEventArgs (rowProductPackaging, StatementType.Update))
        Me.EndLevelProductpackaging
    End Sub

    Private Sub Delete()
        ' Set explicitly so the concurrency check and the Updating event report a delete.
        Gx_mode = StatementType.Delete
        Me.CheckOptimisticConcurrencyProductpackaging
        Me.AfterConfirmProductpackaging
        Dim cmProductPackaging1        As Deklarit.Data.ReadWriteCommand
        cmProductPackaging1 = connDefault.GetCommand("DELETE FROM [ProductPackaging]" + " " + " WHERE [ProductPackagingID] = @ProductPackagingID", False)
        If cmProductPackaging1.IDbCommand.Parameters.Count = 0 Then
            cmProductPackaging1.IDbCommand.Parameters.Add (New SqlParameter("@ProductPackagingID", SqlDbType.Int))
        End If

        ' The error mask lets the check below read ForeignKeyError after ExecuteStmt.
        cmProductPackaging1.ErrorMask = Deklarit.Data.ErrorMask.ConstraintError

        cmProductPackaging1.SetParameter(0, rowProductPackaging("ProductPackagingID"))
        cmProductPackaging1.ExecuteStmt
        If cmProductPackaging1.ForeignKeyError = True Then
            ' Looks for Product rows that still point at this packaging. If any exist,
            ' ProductInvalidDeleteException ends the Update and rolls it back.
            Me.CheckDeleteErrorsProductpackaging()
        End If
        Me.OnProductPackagingUpdated (New ProductPackagingDataAdapter.ProductPackagingEventArgs (rowProductPackaging, StatementType.Delete))
        rowProductPackaging.Delete()
        sMode2 = Gx_mode
        Gx_mode = StatementType.Delete
        Me.EndLevelProductpackaging
        Gx_mode = sMode2
    End Sub

    Private Sub CheckDeleteErrorsProductpackaging() 
        Dim connDefault As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection
        Dim cmDefault        As Deklarit.Data.ReadOnlyCommand
        Dim Default1        As IDataReader
        ' Opens a separate read-only connection. It runs outside the Update transaction and reads
        ' without shared locks.
        cmDefault = connDefault.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add (New SqlParameter("@ProductPackagingID", SqlDbType.Int))
        End If
        cmDefault.SetParameter   (0, rowProductPackaging("ProductPackagingID"))

        Default1 = cmDefault.FetchData
        If cmDefault.HasMoreRows Then
            Default1.Close
            dsDefault.CloseConnection(connDefault)
            ' The message comes from the "del" resource, formatted with "Product", the table that
            ' still holds references.
            Throw New ProductPackagingDataAdapter.ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Product"))
        End If
        Default1.Close
        dsDefault.CloseConnection(connDefault)
    End Sub

    Private Sub EndLevelProductpackaging()
        If Not ( Gx_mode = StatementType.Insert ) Then
        End If
    End Sub

    Private Sub ScanStartProductpackaging(ByVal startRow As Integer, ByVal maxRows As Integer)
        connProductPackagingSelect4 = dsDefault.GetReadOnlyConnection
        ' Nested TOP queries do the paging. For example, startRow 20 with maxRows 10: the inner
        ' query takes the first 20 keys, the middle query takes the next 10 keys not among them,
        ' and the outer query returns rows 21 to 30 in key order.
        If maxRows >= 0 AndAlso startRow <> 0 Then
            scmdbuf = "SELECT [ProductPackagingID], [ProductPackaging] FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] IN ( SELECT TOP " + maxRows.ToString + " [ProductPackagingID]  FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] NOT IN ( SELECT TOP " + startRow.ToString + " [ProductPackagingID]  FROM [ProductPackaging] (NOLOCK) ORDER BY [ProductPackagingID]) ORDER BY [ProductPackagingID]) ORDER BY [ProductPackagingID]"
        Else
            If maxRows >= 0 Then
                ' With startRow 0, a plain TOP is enough; maxRows 0 returns no rows.
                scmdbuf = "SELECT TOP " + maxRows.ToString + "  [ProductPackagingID], [ProductPackaging] FROM [ProductPackaging] (NOLOCK) ORDER BY [ProductPackagingID]"
            Else
                ' A negative maxRows selects every row in key order, whatever startRow is.
                scmdbuf = "SELECT [ProductPackagingID], [ProductPackaging] FROM [ProductPackaging] (NOLOCK) ORDER BY [ProductPackagingID] "
            End If
        End If
            cmProductPackagingSelect4 = connProductPackagingSelect4.GetCommand(scmdbuf, False)

            ProductPackagingSelect4 = cmProductPackagingSelect4.FetchData
        ' Reset so that ScanLoadProductpackaging reports whether the first row exists.
        RcdFound2 = 0
        Me.ScanLoadProductpackaging
    End Sub

    Private Sub ScanNextProductpackaging()
        ' Advances the reader and stores the result in HasMoreRows, which ScanLoadProductpackaging
        ' reads to set RcdFound2.
        cmProductPackagingSelect4.HasMoreRows = ProductPackagingSelect4.Read()
        RcdFound2 = 0
        Me.ScanLoadProductpackaging
    End Sub

    Private Sub ScanLoadProductpackaging()
        Gx_mode = StatementType.Select
        If cmProductPackagingSelect4.HasMoreRows = True Then
            
            
            RcdFound2 = 1
            ' Fills the working row from the current reader position; LoadDataProductpackaging
            ' adds the row to the table later.
            rowProductPackaging("ProductPackagingID")= dsDefault.Db.GetInt32(ProductPackagingSelect4, 0)
            rowProductPackaging("ProductPackaging")= dsDefault.Db.GetString(ProductPackagingSelect4, 1)
        End If
    End Sub

    Private Sub ScanEndProductpackaging()
        ProductPackagingSelect4.Close
        dsDefault.CloseConnection(connProductPackagingSelect4)
    End Sub

    Private Sub AfterConfirmProductpackaging()
        OnProductPackagingUpdating (New ProductPackagingDataAdapter.ProductPackagingEventArgs (rowProductPackaging, Gx_mode))
    End Sub

    Private Sub CreateNewRowProductpackaging()
        rowProductPackaging = ProductPackagingSet.ProductPackaging.NewProductPackagingRow
    End Sub

    ''' <summary>
    ''' The working row must exist before ScanStartProductpackaging, because the scan writes the
    ''' first record straight into it.
    ''' </summary>
    Private Sub LoadChildProductpackaging(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.CreateNewRowProductpackaging
        Me.ScanStartProductpackaging(startRow, maxRows)
        Me.LoadDataProductpackaging(maxRows)
    End Sub

    Private Sub LoadDataProductpackaging(ByVal maxRows as Integer)
        Dim  rows as Integer
        ' BeginLoadData turns off notifications, index upkeep and constraints while rows are
        ' bulk-added, and EndLoadData turns them back on.
        ProductPackagingSet.ProductPackaging.BeginLoadData()
        rows = 0
        If RcdFound2 <> 0 Then
            Me.ScanLoadProductpackaging
            ' The loop stops when the reader runs out or when rows reaches maxRows. With maxRows
            ' -1 the counter never reaches it, so every row is read; with maxRows 0 no row is
            ' added.
            Do While (RcdFound2 <> 0 AndAlso Not (rows = maxRows) )
                rows += 1
                Me.LoadRowProductpackaging
                ' Every added row is followed by a fresh working row for the next record. The row
                ' created after the last record stays detached and is never added.
                Me.CreateNewRowProductpackaging
                Me.ScanNextProductpackaging
            Loop 
        End If
        ' Closes the reader and its connection on every path, including when no rows were found.
        Me.ScanEndProductpackaging
        ProductPackagingSet.ProductPackaging.EndLoadData()
    End Sub

    Private Sub AddRowProductpackaging()
        ProductPackagingSet.ProductPackaging.AddProductPackagingRow(rowProductPackaging)
    End Sub

    Private Sub OnProductPackagingUpdated (ByVal e As ProductPackagingEventArgs)
        RaiseEvent ProductPackagingUpdated(Me, e)
    End Sub

    Private Sub OnProductPackagingUpdating (ByVal e As ProductPackagingEventArgs)
        RaiseEvent ProductPackagingUpdating(Me, e)
    End Sub

    ''' <summary>
    ''' Cleans up resources
    ''' </summary>
    Protected Sub Cleanup
        dsDefault.Dispose()
    End Sub
    
    ''' <summary>
    ''' Sets up initial member values
    ''' </summary>
    Private Sub Initialize()
        ' Resets the per-operation state that InitializeMembers starts from on every public call.
        resourceManager      = Deklarit.Utils.ResourceManager.Instance
        RcdFound2 = 0
        _Gxremove = False
        m__ProductPackagingOriginal   = new Object
        scmdbuf              = ""
        
        
        
        
        ' An explicitly assigned transaction takes precedence; otherwise the transaction stored in
        ' the thread's named data slot is used, and if that slot is empty the value stays Nothing.
        If (Transaction Is Nothing) Then
            Transaction        = CType(GetData (GetNamedDataSlot ("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub
#End Region

#Region "ADOnetExceptions"

    ''' <summary>
    ''' Carries the affected row and its statement type to ProductPackagingUpdating and
    ''' ProductPackagingUpdated handlers.
    ''' </summary>
    Public class ProductPackagingEventArgs
        Inherits EventArgs

        Public _statementType As StatementType
        Public _dataRow         As ProductPackagingDataSet.ProductPackagingRow

        Public Sub New (ByVal row As ProductPackagingDataSet.ProductPackagingRow, ByVal statementType As StatementType)
            MyBase.New
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType As StatementType
            Get
                Return _statementType
            End Get
        End Property

        ''' <summary>
        ''' Settable, so a handler can replace the row object held by the event arguments.
        ''' </summary>
        Public Property Row As ProductPackagingDataSet.ProductPackagingRow
            Get
                Return _dataRow
            End Get
            Set
                _dataRow = value
            End Set
            
        End Property
    End Class

    ''' <summary>
    ''' Thrown by Fill(dataSet, id) when no row has the requested key.
    ''' </summary>
    <Serializable()> Public Class ProductPackagingNotFoundException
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
        ''' <summary>
        ''' Serialization constructor, so the exception can be rebuilt after it is serialized, for
        ''' example when it crosses the boundary of this MarshalByRefObject.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown by the concurrency check when the row is locked by another session.
    ''' </summary>
    <Serializable()> Public Class ProductPackagingDataLockedException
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
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown by the concurrency check when the row was deleted or its value changed after it was
    ''' read.
    ''' </summary>
    <Serializable()> Public Class ProductPackagingDataChangedException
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
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

    ''' <summary>
    ''' Thrown by Delete when Product rows still refer to the packaging being deleted.
    ''' </summary>
    <Serializable()> Public Class ProductInvalidDeleteException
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
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
#End Region 

    ''' <summary>
    ''' Signature shared by the ProductPackagingUpdating and ProductPackagingUpdated events.
    ''' </summary>
    Public Delegate Sub ProductPackagingUpdateEventHandler(ByVal sender As Object, ByVal e As ProductPackagingEventArgs)
End Class

''' <summary>
''' What callers reach on ProductPackagingDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductPackagingDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable()
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As ProductPackagingDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function GetFillParameters() As IDataParameter()
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
