Imports System.Data.SqlClient
Imports System.Threading
Imports System.Resources
Imports System.Globalization

''' <summary>
''' Reads and writes the ProductType table through a DataStore created for each call, filling a
''' ProductTypeDataSet for reads and applying its changed rows inside one transaction for Update. It
''' inherits MarshalByRefObject, so remote callers use the instance by reference. Fields such as
''' rowProductType, Gx_mode and RcdFound3 carry the current row and mode between the private
''' helpers, so one instance must not run two calls at the same time.
''' </summary>
Public Class ProductTypeDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, RALBETO.IProductTypeDataAdapter

#Region " Instance Variables "
    ''' <summary>
    ''' The dataset being filled or saved; every Fill, FillPage and Update replaces it with the
    ''' caller's set.
    ''' </summary>
    Public ProductTypeSet As ProductTypeDataSet
    ''' <summary>
    ''' Handed to GetReadWriteConnection in Update; Initialize fills it from the thread data slot
    ''' when it is still Nothing.
    ''' </summary>
    Public daCurrentTransaction As System.Data.IDbTransaction
    ''' <summary>
    ''' The row the helpers read and write; in Update it is also the For Each control variable, so
    ''' each DML helper sees the current row through it.
    ''' </summary>
    Public rowProductType As ProductTypeDataSet.ProductTypeRow
    ''' <summary>
    ''' Set by GetFillParameters; once it is not Nothing, Fill(ProductTypeDataSet) loads by the key
    ''' in its first parameter instead of loading all rows.
    ''' </summary>
    Public fillDataParameters As SqlParameter()
    ''' <summary>
    ''' 1 when the last key lookup or scan step found a row, 0 otherwise; FillByProductTypeID and
    ''' the scan loop both test it.
    ''' </summary>
    Private RcdFound3 As Short
    Private scmdbuf As String
    ''' <summary>
    ''' True while the current Update row is a deletion; ReadRowProducttype sets it for each row.
    ''' </summary>
    Private _Gxremove As Boolean
    Private dsDefault As Deklarit.Data.DataStore
    Private resourceManager As System.Resources.ResourceManager
    Private connProductTypeSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmProductTypeSelect1 As Deklarit.Data.ReadOnlyCommand
    Private ProductTypeSelect1 As System.Data.IDataReader
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private connProductTypeSelect4 As Deklarit.Data.ReadOnlyConnection
    Private cmProductTypeSelect4 As Deklarit.Data.ReadOnlyCommand
    Private ProductTypeSelect4 As System.Data.IDataReader
    ''' <summary>
    ''' Statement type of the row being processed; the concurrency check is skipped when it is
    ''' Insert, and the Updating event reports it.
    ''' </summary>
    Private Gx_mode As System.Data.StatementType
    Private sMode3 As System.Data.StatementType
    ''' <summary>
    ''' The ProductType value the row held when it was loaded, compared with the stored value to
    ''' detect another user's edit.
    ''' </summary>
    Private m__ProductTypeOriginal As [Object]
#End Region 'Instance Variables

#Region "Constructors and Finalizers "
    ''' <summary>
    ''' The constructor builds nothing; each public entry point calls InitializeMembers first, so
    ''' state and connections exist only for the duration of one call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Resets per-call state and creates a fresh DataStore for Configuration.ConnectionString;
    ''' Cleanup disposes that store in each Finally block.
    ''' </summary>
    Private Sub InitializeMembers()
        ProductTypeSet = New ProductTypeDataSet()
        ' Runs before the DataStore is built and loads the resource manager whose messages the
        ' exceptions are formatted from.
        Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    End Sub
#End Region 'Constructors and Finalizers


#Region " Adapter Members "
    ''' <summary>
    ''' Lets a caller enlist Update in an outer transaction by passing it to GetReadWriteConnection.
    ''' </summary>
    Public Property Transaction() As System.Data.IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As System.Data.IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

#Region "MissingMappingAction"
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            ' The setter ignores its value, so Passthrough is always reported.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal value As System.Data.MissingMappingAction)
        End Set
    End Property
#End Region 'MissingMappingAction

#Region "MissingSchemaAction"
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            ' The setter also discards its value here, and Ignore is always returned.
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal value As System.Data.MissingSchemaAction)
        End Set
    End Property
#End Region 'MissingSchemaAction


#Region "TableMappings"
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            ' A new empty collection on each call, so mappings added to it are not kept.
            Return New Common.DataTableMappingCollection()
        End Get
    End Property
#End Region 'TableMappings

#Region "FillSchema"
    ' Although this method is currently not used, it exists
    ' here for backwards compatibility.

    Public Overridable Function FillSchema(ByVal dataSet As DataSet, _
                                           ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
        ' Sized to the table count; a DataSet with no tables gives New DataTable(-1) {}, an empty
        ' array. The existing tables are returned as they are, without reading a schema from the
        ' database.
        Dim tables As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}
        dataSet.Tables.CopyTo(tables, 0)

        Return tables
    End Function
#End Region 'FillSchema

#Region "Fill"
    Public Overloads Overridable Function Fill(ByVal dataSet As ProductTypeDataSet, _
                                    ByVal dataRecord As System.Data.IDataRecord) As Integer
        ' Takes the key from the record's ProductTypeID column and loads that one row; the by-key
        ' Fill throws when the row is absent.
        Return Fill(dataSet, CType(dataRecord.Item("ProductTypeID"), Integer))
    End Function

    Public Overloads Overridable Function Fill(ByVal dataSet As ProductTypeDataSet, _
                                    ByVal dataRecord As DataRow) As Integer
        Return Fill(dataSet, CType(dataRecord("ProductTypeID"), Integer))
    End Function

    ''' <summary>
    ''' Loads one row by key and reports whether it existed instead of throwing; the by-key Fill
    ''' builds on this.
    ''' </summary>
    Public Overridable Function FillByProductTypeID(ByVal dataSet As ProductTypeDataSet, _
                                                    ByVal productTypeID As Integer) As Boolean

        InitializeMembers()
        ProductTypeSet = dataSet
        ' Create new row
        rowProductType = ProductTypeSet.ProductType.NewProductTypeRow
        ' Load the data into the primary key columns
        ' so that only the row in question is loaded.
        rowProductType.ProductTypeID = productTypeID
        ' The new row stays detached until GetByPrimaryKey finds a match; only then does
        ' LoadTableProducttype add it to the table.
        Try
            LoadTableProducttype()
            ' Marks the loaded row Unchanged, so a later Update on the same set does not write it
            ' back.
            If RcdFound3 = 1 Then
                rowProductType.AcceptChanges()
            End If
        Finally
            ' Runs even when loading throws, disposing the DataStore and its connections.
            Cleanup()
        End Try

        ' GetByPrimaryKey left RcdFound3 at 0 when no row has this key, so the dataset gained
        ' nothing.
        If RcdFound3 = 0 Then
            Return False
        End If

        Return True
    End Function


    ''' <summary>
    ''' Returns 1, the one row loaded; the loaded row ends up in dataSet.ProductType.
    ''' </summary>
    Public Overloads Overridable Function Fill(ByVal dataSet As ProductTypeDataSet, _
                                    ByVal productTypeID As Integer) As Integer
        If Not FillByProductTypeID(dataSet, productTypeID) Then
            ' Turns a missing row into ProductTypeNotFoundException, formatting the "inex"
            ' resource with the table name.
            Throw New ProductTypeNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), New Object(0) {"ProductType"}))
        End If

        Return 1
    End Function

    ''' <summary>
    ''' Loads either one row by the preset key or the whole table, depending on whether
    ''' GetFillParameters was called.
    ''' </summary>
    Public Overloads Overridable Function Fill(ByVal dataSet As ProductTypeDataSet) As Integer
        ' Determine if the adapter has been pre-configured to fill by a
        ' primary key or unique key.  It is determined to be configured by 
        ' key if the fill data parameters have been set.

        If Not (fillDataParameters Is Nothing) AndAlso Not (fillDataParameters(0).Value Is Nothing) Then
            ' Parses the first parameter's Value as text, so the caller sets it after
            ' GetFillParameters; for example, Value 7 loads row 7 or throws
            ' ProductTypeNotFoundException.
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Try

                InitializeMembers()
                ProductTypeSet = dataSet
                Dim rowsBefore As Integer = dataSet.ProductType.Rows.Count
                ' startRow 0 with maxRows -1 selects the whole table, because
                ' LoadDataProducttype's row counter never reaches -1.
                LoadChildProducttype(0, -1)
                dataSet.AcceptChanges()
                Return dataSet.ProductType.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If
    End Function

    Public Overloads Overridable Function Fill(ByVal dataSet As DataSet) As Integer _
        Implements System.Data.IDataAdapter.Fill, IProductTypeDataAdapter.Fill

        ' A typed set is passed on to the typed Fill; any other DataSet gets the merge below.
        If dataSet Is Nothing Then
            Throw New ArgumentNullException("dataSet")
        End If
        ProductTypeSet = TryCast(dataSet, ProductTypeDataSet)

        If Not (ProductTypeSet Is Nothing) Then
            Return Fill(ProductTypeSet)
        Else
            ProductTypeSet = New ProductTypeDataSet()
            Dim rowsLoaded As Integer = Fill(ProductTypeSet)
            ' Copies the rows loaded into the new typed set into the caller's set.
            dataSet.Merge(ProductTypeSet)
            Return rowsLoaded
        End If
    End Function
#End Region 'Fill

#Region "FillPage"
    ''' <summary>
    ''' Returns 0 however many rows were read; the loaded rows end up in dataSet.ProductType.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As ProductTypeDataSet, _
                                         ByVal startRow As Integer, _
                                         ByVal maxRows As Integer) As Integer Implements IProductTypeDataAdapter.FillPage
        InitializeMembers()
        ProductTypeSet = dataSet
        Try
            ' Pages in ProductTypeID order: startRow 20 with maxRows 10 skips the first 20 IDs and
            ' loads the next 10.
            LoadChildProducttype(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function
#End Region 'FillPage

#Region "GetRecordCount"
    ''' <summary>
    ''' Opens its own DataStore through InitializeMembers and returns COUNT(*) over the whole table.
    ''' </summary>
    Public Overridable Function GetRecordCount() As Integer
        Dim recordCount As Integer

        InitializeMembers()
        Try
            recordCount = GetInternalRecordCount()
        Finally
            Cleanup()
        End Try

        Return recordCount
    End Function

    Private Function GetInternalRecordCount() As Integer
        connProductTypeSelect1 = dsDefault.GetReadOnlyConnection()
        ProductTypeSelect1 = Nothing
        Dim count_ As Integer
        Try
        ' NOLOCK reads without taking shared locks, so the count can include rows written by
        ' transactions that have not committed.
        cmProductTypeSelect1 = connProductTypeSelect1.GetCommand("SELECT COUNT(*) FROM [ProductType] (NOLOCK) ", False)
        ProductTypeSelect1 = cmProductTypeSelect1.FetchData()
        ' Maps a NULL result to 0; on an empty table COUNT(*) already gives 0.
        If ProductTypeSelect1.IsDBNull(0) Then
            count_ = 0
        Else
            count_ = ProductTypeSelect1.GetInt32(0)
        End If

        Finally
            If ProductTypeSelect1 IsNot Nothing Then
                ProductTypeSelect1.Close()
            End If
            dsDefault.CloseConnection(connProductTypeSelect1)
        End Try

        Return (count_)
    End Function
#End Region 'GetRecordCount

#Region "GetFillParameters"
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        ' Created once and then reused, so a caller can set fillDataParameters(0).Value and call
        ' Fill(dataSet) to load by that key.
        If fillDataParameters Is Nothing Then
            Dim param1 As New SqlParameter("ProductTypeID", SqlDbType.Int)
            fillDataParameters = New SqlParameter() {param1}
        End If
        Return fillDataParameters
    End Function
#End Region 'GetFillParameters

#Region "Update"
    ''' <summary>
    ''' Applies every added, modified or deleted row of the set in one transaction on connDefault;
    ''' any failure rolls all of them back and rethrows.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet _
        ) As Integer Implements System.Data.IDataAdapter.Update, IProductTypeDataAdapter.Update
        Dim typedSet As ProductTypeDataSet = CType(dataSet, ProductTypeDataSet)
        InitializeMembers()
        ' When daCurrentTransaction is set, whether explicitly or from the thread slot, the
        ' connection works inside it.
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
        ProductTypeSet = typedSet

        If Not (ProductTypeSet Is Nothing) Then
            Try
                connDefault.BeginTransaction()
                ' The loop writes into the rowProductType field, so ReadRowProducttype and the DML
                ' helpers act on this row without taking parameters.
                For Each rowProductType In ProductTypeSet.ProductType

                    ' Unchanged rows are skipped, for example those left by AcceptChanges after a
                    ' Fill.
                    If Deklarit.Data.Helpers.IsRowChanged(rowProductType) Then
                        ' Must run first: it sets Gx_mode, captures the original ProductType for
                        ' the concurrency check and flags deletions.
                        ReadRowProducttype()
                        ' Load the update or insert type.
                        If rowProductType.RowState = System.Data.DataRowState.Added Then
                            InsertProducttype()
                        Else
                            ' The _Gxremove flag routes deleted rows here; every other non-added
                            ' row is treated as an update.
                            If Me._Gxremove = True Then
                                Delete()
                            Else
                                UpdateProducttype()
                            End If
                        End If

                    End If
                Next
                connDefault.Commit()
                ' Runs after Commit, so inserted rows keep their new ProductTypeID and all
                ' written rows become Unchanged.
                dataSet.AcceptChanges()
            Catch e As Exception
                ' Undoes every row written so far in this call, including rows before the one that
                ' failed.
                connDefault.Rollback()
                Throw e
            Finally
                Cleanup()
            End Try
        Else
            ' Reached when dataSet is Nothing; the message comes from the "nulldset" resource.
            Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If

        Return 0
    End Function

#End Region 'Update
#End Region

#Region "Load Class"
    Private Sub LoadTableProducttype()
        GetByPrimaryKey()
        ' Adds the looked-up row to the table only when GetByPrimaryKey found it.
        If RcdFound3 = 1 Then
            AddRowProducttype()
        End If
    End Sub
    Private Sub LoadRowProducttype()
        AddRowProducttype()
    End Sub


    ''' <summary>
    ''' Prepares the current row for Update. A deleted row's current values cannot be read, so its
    ''' original version supplies the concurrency value, and the cloned row supplies the key.
    ''' </summary>
    Private Sub ReadRowProducttype()
        Gx_mode = Deklarit.Utils.Mode.FromRowState(rowProductType.RowState)
        If Not rowProductType.RowState = System.Data.DataRowState.Added Then
            ' The original version is the value as last loaded or accepted; for example, a row
            ' loaded as "Tools" and edited to "Hardware" keeps "Tools" here for the comparison.
            m__ProductTypeOriginal = rowProductType("ProductType", System.Data.DataRowVersion.Original)
        Else
            ' An added row has no original version, so the current value is taken instead.
            m__ProductTypeOriginal = rowProductType("ProductType")
        End If

        _Gxremove = (rowProductType.RowState = System.Data.DataRowState.Deleted)
        If _Gxremove Then
            ' From here on rowProductType refers to the row CloneOriginalDataRow returns, not to
            ' the deleted row in the table.
            rowProductType = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowProductType), ProductTypeDataSet.ProductTypeRow)
        End If

    End Sub
#End Region 'Load Class

#Region "Get by Primary Keys"
    '/ --------------------------------------------
    '/ Get record (TABLE_DEN Level)                
    '/ --------------------------------------------
    Private Sub GetByPrimaryKey()
        ' A separate read-only connection with NOLOCK, so this lookup runs outside any Update
        ' transaction.
        Dim connProductType As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim cmProductType As Deklarit.Data.ReadOnlyCommand = connProductType.GetCommand("SELECT [ProductTypeID], [ProductType] FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
        ' The Count check adds @ProductTypeID only when the command has no parameters yet, so the
        ' parameter is never added twice.
        If cmProductType.IDbCommand.Parameters.Count = 0 Then
            cmProductType.IDbCommand.Parameters.Add(New SqlParameter("@ProductTypeID", SqlDbType.Int))
        End If
        cmProductType.SetParameter(0, rowProductType("ProductTypeID"))
        Dim ProductType As System.Data.IDataReader = cmProductType.FetchData()
        ' A match copies both columns into rowProductType and sets RcdFound3 to 1; no match leaves
        ' the row holding only its key, with RcdFound3 at 0.
        If cmProductType.HasMoreRows Then
            RcdFound3 = 1
            rowProductType("ProductTypeID") = dsDefault.Db.GetInt32(ProductType, 0)
            rowProductType("ProductType") = dsDefault.Db.GetString(ProductType, 1)
            Me.sMode3 = Gx_mode
            Gx_mode = System.Data.StatementType.Select
            Gx_mode = Me.sMode3
        Else
            RcdFound3 = 0
        End If
        ProductType.Close()
        dsDefault.CloseConnection(connProductType)
    End Sub
#End Region 'Get by Primary Keys

#Region "DML Sub Routines"
    '/ --------------------------------------------
    '/ Check Optimistic Concurrency (TABLE_DEN Level)
    '/ --------------------------------------------
    Private Sub CheckOptimisticConcurrencyProducttype()
        ' An insert has no stored row to compare with, so the check runs only for updates and
        ' deletes.
        If Gx_mode <> System.Data.StatementType.Insert Then
            ' UPDLOCK on the write connection holds an update lock on the row until the
            ' transaction ends, so no other writer can change it between this check and the
            ' following UPDATE or DELETE.
            Dim cmProductType As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("SELECT [ProductTypeID], [ProductType] FROM [ProductType] (UPDLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
            If cmProductType.IDbCommand.Parameters.Count = 0 Then
                cmProductType.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductTypeID", SqlDbType.Int))
            End If
            cmProductType.SetParameter(0, rowProductType("ProductTypeID"))
            Dim ProductType As System.Data.IDataReader = cmProductType.FetchData()
            ' A lock held by another transaction becomes ProductTypeDataLockedException.
            If cmProductType.Locked Then
                ProductType.Close()
                Throw New ProductTypeDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), New Object(0) {"ProductType"}))
            End If
            ' OrElse keeps GetString from reading an empty reader, and a missing row alone throws.
            ' Only the ProductType column is compared: for example, original "Tools" against a
            ' stored "Hardware" raises ProductTypeDataChangedException, and Update rolls back.
            If Not (cmProductType.HasMoreRows) OrElse (Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__ProductTypeOriginal, dsDefault.Db.GetString(ProductType, 1))) Then
                ProductType.Close()
                Throw New ProductTypeDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), New Object(0) {"ProductType"}))
            End If
            ProductType.Close()

        End If
    End Sub

    '/ --------------------------------------------
    '/ Insert record (TABLE_DEN Level)
    '/ --------------------------------------------
    Private Sub InsertProducttype()
        ' Runs the same check and Updating event as the other statements, before the INSERT.
        CheckOptimisticConcurrencyProducttype()
        AfterConfirmProducttype()

        ' ProductTypeID is not inserted; SCOPE_IDENTITY() in the same batch returns the identity
        ' value this INSERT created.
        Dim cmProductType As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("INSERT INTO [ProductType] ([ProductType]) VALUES (@ProductType); SELECT SCOPE_IDENTITY()", False)
        If cmProductType.IDbCommand.Parameters.Count = 0 Then
            cmProductType.IDbCommand.Parameters.Add(New SqlParameter("@ProductType", SqlDbType.VarChar, 50))
        End If
        cmProductType.SetParameter(0, rowProductType("ProductType"))

        Dim ProductType As System.Data.IDataReader = cmProductType.FetchData()
        ' SCOPE_IDENTITY() returns a numeric value, hence GetDecimal and then Convert.ToInt32;
        ' writing it into the row lets the Updated event and the caller see the new key.
        rowProductType.ProductTypeID = Convert.ToInt32(ProductType.GetDecimal(0))
        ProductType.Close()

        If cmProductType.DupKey Then
        End If

        ' Fires after the INSERT but before Commit, so an exception from a handler still rolls
        ' back the whole Update.
        OnProductTypeUpdated(New ProductTypeEventArgs(rowProductType, StatementType.Insert))
        EndLevelProducttype()

    End Sub

    '/ --------------------------------------------
    '/ Update record (TABLE_DEN Level)
    '/ --------------------------------------------
    Private Sub UpdateProducttype()
        ' The check must precede the UPDATE so its update lock and value comparison guard the
        ' write.
        CheckOptimisticConcurrencyProducttype()
        AfterConfirmProducttype()
        Dim cmProductType As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("UPDATE [ProductType] SET [ProductType]=@ProductType  WHERE [ProductTypeID] = @ProductTypeID", False)
        If cmProductType.IDbCommand.Parameters.Count = 0 Then

            cmProductType.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductType", SqlDbType.VarChar, 50))
            cmProductType.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductTypeID", SqlDbType.Int))
        End If
        ' Parameters are set by position in the order they were added: 0 is @ProductType and 1 is
        ' @ProductTypeID.
        cmProductType.SetParameter(0, rowProductType("ProductType"))
        cmProductType.SetParameter(1, rowProductType("ProductTypeID"))
        cmProductType.ExecuteStmt()


        ' As on the insert path, this is raised inside the transaction, before Commit.
        OnProductTypeUpdated(New ProductTypeEventArgs(rowProductType, StatementType.Update))
        EndLevelProducttype()

    End Sub

    '/ --------------------------------------------
    '/ Delete record (TABLE_DEN Level)
    '/ --------------------------------------------
    Private Sub Delete()
        ' Set explicitly so the concurrency check runs and the Updating event reports Delete.
        Gx_mode = System.Data.StatementType.Delete
        CheckOptimisticConcurrencyProducttype()
        AfterConfirmProducttype()
        Dim cmProductType As Deklarit.Data.ReadWriteCommand = connDefault.GetCommand("DELETE FROM [ProductType]  WHERE [ProductTypeID] = @ProductTypeID", False)
        If cmProductType.IDbCommand.Parameters.Count = 0 Then
            cmProductType.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductTypeID", SqlDbType.Int))
        End If
        cmProductType.ErrorMask = Deklarit.Data.ErrorMask.NotFoundError
        cmProductType.SetParameter(0, rowProductType("ProductTypeID"))
        cmProductType.ExecuteStmt()
        ' When the command reports ForeignKeyError, CheckDeleteErrorsProducttype looks for
        ' products that use this type and throws if any exist.
        If cmProductType.ForeignKeyError Then
            CheckDeleteErrorsProducttype()
        End If

        OnProductTypeUpdated(New ProductTypeEventArgs(rowProductType, StatementType.Delete))
        ' Deletes the row rowProductType now refers to, after Updated handlers have seen it.
        rowProductType.Delete()

        ' Gx_mode is saved in sMode3 and restored after EndLevelProducttype.
        sMode3 = Gx_mode
        Gx_mode = System.Data.StatementType.Delete

        EndLevelProducttype()
        Gx_mode = sMode3
    End Sub

    ''' <summary>
    ''' Looks for any Product row with this ProductTypeID. A match raises
    ''' ProductInvalidDeleteException, formatted from the "del" resource with the name "Product",
    ''' which aborts Update and rolls it back; no match returns normally.
    ''' </summary>
    Private Sub CheckDeleteErrorsProducttype()
        Dim connProduct As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim cmProduct As Deklarit.Data.ReadOnlyCommand = connProduct.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
        If cmProduct.IDbCommand.Parameters.Count = 0 Then
            cmProduct.IDbCommand.Parameters.Add(New SqlParameter("@ProductTypeID", SqlDbType.Int))
        End If
        cmProduct.SetParameter(0, rowProductType("ProductTypeID"))
        Dim Product As System.Data.IDataReader = cmProduct.FetchData()
        If cmProduct.HasMoreRows Then
            'Error: Cannot delete ProductType because it is being referenced by Product.

            Product.Close()
            ' The reader and connection are closed before the throw, so this path returns the
            ' connection too.
            dsDefault.CloseConnection(connProduct)
            Throw New ProductInvalidDeleteException(String.Format(resourceManager.GetString("del"), New Object(0) {"Product"}))

        End If
        Product.Close()
        dsDefault.CloseConnection(connProduct)

    End Sub
    Private Sub EndLevelProducttype()
        If Gx_mode <> StatementType.Insert Then
        End If
    End Sub
#End Region 'DML Sub Routines

#Region "Scan of the Table"
    ''' <summary>
    ''' Builds the scan SQL for full loads and pages, always ordered by ProductTypeID so that page
    ''' boundaries are stable.
    ''' </summary>
    Private Sub ScanStartProducttype(ByVal startRow As Integer, ByVal maxRows As Integer)
        connProductTypeSelect4 = dsDefault.GetReadOnlyConnection()
        ' A negative maxRows means no limit.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' First page: maxRows 10 gives SELECT TOP 10 in ProductTypeID order.
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [ProductTypeID], [ProductType] FROM [ProductType] (NOLOCK) ORDER BY [ProductTypeID]"
            Else
                ' Later pages exclude the first startRow IDs with NOT IN and take the next
                ' maxRows; for example, startRow 20 with maxRows 10 returns the IDs ranked 21 to
                ' 30. Both values come from Integer.ToString, so only digits and a sign enter the
                ' SQL.
                scmdbuf = "SELECT [ProductTypeID], [ProductType] FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] IN ( SELECT TOP " + _
                      maxRows.ToString() + " [ProductTypeID]  FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] NOT IN ( SELECT TOP " + _
                      startRow.ToString() + " [ProductTypeID]  FROM [ProductType] (NOLOCK) ORDER BY [ProductTypeID]) ORDER BY [ProductTypeID]) ORDER BY [ProductTypeID]"
            End If
        Else
            scmdbuf = "SELECT [ProductTypeID], [ProductType] FROM [ProductType] (NOLOCK) ORDER BY [ProductTypeID] "
        End If
        cmProductTypeSelect4 = connProductTypeSelect4.GetCommand(scmdbuf, False)
        ' RcdFound3 is reset, and ScanLoadProducttype then copies the first row, if any, into
        ' rowProductType.
        ProductTypeSelect4 = cmProductTypeSelect4.FetchData()
        RcdFound3 = 0
        ScanLoadProducttype()
    End Sub

    Private Sub ScanNextProducttype()
        ' Advances the reader and stores whether a row exists in HasMoreRows, which
        ' ScanLoadProducttype checks.
        cmProductTypeSelect4.HasMoreRows = ProductTypeSelect4.Read
        RcdFound3 = 0
        ScanLoadProducttype()
    End Sub

    ''' <summary>
    ''' Copies the reader's current row into rowProductType and sets RcdFound3 to 1; at the end of
    ''' the data RcdFound3 stays at the 0 its caller set.
    ''' </summary>
    Private Sub ScanLoadProducttype()
        Gx_mode = System.Data.StatementType.Select
        If (cmProductTypeSelect4).HasMoreRows Then
            RcdFound3 = 1
            rowProductType("ProductTypeID") = dsDefault.Db.GetInt32(ProductTypeSelect4, 0)
            rowProductType("ProductType") = dsDefault.Db.GetString(ProductTypeSelect4, 1)
        End If

    End Sub
    ''' <summary>
    ''' Closes the scan reader and its connection; LoadDataProducttype always calls it after the
    ''' loop.
    ''' </summary>
    Private Sub ScanEndProducttype()
        ProductTypeSelect4.Close()
        dsDefault.CloseConnection(connProductTypeSelect4)
    End Sub
#End Region 'Scan of the Table

#Region "Dataset management routines"
    ''' <summary>
    ''' Raises ProductTypeUpdating with the current Gx_mode before each INSERT, UPDATE or DELETE,
    ''' once the concurrency check has passed.
    ''' </summary>
    Private Sub AfterConfirmProducttype()
        OnProductTypeUpdating(New ProductTypeEventArgs(rowProductType, Gx_mode))
    End Sub


    Private Sub CreateNewRowProducttype()
        rowProductType = ProductTypeSet.ProductType.NewProductTypeRow
    End Sub

    ''' <summary>
    ''' Creates the first empty row, opens the scan, then copies rows into the table.
    ''' </summary>
    Private Sub LoadChildProducttype(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowProducttype()
        ScanStartProducttype(startRow, maxRows)
        LoadDataProducttype(maxRows)

    End Sub

    ''' <summary>
    ''' Each pass adds the filled row, makes a new empty row and advances the reader. With maxRows 2
    ''' over 5 rows, rows 1 and 2 are added and the third is read into a row that is never added;
    ''' maxRows -1 never equals rowCount, so every row loads.
    ''' </summary>
    Private Sub LoadDataProducttype(ByVal maxRows As Integer)

        Dim rowCount As Integer
        rowCount = 0
        ' BeginLoadData suspends notifications, index maintenance and constraints during the load,
        ' and EndLoadData turns them back on.
        ProductTypeSet.ProductType.BeginLoadData()
        If RcdFound3 <> 0 Then
            ' Copies the current reader row into rowProductType again; ScanStartProducttype
            ' already filled it from the same row.
            ScanLoadProducttype()
            While (RcdFound3 <> 0 AndAlso rowCount <> maxRows)

                rowCount += 1
                LoadRowProducttype()
                CreateNewRowProducttype()
                ScanNextProducttype()
            End While
        End If
        ScanEndProducttype()
        ProductTypeSet.ProductType.EndLoadData()

    End Sub
    ''' <summary>
    ''' Each added row must be a fresh row object, which is why CreateNewRowProducttype runs after
    ''' every add.
    ''' </summary>
    Private Sub AddRowProducttype()
        ProductTypeSet.ProductType.AddProductTypeRow(rowProductType)
    End Sub
#End Region 'Dataset management routines

#Region "Events"
#Region "Adapter events"
#Region "ProductTypeUpdated"
    Public Event ProductTypeUpdated As ProductTypeUpdateEventHandler

    ''' <summary>
    ''' In VB, ProductTypeUpdatedEvent is the delegate behind the event; it is Nothing until a
    ''' handler is attached.
    ''' </summary>
    Private Sub OnProductTypeUpdated(ByVal e As ProductTypeEventArgs)
        If Not ProductTypeUpdatedEvent Is Nothing Then
            RaiseEvent ProductTypeUpdated(Me, e)
        End If
    End Sub
#End Region

#Region "ProductTypeUpdating"
    ''' <summary>
    ''' Raised before each write while the transaction is still open, so a handler that throws
    ''' cancels the whole Update.
    ''' </summary>
    Public Event ProductTypeUpdating As ProductTypeUpdateEventHandler

    Private Sub OnProductTypeUpdating(ByVal e As ProductTypeEventArgs)
        If Not ProductTypeUpdatingEvent Is Nothing Then
            RaiseEvent ProductTypeUpdating(Me, e)
        End If
    End Sub
#End Region

    'Delegate to adapter event handler
    Public Delegate Sub ProductTypeUpdateEventHandler(ByVal sender As Object, ByVal e As ProductTypeEventArgs)
#End Region 'Adapter events

#Region "Cleanup of the Created objects"
    ''' <summary>
    ''' Disposes the DataStore made by InitializeMembers; Fill, FillPage and Update call this in
    ''' Finally.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub
#End Region

#End Region 'Events

#Region " Private Helpers "
    ''' <summary>
    ''' Resets per-call state; ReadRowProducttype later replaces the placeholder object for the
    ''' original value.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        RcdFound3 = 0
        _Gxremove = False
        m__ProductTypeOriginal = New [Object]()
        scmdbuf = ""
        ' An explicitly set Transaction takes precedence; otherwise the one stored in the thread's
        ' "_Deklarit_Transaction" slot is used, and that may be Nothing.
        If Transaction Is Nothing Then
            Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
        End If
    End Sub
#End Region 'Private Helpers


#Region "Inner Classes and Enumerations"

#Region "Event Args Class"
    ''' <summary>
    ''' Event data passed to ProductTypeUpdating and ProductTypeUpdated handlers.
    ''' </summary>
    Public Class ProductTypeEventArgs
        Inherits EventArgs

        Public _statementType As StatementType
        ''' <summary>
        ''' The same row object the adapter is writing; after an insert it already holds the new
        ''' ProductTypeID.
        ''' </summary>
        Public _dataRow As ProductTypeDataSet.ProductTypeRow
        Public Sub New(ByVal row As ProductTypeDataSet.ProductTypeRow, ByVal statementType As StatementType)
            Me._dataRow = row
            Me._statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        ''' <summary>
        ''' Assigning it changes only this event data; the adapter keeps using its own
        ''' rowProductType.
        ''' </summary>
        Public Property Row() As ProductTypeDataSet.ProductTypeRow
            Get
                Return _dataRow
            End Get
            Set(ByVal Value As ProductTypeDataSet.ProductTypeRow)
                _dataRow = Value
            End Set
        End Property
    End Class 'ProductTypeEventArgs
#End Region 'Event Args Class

#Region "Custom exceptions"
    ''' <summary>
    ''' Thrown by Fill(dataSet, productTypeID) when no row has that key.
    ''' </summary>
    <Serializable()> _
    Public Class ProductTypeNotFoundException : Inherits Deklarit.DataNotFoundException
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
        ''' The protected serialization constructor lets the exception be rebuilt after it crosses a
        ''' remoting or AppDomain boundary.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class 'ProductTypeNotFoundException

    ''' <summary>
    ''' Raised by the concurrency check when another transaction holds a lock on the row.
    ''' </summary>
    <Serializable()> _
    Public Class ProductTypeDataLockedException : Inherits Deklarit.DataLockedException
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
    End Class 'ProductTypeDataLockedException

    ''' <summary>
    ''' Raised when the row was deleted, or its ProductType changed, after it was loaded.
    ''' </summary>
    <Serializable()> _
    Public Class ProductTypeDataChangedException : Inherits Deklarit.DataChangedException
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
    End Class 'ProductTypeDataChangedException

    ''' <summary>
    ''' Raised when products still reference the type being deleted.
    ''' </summary>
    <Serializable()> _
    Public Class ProductInvalidDeleteException : Inherits Deklarit.InvalidDeleteException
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
    End Class 'ProductInvalidDeleteException
#End Region 'Custom exceptions

#End Region 'Inner Classes and Enumerations
End Class 'ProductTypeDataAdapter

''' <summary>
''' What callers reach on ProductTypeDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductTypeDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Function FillPage(ByVal dataSet As ProductTypeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
