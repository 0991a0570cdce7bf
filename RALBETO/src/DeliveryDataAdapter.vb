Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Threading
Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data.SqlClient

''' <summary>
''' Keeps the whole working state of one call in fields: the dataset being filled or saved, the
''' current Delivery and DeliveryDetails rows, the statement mode and the snapshots of original
''' values. The private steps read and overwrite these fields in turn, so an instance serves one
''' call at a time, and each public entry point rebuilds the state through InitializeMembers
''' before it touches the database. Because the class inherits MarshalByRefObject, callers in
''' another application domain can use an instance by reference.
''' </summary>
Public Class DeliveryDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, IDeliveryDataAdapter
#Region "  Class Constructor  "
    ''' <summary>
    ''' Dataset of the current call. Every Fill and Update replaces it with the caller's
    ''' dataset, and new rows are created from its Delivery and DeliveryDetails tables and added
    ''' back to them.
    ''' </summary>
    Public DeliverySet As DeliveryDataSet
    ' Transaction support for Walkthrough
    Public daCurrentTransaction As System.Data.IDbTransaction

    ''' <summary>
    ''' Current detail row. The scan routines first use it to hold DeliveryID as the query
    ''' parameter, then copy the remaining columns from the reader into it. During a save it is
    ''' the row being written, or the clone of a deleted row.
    ''' </summary>
    Public rowDeliveryDetails As DeliveryDataSet.DeliveryDetailsRow
    ''' <summary>
    ''' Current delivery row. Before a lookup or filtered scan it carries only the key or filter
    ''' column that is bound as the query parameter. The reader's values are then written into
    ''' this same row object.
    ''' </summary>
    Public rowDelivery As DeliveryDataSet.DeliveryRow

    ''' <summary>
    ''' When it is set, Fill(DeliveryDataSet) loads only the delivery whose ID is in the first
    ''' parameter's Value, instead of the whole table. GetFillParameters creates it on first
    ''' request.
    ''' </summary>
    Public fillDataParameters() As SqlParameter
    ''' <summary>
    ''' Set to 1 when the last primary-key lookup or Delivery scan step found a record and to 0
    ''' when it did not. It decides FillByDeliveryID's result and ends the delivery load loop.
    ''' </summary>
    Private RcdFound7 As Short
    ''' <summary>
    ''' The same found flag for the DeliveryDetails scan. LoadDataDeliverydetails keeps adding
    ''' rows while it is nonzero.
    ''' </summary>
    Private RcdFound24 As Short
    ''' <summary>
    ''' SQL text of the current Delivery scan. The ScanStart and ScanBy routines build it from
    ''' the paging arguments.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' True while the delivery row being saved is a deleted row. ReadRowDelivery sets it, and
    ''' Update uses it to route the row to Delete.
    ''' </summary>
    Private _Gxremove As Boolean
    ''' <summary>
    ''' True while the detail row being saved is a deleted row. ReadRowDeliverydetails sets it,
    ''' and ProcessNestedLevelDeliverydetails uses it to route the row to DeleteDeliverydetails.
    ''' </summary>
    Private _Gxremove21 As Boolean
    ''' <summary>
    ''' Data store of the current call. InitializeMembers creates it fresh and Cleanup disposes
    ''' it, so it is valid only between those two calls.
    ''' </summary>
    Private dsDefault As DataStore
    Private resourceManager As System.Resources.ResourceManager
    ''' <summary>
    ''' Each connection, command and reader group below belongs to one query family. Select1
    ''' serves the counts by employee or vehicle, Select2 the total count,
    ''' DeliveryDetailsSelect2 the detail scan and Select5 the delivery scans. A scan's reader
    ''' stays open across the load steps until its matching ScanEnd routine closes it.
    ''' </summary>
    Private connDeliverySelect1 As ReadOnlyConnection
    Private cmDeliverySelect1 As ReadOnlyCommand
    Private DeliverySelect1 As IDataReader
    Private connDeliverySelect2 As ReadOnlyConnection
    Private cmDeliverySelect2 As ReadOnlyCommand
    Private DeliverySelect2 As IDataReader
    ''' <summary>
    ''' Read-write connection of the current Update. Every concurrency check and write statement
    ''' runs on it, so they all share the transaction begun there.
    ''' </summary>
    Private connDefault As ReadWriteConnection
    Private connDeliveryDetailsSelect2 As ReadOnlyConnection
    Private cmDeliveryDetailsSelect2 As ReadOnlyCommand
    Private DeliveryDetailsSelect2 As IDataReader
    Private connDeliverySelect5 As ReadOnlyConnection
    Private cmDeliverySelect5 As ReadOnlyCommand
    Private DeliverySelect5 As IDataReader
    ''' <summary>
    ''' Statement type of the row being processed. It is passed in the Updating events, and it
    ''' decides whether the concurrency checks run: they are skipped when it is Insert.
    ''' </summary>
    Private Gx_mode As StatementType
    ''' <summary>
    ''' Save slots that let Gx_mode be restored after a nested step overwrites it.
    ''' </summary>
    Private sMode24 As StatementType
    Private sMode7 As StatementType
    ''' <summary>
    ''' Original column values captured by ReadRowDelivery and ReadRowDeliverydetails. The
    ''' concurrency checks compare them with the database row that they read under UPDLOCK.
    ''' </summary>
    Private m__DeliveryPriorityOriginal As Object
    Private m__DeliveryInstructionsOriginal As Object
    Private m__DeliveryInactiveOriginal As Object
    Private m__DeliveryDateOriginal As Object
    Private m__VehicleIDOriginal As Object
    Private m__EmployeeIDOriginal As Object
#End Region

#Region "  Empty member initializer  "

    ''' <summary>
    ''' Builds fresh per-call state: a placeholder dataset, reset flags and snapshots, and a new
    ''' DataStore on the configured SQL Server connection string. Every public method calls it
    ''' first, because Cleanup disposes the store left by the previous call.
    ''' </summary>
    Private Sub InitializeMembers()
        Me.DeliverySet = New DeliveryDataSet
        Me.Initialize()

        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    End Sub
    ''' <summary>
    ''' Setting this before Update makes the writes run inside that transaction, because Update
    ''' passes it to GetReadWriteConnection.
    ''' </summary>
    Public Property Transaction As System.Data.IDbTransaction Implements IDeliveryDataAdapter.Transaction
        Get
            Return Me.daCurrentTransaction
        End Get
        Set(ByVal value As System.Data.IDbTransaction)
            Me.daCurrentTransaction = value
        End Set
    End Property
    ''' <summary>
    ''' The getter always returns Passthrough and the setter discards the assigned value, so
    ''' this property cannot change mapping behavior.
    ''' </summary>
    Public Property MissingMappingAction As MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction, IDeliveryDataAdapter.MissingMappingAction
        Get
            Return MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)

        End Set
    End Property
    ''' <summary>
    ''' The getter always returns Ignore and the assigned value is discarded.
    ''' </summary>
    Public Property MissingSchemaAction As MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction, IDeliveryDataAdapter.MissingSchemaAction
        Get
            Return MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)

        End Set
    End Property
    ''' <summary>
    ''' Returns a new empty collection on every read. Mappings added to it are not kept and play
    ''' no part in Fill or Update.
    ''' </summary>
    Public ReadOnly Property TableMappings As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings, IDeliveryDataAdapter.TableMappings
        Get
            Dim collection As New System.Data.Common.DataTableMappingCollection
            Return collection
        End Get
    End Property

    ''' <summary>
    ''' Returns the tables the dataset already has, in table order, without querying the
    ''' database. For a dataset with no tables the array is declared with upper bound -1 and so
    ''' has length zero.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema, IDeliveryDataAdapter.FillSchema
        Dim arTables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(arTables, 0)
        Return arTables
    End Function

    ''' <summary>
    ''' Loads the delivery whose key is in the record's DeliveryID column. CInt converts the
    ''' boxed value, and a DBNull value makes the conversion throw before any query runs.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As DeliveryDataSet, ByVal dataRecord As IDataRecord) As Integer
        Return Fill(dataSet, CInt(dataRecord("DeliveryID")))
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As DeliveryDataSet, ByVal dataRecord As DataRow) As Integer
        Return Fill(dataSet, CInt(dataRecord("DeliveryID")))
    End Function

    ''' <summary>
    ''' Looks up one delivery by key and, when it exists, loads its detail lines too. The new
    ''' row carries only the key as the query parameter and is added to the Delivery table only
    ''' on a match. AcceptChanges then marks the loaded rows Unchanged, so a later Update does
    ''' not write them back. Cleanup runs even when the load throws. The result is True exactly
    ''' when GetByPrimaryKey set RcdFound7 to 1.
    ''' </summary>
    Public Overridable Overloads Function FillByDeliveryID(ByVal dataSet As DeliveryDataSet, ByVal deliveryID As Integer) As Boolean Implements IDeliveryDataAdapter.FillByDeliveryID
        Me.InitializeMembers()

        Me.DeliverySet = dataSet

        Me.rowDelivery = Me.DeliverySet.Delivery.NewDeliveryRow
        Me.rowDelivery.DeliveryID = deliveryID

        Try
            Me.LoadTableDelivery()
            dataSet.AcceptChanges()
        Finally
            Me.Cleanup()
        End Try

        If (RcdFound7 = 0) Then Return False Else Return True
    End Function

    ''' <summary>
    ''' Turns a missing record into DeliveryNotFoundException; the message comes from a resource
    ''' format string filled in with the table name. When the record is found the result is
    ''' 1, the one delivery loaded.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As DeliveryDataSet, ByVal deliveryID As Integer) As Integer Implements IDeliveryDataAdapter.Fill
        If (Not FillByDeliveryID(dataSet, deliveryID)) Then
            Throw New DeliveryNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("inex"), "Delivery"))
        End If

        Return 1
    End Function

    ''' <summary>
    ''' With fillDataParameters present, the first parameter's Value is converted to text and
    ''' parsed as an integer, and only that delivery is loaded; for example, a Value of 42 loads
    ''' delivery 42 and throws if it does not exist. Otherwise every delivery is loaded with its
    ''' detail lines, since a maxRows of -1 means no limit.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As DeliveryDataSet) As Integer Implements IDeliveryDataAdapter.Fill
        If fillDataParameters IsNot Nothing AndAlso fillDataParameters(0).Value IsNot Nothing Then
            Return Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString()))
        End If

        Try
            Me.InitializeMembers()

            Me.DeliverySet = dataSet
            Dim rowsBefore As Integer = dataSet.Delivery.Rows.Count
            Me.LoadChildDelivery(0, -1)
            dataSet.AcceptChanges()
            Return dataSet.Delivery.Rows.Count - rowsBefore
        Finally
            Me.Cleanup()
        End Try

        Return 0
    End Function
    ''' <summary>
    ''' Loads every delivery of one employee, each with its detail lines. The row created here
    ''' holds only EmployeeID, for use as the query parameter. The scan then overwrites that
    ''' same row with the first result, so it becomes the first delivery added to the dataset.
    ''' </summary>
    Public Overridable Overloads Function FillByEmployeeID(ByVal dataSet As DeliveryDataSet, ByVal employeeID As Integer) As Integer Implements IDeliveryDataAdapter.FillByEmployeeID
        Me.InitializeMembers()

        Me.DeliverySet = dataSet

        Me.rowDelivery = Me.DeliverySet.Delivery.NewDeliveryRow
        Me.rowDelivery.EmployeeID = employeeID

        Try
            Me.LoadByEmployeeID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Me.Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Loads one page of an employee's deliveries in DeliveryID order: the first startRow
    ''' records are skipped and at most maxRows are loaded. A negative maxRows ignores startRow
    ''' and loads everything.
    ''' </summary>
    Public Overridable Overloads Function FillPageByEmployeeID(ByVal dataSet As DeliveryDataSet, ByVal employeeID As Integer, ByVal startRow As Integer, _
        ByVal maxRows As Integer) As Integer Implements IDeliveryDataAdapter.FillPageByEmployeeID

        Me.InitializeMembers()

        Me.DeliverySet = dataSet

        Me.rowDelivery = Me.DeliverySet.Delivery.NewDeliveryRow
        Me.rowDelivery.EmployeeID = employeeID

        Try
            Me.LoadByEmployeeID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Me.Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Counts an employee's deliveries without loading them. InitializeMembers supplies the
    ''' data store that the count query uses.
    ''' </summary>
    Public Overridable Overloads Function GetRecordCountByEmployeeID(ByVal employeeID As Integer) As Integer Implements IDeliveryDataAdapter.GetRecordCountByEmployeeID
        Me.InitializeMembers()
        Try
            Return Me.GetInternalRecordCountByEmployeeID(employeeID)
        Finally
            Me.Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Runs COUNT(*) with the NOLOCK hint, so rows written by transactions that have not yet
    ''' committed can be counted. A NULL result is read as 0. The Count = 0 test adds the
    ''' parameter only when the command has none, so a command that already has its parameter
    ''' list is used as it is.
    ''' </summary>
    Private Overloads Function GetInternalRecordCountByEmployeeID(ByVal employeeID As Integer) As Integer
        Me.connDeliverySelect1 = Me.dsDefault.GetReadOnlyConnection

        Me.cmDeliverySelect1 = connDeliverySelect1.GetCommand("SELECT COUNT(*) FROM [Delivery] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If Me.cmDeliverySelect1.IDbCommand.Parameters.Count = 0 Then
            Me.cmDeliverySelect1.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
        End If
        Me.cmDeliverySelect1.SetParameter(0, employeeID)
        DeliverySelect1 = Me.cmDeliverySelect1.FetchData()
        Dim returnValue As Integer
        If DeliverySelect1.IsDBNull(0) Then returnValue = 0 Else returnValue = DeliverySelect1.GetInt32(0)
        DeliverySelect1.Close()
        Me.dsDefault.CloseConnection(connDeliverySelect1)

        Return returnValue
    End Function

    ''' <summary>
    ''' Same pattern as FillByEmployeeID: the new row holds VehicleID as the query parameter and
    ''' then becomes the first loaded delivery.
    ''' </summary>
    Public Overridable Overloads Function FillByVehicleID(ByVal dataSet As DeliveryDataSet, ByVal vehicleID As Integer) As Integer Implements IDeliveryDataAdapter.FillByVehicleID
        Me.InitializeMembers()

        Me.DeliverySet = dataSet

        Me.rowDelivery = Me.DeliverySet.Delivery.NewDeliveryRow
        Me.rowDelivery.VehicleID = vehicleID

        Try
            Me.LoadByVehicleID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Me.Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Vehicle counterpart of FillPageByEmployeeID, with the same skip and limit rules.
    ''' </summary>
    Public Overridable Overloads Function FillPageByVehicleID(ByVal dataSet As DeliveryDataSet, ByVal vehicleID As Integer, ByVal startRow As Integer, _
        ByVal maxRows As Integer) As Integer Implements IDeliveryDataAdapter.FillPageByVehicleID

        Me.InitializeMembers()

        Me.DeliverySet = dataSet

        Me.rowDelivery = Me.DeliverySet.Delivery.NewDeliveryRow
        Me.rowDelivery.VehicleID = vehicleID

        Try
            Me.LoadByVehicleID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Me.Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Counts a vehicle's deliveries through a NOLOCK COUNT(*) query.
    ''' </summary>
    Public Overridable Overloads Function GetRecordCountByVehicleID(ByVal vehicleID As Integer) As Integer Implements IDeliveryDataAdapter.GetRecordCountByVehicleID
        Me.InitializeMembers()
        Try
            Return Me.GetInternalRecordCountByVehicleID(vehicleID)
        Finally
            Me.Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Reuses the Select1 connection fields that the employee count also uses; each query opens
    ''' and closes its own connection from the current store.
    ''' </summary>
    Private Overloads Function GetInternalRecordCountByVehicleID(ByVal vehicleID As Integer) As Integer
        Me.connDeliverySelect1 = Me.dsDefault.GetReadOnlyConnection

        Me.cmDeliverySelect1 = connDeliverySelect1.GetCommand("SELECT COUNT(*) FROM [Delivery] (NOLOCK) WHERE [VehicleID] = @VehicleID ", False)
        If Me.cmDeliverySelect1.IDbCommand.Parameters.Count = 0 Then
            Me.cmDeliverySelect1.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
        End If
        Me.cmDeliverySelect1.SetParameter(0, vehicleID)
        DeliverySelect1 = Me.cmDeliverySelect1.FetchData()
        Dim returnValue As Integer
        If DeliverySelect1.IsDBNull(0) Then returnValue = 0 Else returnValue = DeliverySelect1.GetInt32(0)
        DeliverySelect1.Close()
        Me.dsDefault.CloseConnection(connDeliverySelect1)

        Return returnValue
    End Function

    ''' <summary>
    ''' A DeliveryDataSet is filled directly through the typed overload. Any other dataset is
    ''' filled through a new DeliveryDataSet that is then merged into it.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IDeliveryDataAdapter.Fill
        If dataSet Is Nothing Then
            Throw New ArgumentNullException("dataSet")
        End If
        Me.DeliverySet = TryCast(dataSet, DeliveryDataSet)

        If Me.DeliverySet IsNot Nothing Then
            Return Me.Fill(Me.DeliverySet)
        Else
            Me.DeliverySet = New DeliveryDataSet
            Dim rowsLoaded As Integer = Me.Fill(DeliverySet)
            dataSet.Merge(Me.DeliverySet)
            Return rowsLoaded
        End If
    End Function

    ''' <summary>
    ''' Loads one page over all deliveries in DeliveryID order. ScanStartDelivery decides how
    ''' startRow and maxRows shape the query.
    ''' </summary>
    Public Overridable Overloads Function FillPage(ByVal dataSet As DeliveryDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDeliveryDataAdapter.FillPage
        Me.InitializeMembers()

        Me.DeliverySet = dataSet

        Try
            Me.LoadChildDelivery(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Me.Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Counts all deliveries in the table.
    ''' </summary>
    Public Overridable Overloads Function GetRecordCount() As Integer Implements IDeliveryDataAdapter.GetRecordCount
        Me.InitializeMembers()
        Try
            Return Me.GetInternalRecordCount()
        Finally
            Me.Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' NOLOCK COUNT(*) over the whole table, reading a NULL result as 0.
    ''' </summary>
    Private Overloads Function GetInternalRecordCount() As Integer
        Me.connDeliverySelect2 = Me.dsDefault.GetReadOnlyConnection

        Me.cmDeliverySelect2 = connDeliverySelect2.GetCommand("SELECT COUNT(*) FROM [Delivery] (NOLOCK) ", False)
        DeliverySelect2 = Me.cmDeliverySelect2.FetchData()
        Dim returnValue As Integer
        If DeliverySelect2.IsDBNull(0) Then returnValue = 0 Else returnValue = DeliverySelect2.GetInt32(0)
        DeliverySelect2.Close()
        Me.dsDefault.CloseConnection(connDeliverySelect2)

        Return returnValue
    End Function
    ''' <summary>
    ''' Creates an Int parameter named DeliveryID on the first call and returns the same array
    ''' on every later call. Once the array exists, Fill(DeliveryDataSet) reads its Value, so a
    ''' caller chooses the delivery to load by setting that Value.
    ''' </summary>
    Public Overridable Overloads Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters, IDeliveryDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim fillParam01 As New SqlParameter("DeliveryID", SqlDbType.Int)

            fillDataParameters = New SqlParameter() {fillParam01}
        End If

        Return fillDataParameters
    End Function

#End Region

#Region " Public Update Method "

    ''' <summary>
    ''' Saves every changed Delivery row, with its changed detail lines, in one transaction on
    ''' connDefault. For each changed row, ReadRowDelivery captures the original values and the
    ''' delete flag. The row then goes by state: Added rows to InsertDelivery, deleted rows to
    ''' Delete, and all others to UpdateDelivery; those methods write the detail lines. Changes
    ''' are accepted and the transaction committed only after every row succeeds. Any exception
    ''' rolls the transaction back and is rethrown before AcceptChanges is reached.
    ''' </summary>
    Public Overridable Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update, IDeliveryDataAdapter.Update
        Dim typedSet As DeliveryDataSet = CType(dataSet, DeliveryDataSet)
        Me.InitializeMembers()

        Me.connDefault = Me.dsDefault.GetReadWriteConnection(daCurrentTransaction)

        Me.DeliverySet = typedSet

        If ((Not Me.DeliverySet Is Nothing)) Then
            Try
                connDefault.BeginTransaction()
                For Each deliveryRow As DeliveryDataSet.DeliveryRow In Me.DeliverySet.Delivery
                    Me.rowDelivery = deliveryRow

                    If Helpers.IsRowChanged(Me.rowDelivery) Then
                        Me.ReadRowDelivery()

                        If (Me.rowDelivery.RowState = DataRowState.Added) Then
                            Me.InsertDelivery()
                        ElseIf _Gxremove Then
                            Me.Delete()
                        Else
                            Me.UpdateDelivery()
                        End If
                    End If
                Next
                connDefault.Commit()
                dataSet.AcceptChanges()
            Catch e As Exception
                Me.connDefault.Rollback()
                Throw e
            Finally
                Me.Cleanup()
            End Try
        Else
            ' Reached when dataSet is Nothing, since any other type already failed in CType.
            Me.Cleanup()
            Throw New ArgumentException(Me.resourceManager.GetString("nulldset"))
        End If

        Return 0
    End Function

#End Region

#Region " LoadRowDeliveryDetails "

    ''' <summary>
    ''' Adds the current detail row to the dataset's DeliveryDetails table.
    ''' </summary>
    Private Sub LoadRowDeliverydetails()
        Me.AddRowDeliverydetails()
    End Sub

    ''' <summary>
    ''' Sets Gx_mode from the row state and snapshots DeliveryPriority and DeliveryInstructions
    ''' for the concurrency check. An added row has no Original version, so its current values
    ''' are used as the snapshot. A deleted row's values can be read only through its Original
    ''' version, so the row is swapped for a clone of those original values, which lets later
    ''' steps read DeliveryID and OrderID.
    ''' </summary>
    Private Sub ReadRowDeliverydetails()
        Me.Gx_mode = Deklarit.Utils.Mode.FromRowState(Me.rowDeliveryDetails.RowState)

        If Me.rowDeliveryDetails.RowState <> DataRowState.Added Then
            Me.m__DeliveryPriorityOriginal = Me.rowDeliveryDetails("DeliveryPriority", DataRowVersion.Original)
            Me.m__DeliveryInstructionsOriginal = Me.rowDeliveryDetails("DeliveryInstructions", DataRowVersion.Original)
        Else
            Me.m__DeliveryPriorityOriginal = Me.rowDeliveryDetails("DeliveryPriority")
            Me.m__DeliveryInstructionsOriginal = Me.rowDeliveryDetails("DeliveryInstructions")
        End If

        _Gxremove21 = Me.rowDeliveryDetails.RowState = DataRowState.Deleted
        If Me._Gxremove21 Then
            Me.rowDeliveryDetails = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(Me.rowDeliveryDetails), DeliveryDataSet.DeliveryDetailsRow)
        End If

        ' N/A - Foreign keys of secondary tables
        ' N/A - Testing required fields
        ' N/A - Checking data integrity foreign keys
    End Sub
    ' N/A - Code section AfterCompleteDB

    Private Sub CheckIntegrityErrorsDeliverydetails()
        ' Runs after the database reports a foreign-key error for a detail line and looks up
        ' the line's OrderID in Orders. A missing order raises
        ' OrdersForeignKeyNotFoundException. When the order exists, the general
        ' ForeignKeyNotFoundException is raised instead, so this method never returns
        ' normally.
        Dim connection1611 As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
        Dim HasAny1611 As ReadOnlyCommand = connection1611.GetCommand("SELECT [OrderID] FROM [Orders] (NOLOCK) WHERE [OrderID] = @OrderID ", False)
        If HasAny1611.IDbCommand.Parameters.Count = 0 Then
            HasAny1611.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If
        HasAny1611.SetParameter(0, Me.rowDeliveryDetails("OrderID"))
        Dim dr1611 As IDataReader = HasAny1611.FetchData
        If Not HasAny1611.HasMoreRows Then
            dr1611.Close()
            Me.dsDefault.CloseConnection(connection1611)
            Throw New OrdersForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("inex"), "Orders"))
        End If
        dr1611.Close()
        Me.dsDefault.CloseConnection(connection1611)
        Throw New ForeignKeyNotFoundException(Me.resourceManager.GetString("refinterror"))
    End Sub
    ''' <summary>
    ''' Skipped for inserts. Otherwise it rereads the detail row by DeliveryID and OrderID with
    ''' UPDLOCK, which holds an update lock until the transaction ends, so the row cannot be
    ''' changed elsewhere between this check and the write. A row the command reports as locked
    ''' raises DeliveryDetailsDataLockedException. A missing row, or a priority or instructions
    ''' value that differs from the snapshot, raises DeliveryDetailsDataChangedException.
    ''' Example: the snapshot priority is 2 and the database now holds 3, so the check throws
    ''' and nothing is written.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyDeliverydetails()
        If Me.Gx_mode <> StatementType.Insert Then
            Dim GXsel As ReadWriteCommand = connDefault.GetCommand("SELECT [DeliveryID], [DeliveryPriority], [DeliveryInstructions], [OrderID] FROM [DeliveryDetails] (UPDLOCK) WHERE [DeliveryID] = @DeliveryID AND [OrderID] = @OrderID ", False)
            If GXsel.IDbCommand.Parameters.Count = 0 Then
                GXsel.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
                GXsel.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
            End If
            GXsel.SetParameter(0, rowDeliveryDetails("DeliveryID"))
            GXsel.SetParameter(1, rowDeliveryDetails("OrderID"))
            Dim dr170 As IDataReader = GXsel.FetchData()
            If GXsel.Locked Then
                dr170.Close()
                Throw New DeliveryDetailsDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("lock"), "DeliveryDetails"))
            End If
            Dim rsCondAnd170 As Boolean = True
            If GXsel.HasMoreRows Then
                If (Not Me.m__DeliveryPriorityOriginal.Equals(Me.dsDefault.Db.GetInt16(dr170, 1))) OrElse (Not StringUtil.ObjectStringEquals(Me.m__DeliveryInstructionsOriginal, Me.dsDefault.Db.GetString(dr170, 2))) Then rsCondAnd170 = False
            Else
                rsCondAnd170 = False
            End If
            If Not rsCondAnd170 Then
                dr170.Close()
                Throw New DeliveryDetailsDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("waschg"), "DeliveryDetails"))
            End If
            dr170.Close()
        End If
    End Sub

    ''' <summary>
    ''' ProcessNestedLevelDeliverydetails sets Gx_mode to Insert before this call, so the
    ''' concurrency check does nothing here. The Updating event is raised before the parameters
    ''' are read, so a handler's edits to the row are inserted. The line takes the DeliveryID
    ''' already on the row, which for a new delivery is the identity just read back.
    ''' </summary>
    Private Sub InsertDeliverydetails()
        Me.CheckOptimisticConcurrencyDeliverydetails()
        ' N/A - Merge code: AutoKeyUnnecessary
        Me.AfterConfirmDeliverydetails()
        ' N/A - Checking required before business rules
        Dim cmdins As ReadWriteCommand
        cmdins = Me.connDefault.GetCommand("INSERT INTO [DeliveryDetails] ([DeliveryID], [DeliveryPriority], [DeliveryInstructions], [OrderID]) VALUES (@DeliveryID, @DeliveryPriority, @DeliveryInstructions, @OrderID)", False)
        If cmdins.IDbCommand.Parameters.Count = 0 Then
            cmdins.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
            cmdins.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryPriority", SqlDbType.SmallInt))
            cmdins.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryInstructions", SqlDbType.VarChar, 500))
            cmdins.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If
        cmdins.ErrorMask = ErrorMask.DuplicateKey
        cmdins.SetParameter(0, Me.rowDeliveryDetails("DeliveryID"))
        cmdins.SetParameter(1, Me.rowDeliveryDetails("DeliveryPriority"))
        cmdins.SetParameter(2, Me.rowDeliveryDetails("DeliveryInstructions"))
        cmdins.SetParameter(3, Me.rowDeliveryDetails("OrderID"))
        cmdins.ExecuteStmt()
        ' A DeliveryID and OrderID pair that already exists raises
        ' DeliveryDetailsDuplicateKeyException. A foreign-key error goes to
        ' CheckIntegrityErrorsDeliverydetails, which always throws, so Updated is raised only
        ' after a successful insert.
        If cmdins.DupKey Then
            Throw New DeliveryDetailsDuplicateKeyException(Me.resourceManager.GetString("noupdate"))
        End If
        If cmdins.ForeignKeyError Then
            Me.CheckIntegrityErrorsDeliverydetails()
        End If

        Me.OnDeliveryDetailsUpdated(New DeliveryDetailsEventArgs(Me.rowDeliveryDetails, StatementType.Insert))
        Me.EndLevelDeliverydetails()
    End Sub

    ''' <summary>
    ''' Rewrites only priority and instructions, matched by DeliveryID and OrderID. The
    ''' concurrency check and the WHERE clause both use the row's current key values, so a row
    ''' whose key columns were edited is not found and raises
    ''' DeliveryDetailsDataChangedException.
    ''' </summary>
    Private Sub UpdateDeliverydetails()
        Me.CheckOptimisticConcurrencyDeliverydetails()
        ' N/A - Merge code: AutoKeyUnnecessary
        Me.AfterConfirmDeliverydetails()
        ' N/A - Checking required before business rules
        Dim cmddtl As ReadWriteCommand
        cmddtl = Me.connDefault.GetCommand("UPDATE [DeliveryDetails] SET [DeliveryPriority]=@DeliveryPriority, [DeliveryInstructions]=@DeliveryInstructions  WHERE [DeliveryID] = @DeliveryID AND [OrderID] = @OrderID", False)
        If cmddtl.IDbCommand.Parameters.Count = 0 Then
            cmddtl.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryPriority", SqlDbType.SmallInt))
            cmddtl.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryInstructions", SqlDbType.VarChar, 500))
            cmddtl.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
            cmddtl.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If
        cmddtl.ErrorMask = ErrorMask.DuplicateKey
        cmddtl.SetParameter(0, Me.rowDeliveryDetails("DeliveryPriority"))
        cmddtl.SetParameter(1, Me.rowDeliveryDetails("DeliveryInstructions"))
        cmddtl.SetParameter(2, Me.rowDeliveryDetails("DeliveryID"))
        cmddtl.SetParameter(3, Me.rowDeliveryDetails("OrderID"))
        cmddtl.ExecuteStmt()
        If cmddtl.ForeignKeyError Then
            Me.CheckIntegrityErrorsDeliverydetails()
        End If

        Me.OnDeliveryDetailsUpdated(New DeliveryDetailsEventArgs(Me.rowDeliveryDetails, StatementType.Update))
        Me.EndLevelDeliverydetails()
    End Sub

    ''' <summary>
    ''' Sets Delete mode so the concurrency check runs, raises Updating, deletes the row by its
    ''' two-column key and raises Updated, all before Delete is called on the in-memory row. The
    ''' statement reads DeliveryID and OrderID from the clone made in ReadRowDeliverydetails.
    ''' </summary>
    Private Sub DeleteDeliverydetails()
        Me.Gx_mode = StatementType.Delete
        Me.CheckOptimisticConcurrencyDeliverydetails()
        ' N/A - Delete children for secondary cascade relationship
        ' N/A - Delete column for columns Security
        Me.AfterConfirmDeliverydetails()
        ' N/A - Business Properties delete rules
        Dim cmddtl As ReadWriteCommand
        cmddtl = Me.connDefault.GetCommand("DELETE FROM [DeliveryDetails]  WHERE [DeliveryID] = @DeliveryID AND [OrderID] = @OrderID", False)
        If cmddtl.IDbCommand.Parameters.Count = 0 Then
            cmddtl.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
            cmddtl.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If
        cmddtl.ErrorMask = ErrorMask.DuplicateKey
        cmddtl.SetParameter(0, Me.rowDeliveryDetails("DeliveryID"))
        cmddtl.SetParameter(1, Me.rowDeliveryDetails("OrderID"))
        cmddtl.ExecuteStmt()
        Me.OnDeliveryDetailsUpdated(New DeliveryDetailsEventArgs(Me.rowDeliveryDetails, StatementType.Delete))
        Me.rowDeliveryDetails.Delete()

        Me.sMode24 = Me.Gx_mode
        Me.Gx_mode = StatementType.Delete
        Me.EndLevelDeliverydetails()

        Me.Gx_mode = Me.sMode24
    End Sub

    ' N/A - Delete where children for secondary cascade relationship

    Private Sub EndLevelDeliverydetails()
        If Me.Gx_mode <> StatementType.Insert Then
        End If
    End Sub

    ''' <summary>
    ''' Opens its own read-only connection because the delivery scan's reader is still open when
    ''' details load. It selects every detail line of the delivery whose ID
    ''' CreateNewRowDeliverydetails placed on the current row, ordered by OrderID. The reader
    ''' stays open until ScanEndDeliverydetails, and ScanLoad copies in the first record, if
    ''' there is one.
    ''' </summary>
    Private Sub ScanStartDeliverydetails()
        Me.connDeliveryDetailsSelect2 = Me.dsDefault.GetReadOnlyConnection

        Me.cmDeliveryDetailsSelect2 = Me.connDeliveryDetailsSelect2.GetCommand("SELECT [DeliveryID], [DeliveryPriority], [DeliveryInstructions], [OrderID] FROM [DeliveryDetails] (NOLOCK) WHERE [DeliveryID] = @DeliveryID ORDER BY [DeliveryID], [OrderID] ", False)
        If Me.cmDeliveryDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
            Me.cmDeliveryDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
        End If
        Me.cmDeliveryDetailsSelect2.SetParameter(0, Me.rowDeliveryDetails("DeliveryID"))
        Me.DeliveryDetailsSelect2 = Me.cmDeliveryDetailsSelect2.FetchData()
        RcdFound24 = 0
        Me.ScanLoadDeliverydetails()
    End Sub

    ''' <summary>
    ''' Advances the reader, stores on the command whether a record was read, and copies that
    ''' record into the fresh row.
    ''' </summary>
    Private Sub ScanNextDeliverydetails()
        Me.cmDeliveryDetailsSelect2.HasMoreRows = Me.DeliveryDetailsSelect2.Read()
        RcdFound24 = 0
        Me.ScanLoadDeliverydetails()
    End Sub
    ''' <summary>
    ''' Advances one record and sets RcdFound24 without copying any values into the current row.
    ''' </summary>
    Private Sub SkipNextDeliverydetails()
        ' N/A - Code for SkipNext and HasMoreRows
        Me.cmDeliveryDetailsSelect2.HasMoreRows = Me.DeliveryDetailsSelect2.Read()
        RcdFound24 = 0
        If Me.cmDeliveryDetailsSelect2.HasMoreRows Then
            RcdFound24 = 1
        End If
    End Sub
    ''' <summary>
    ''' Copies the current record into rowDeliveryDetails and sets RcdFound24 to 1. DeliveryID
    ''' is not copied because the row already carries it from the parent. With no record, the
    ''' flag keeps the 0 that the caller set.
    ''' </summary>
    Private Sub ScanLoadDeliverydetails()
        Me.Gx_mode = StatementType.Select
        If Me.cmDeliveryDetailsSelect2.HasMoreRows Then
            RcdFound24 = 1
            Me.rowDeliveryDetails("DeliveryPriority") = Me.dsDefault.Db.GetInt16(Me.DeliveryDetailsSelect2, 1)
            Me.rowDeliveryDetails("DeliveryInstructions") = Me.dsDefault.Db.GetString(Me.DeliveryDetailsSelect2, 2)
            Me.rowDeliveryDetails("OrderID") = Me.dsDefault.Db.GetInt32(Me.DeliveryDetailsSelect2, 3)
            ' N/A - Code needed for dynamic columns
        End If
    End Sub

    ''' <summary>
    ''' Closes the detail reader and returns its connection to the store.
    ''' </summary>
    Private Sub ScanEndDeliverydetails()
        Me.DeliveryDetailsSelect2.Close()
        Me.dsDefault.CloseConnection(connDeliveryDetailsSelect2)
    End Sub
    ''' <summary>
    ''' Called after the concurrency check and before the SQL statement. Because the statement's
    ''' parameters are read from the row afterward, changes a handler makes to the row are
    ''' written.
    ''' </summary>
    Private Sub AfterConfirmDeliverydetails()
        Me.OnDeliveryDetailsUpdating(New DeliveryDetailsEventArgs(Me.rowDeliveryDetails, Me.Gx_mode))
    End Sub
    Private Sub AddRowDeliverydetails()
        Me.DeliverySet.DeliveryDetails.AddDeliveryDetailsRow(Me.rowDeliveryDetails)
    End Sub

#End Region

#Region " LoadRowDelivery "

    ''' <summary>
    ''' GetByPrimaryKey fills rowDelivery and sets RcdFound7. Only on a match is the row added
    ''' and are its detail lines loaded; without a match the dataset gets nothing.
    ''' </summary>
    Private Sub LoadTableDelivery()
        ' N/A - W/TransactionContext (AfterStart(TransactionContext), Block and AtCompleteDB)
        ' N/A - W/BlockContext (After start(new block), Block, AtCompleteDB)
        ' N/A - Standard level Cursor defined against root table
        ' N/A - Clear required variables
        ' N/A - Bind current level keys for primary and secondary tables
        Me.GetByPrimaryKey()

        If Me.RcdFound7 = 1 Then
            Me.AddRowDelivery()
            ' N/A (Ignore Cascade Last Business Rule) - Cascade Last Business Rule
            ' N/A - Start child table fill
            Me.LoadChildDeliverydetails()
        End If
        ' N/A - W/BlockContext Load end (At Start, Block and At Complete)
        ' N/A - Aggregated Functions (AfterLoad)
        ' N/A - W/TransactionContext (AfterComplete, CommitUnitOfWork and Block)
    End Sub

    ''' <summary>
    ''' Adds the delivery row before loading its details, because CreateNewRowDeliverydetails
    ''' takes DeliveryID from rowDelivery.
    ''' </summary>
    Private Sub LoadRowDelivery()
        ' N/A - Start compute code - AfterLoad block
        Me.AddRowDelivery()
        ' N/A - Start child table Fill
        Me.LoadChildDeliverydetails()
    End Sub

    ''' <summary>
    ''' For rows that are not deleted, DeliveryDate goes through DateTimeUtil.ResetTimeObject
    ''' before the snapshots are taken. An added row's snapshot therefore holds the processed
    ''' value, while a modified row's Original version is left unchanged. Then the original
    ''' values are captured, the delete flag is set, and a deleted row is replaced by a clone of
    ''' its original values so its columns can be read.
    ''' </summary>
    Private Sub ReadRowDelivery()
        Me.Gx_mode = Deklarit.Utils.Mode.FromRowState(Me.rowDelivery.RowState)

        If Me.rowDelivery.RowState <> DataRowState.Deleted Then
            Me.rowDelivery("DeliveryDate") = DateTimeUtil.ResetTimeObject(Me.rowDelivery("DeliveryDate"))
        End If
        If Me.rowDelivery.RowState <> DataRowState.Added Then
            Me.m__DeliveryInactiveOriginal = Me.rowDelivery("DeliveryInactive", DataRowVersion.Original)
            Me.m__DeliveryDateOriginal = Me.rowDelivery("DeliveryDate", DataRowVersion.Original)
            Me.m__VehicleIDOriginal = Me.rowDelivery("VehicleID", DataRowVersion.Original)
            Me.m__EmployeeIDOriginal = Me.rowDelivery("EmployeeID", DataRowVersion.Original)
        Else
            Me.m__DeliveryInactiveOriginal = Me.rowDelivery("DeliveryInactive")
            Me.m__DeliveryDateOriginal = Me.rowDelivery("DeliveryDate")
            Me.m__VehicleIDOriginal = Me.rowDelivery("VehicleID")
            Me.m__EmployeeIDOriginal = Me.rowDelivery("EmployeeID")
        End If

        _Gxremove = Me.rowDelivery.RowState = DataRowState.Deleted
        If Me._Gxremove Then
            Me.rowDelivery = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(Me.rowDelivery), DeliveryDataSet.DeliveryRow)
        End If

        ' N/A - Testing required fields
        ' N/A - Checking data integrity foreign keys
    End Sub
    ' N/A - Code section AfterCompleteDB

    Private Sub CheckIntegrityErrorsDelivery()
        ' Runs after a foreign-key error on a delivery write. It checks Vehicle first and
        ' Employee second and throws the exception for the first parent it cannot find. When
        ' both parents exist, the general ForeignKeyNotFoundException is raised, so the method
        ' never returns normally.
        Dim connection1612 As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
        Dim HasAny1612 As ReadOnlyCommand = connection1612.GetCommand("SELECT [VehicleID] FROM [Vehicle] (NOLOCK) WHERE [VehicleID] = @VehicleID ", False)
        If HasAny1612.IDbCommand.Parameters.Count = 0 Then
            HasAny1612.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
        End If
        HasAny1612.SetParameter(0, Me.rowDelivery("VehicleID"))
        Dim dr1612 As IDataReader = HasAny1612.FetchData
        If Not HasAny1612.HasMoreRows Then
            dr1612.Close()
            Me.dsDefault.CloseConnection(connection1612)
            Throw New VehicleForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("inex"), "Vehicle"))
        End If
        dr1612.Close()
        Me.dsDefault.CloseConnection(connection1612)
        Dim connection1613 As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
        Dim HasAny1613 As ReadOnlyCommand = connection1613.GetCommand("SELECT [EmployeeID] FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If HasAny1613.IDbCommand.Parameters.Count = 0 Then
            HasAny1613.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
        End If
        HasAny1613.SetParameter(0, Me.rowDelivery("EmployeeID"))
        Dim dr1613 As IDataReader = HasAny1613.FetchData
        If Not HasAny1613.HasMoreRows Then
            dr1613.Close()
            Me.dsDefault.CloseConnection(connection1613)
            Throw New EmployeeForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("inex"), "Employee"))
        End If
        dr1613.Close()
        Me.dsDefault.CloseConnection(connection1613)
        Throw New ForeignKeyNotFoundException(Me.resourceManager.GetString("refinterror"))
    End Sub
    Private Sub GetByPrimaryKey()
        ' Reads the delivery with rowDelivery's DeliveryID through a separate read-only
        ' connection, copies every column into rowDelivery and sets RcdFound7 to 1 or 0. The
        ' reader and connection are closed on both paths.
        Dim connection1614 As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
        Dim Optimized1614 As ReadOnlyCommand = connection1614.GetCommand("SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [DeliveryID] = @DeliveryID ", False)
        If Optimized1614.IDbCommand.Parameters.Count = 0 Then
            Optimized1614.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
        End If
        Optimized1614.SetParameter(0, Me.rowDelivery("DeliveryID"))
        Dim dr1614 As IDataReader = Optimized1614.FetchData()
        If Optimized1614.HasMoreRows Then
            RcdFound7 = 1

            Me.rowDelivery("DeliveryID") = Me.dsDefault.Db.GetInt32(dr1614, 0)
            Me.rowDelivery("DeliveryInactive") = Me.dsDefault.Db.GetBoolean(dr1614, 1)
            Me.rowDelivery("DeliveryDate") = Me.dsDefault.Db.GetDateTime(dr1614, 2)
            Me.rowDelivery("VehicleID") = Me.dsDefault.Db.GetInt32(dr1614, 3)
            Me.rowDelivery("EmployeeID") = Me.dsDefault.Db.GetInt32(dr1614, 4)
            Me.sMode7 = Me.Gx_mode
            Me.Gx_mode = StatementType.Select
            Me.Gx_mode = Me.sMode7
        Else
            RcdFound7 = 0
        End If
        dr1614.Close()
        Me.dsDefault.CloseConnection(connection1614)
    End Sub

    ''' <summary>
    ''' Skipped for inserts. Otherwise it rereads the delivery with UPDLOCK inside the save
    ''' transaction and compares DeliveryInactive, DeliveryDate, VehicleID and EmployeeID with
    ''' the snapshots; the date is compared through DateTimeUtil.ObjectDateEquals. A locked row
    ''' raises DeliveryDataLockedException. A missing row or any mismatch raises
    ''' DeliveryDataChangedException. Example: the snapshot VehicleID is 5 and another user
    ''' saved 8, so the check throws before anything is written.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyDelivery()
        If Me.Gx_mode <> StatementType.Insert Then
            Dim GXsel As ReadWriteCommand = connDefault.GetCommand("SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (UPDLOCK) WHERE [DeliveryID] = @DeliveryID ", False)
            If GXsel.IDbCommand.Parameters.Count = 0 Then
                GXsel.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
            End If
            GXsel.SetParameter(0, rowDelivery("DeliveryID"))
            Dim dr166 As IDataReader = GXsel.FetchData()
            If GXsel.Locked Then
                dr166.Close()
                Throw New DeliveryDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("lock"), "Delivery"))
            End If
            Dim rsCondAnd166 As Boolean = True
            If GXsel.HasMoreRows Then
                If (Not Me.m__DeliveryInactiveOriginal.Equals(Me.dsDefault.Db.GetBoolean(dr166, 1))) OrElse (Not DateTimeUtil.ObjectDateEquals(Me.m__DeliveryDateOriginal, Me.dsDefault.Db.GetDateTime(dr166, 2))) OrElse (Not Me.m__VehicleIDOriginal.Equals(Me.dsDefault.Db.GetInt32(dr166, 3))) OrElse (Not Me.m__EmployeeIDOriginal.Equals(Me.dsDefault.Db.GetInt32(dr166, 4))) Then rsCondAnd166 = False
            Else
                rsCondAnd166 = False
            End If
            If Not rsCondAnd166 Then
                dr166.Close()
                Throw New DeliveryDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, Me.resourceManager.GetString("waschg"), "Delivery"))
            End If
            dr166.Close()
        End If
    End Sub

    ''' <summary>
    ''' The concurrency check runs first but does nothing when Gx_mode is Insert. After Updating
    ''' is raised, the row is inserted without DeliveryID, the database generates the key, and
    ''' the key is written back to the row. ProcessLevelDelivery then saves changed detail
    ''' lines, matching them against that generated key.
    ''' </summary>
    Private Sub InsertDelivery()
        Me.CheckOptimisticConcurrencyDelivery()
        ' N/A - Merge code: AutoKeyUnnecessary
        Me.AfterConfirmDelivery()
        ' N/A - Checking required before business rules
        Dim cmdprim As ReadWriteCommand
        ' SCOPE_IDENTITY in the same batch returns the identity created by this insert in this
        ' scope, as a numeric value; that is why it is read with GetDecimal and converted to
        ' Int32.
        cmdprim = Me.connDefault.GetCommand("INSERT INTO [Delivery] ([DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID]) VALUES (@DeliveryInactive, @DeliveryDate, @VehicleID, @EmployeeID); SELECT SCOPE_IDENTITY()", False)
        If cmdprim.IDbCommand.Parameters.Count = 0 Then
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryInactive", SqlDbType.Bit))
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryDate", SqlDbType.DateTime))
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
        End If
        cmdprim.ErrorMask = ErrorMask.DuplicateKey
        cmdprim.SetParameter(0, Me.rowDelivery("DeliveryInactive"))
        cmdprim.SetParameterDateObject(1, Me.rowDelivery("DeliveryDate"))
        cmdprim.SetParameter(2, Me.rowDelivery("VehicleID"))
        cmdprim.SetParameter(3, Me.rowDelivery("EmployeeID"))
        Dim dr As IDataReader = cmdprim.FetchData()
        ' The generated key is read only when neither error flag is set.
        If Not (cmdprim.ForeignKeyError OrElse cmdprim.DupKey) Then
            Me.rowDelivery.DeliveryID = Convert.ToInt32(dr.GetDecimal(0))
            dr.Close()
        End If
        ' N/A - Insert for secondary cascade parent table
        If cmdprim.DupKey Then
        End If
        ' A foreign-key error goes to CheckIntegrityErrorsDelivery, which always throws, so
        ' Updated follows only a successful insert.
        If cmdprim.ForeignKeyError Then
            Me.CheckIntegrityErrorsDelivery()
        End If

        Me.OnDeliveryUpdated(New DeliveryEventArgs(Me.rowDelivery, StatementType.Insert))
        Me.ProcessLevelDelivery()
        Me.EndLevelDelivery()
    End Sub

    ''' <summary>
    ''' Checks that the row is unchanged in the database, raises Updating, then writes all four
    ''' data columns matched by DeliveryID. Updated is raised before the delivery's changed
    ''' detail lines are saved.
    ''' </summary>
    Private Sub UpdateDelivery()
        Me.CheckOptimisticConcurrencyDelivery()
        ' N/A - Merge code: AutoKeyUnnecessary
        Me.AfterConfirmDelivery()
        ' N/A - Checking required before business rules
        Dim cmdprim As ReadWriteCommand
        cmdprim = Me.connDefault.GetCommand("UPDATE [Delivery] SET [DeliveryInactive]=@DeliveryInactive, [DeliveryDate]=@DeliveryDate, [VehicleID]=@VehicleID, [EmployeeID]=@EmployeeID  WHERE [DeliveryID] = @DeliveryID", False)
        If cmdprim.IDbCommand.Parameters.Count = 0 Then
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryInactive", SqlDbType.Bit))
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryDate", SqlDbType.DateTime))
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
        End If
        cmdprim.ErrorMask = ErrorMask.DuplicateKey
        cmdprim.SetParameter(0, Me.rowDelivery("DeliveryInactive"))
        cmdprim.SetParameterDateObject(1, Me.rowDelivery("DeliveryDate"))
        cmdprim.SetParameter(2, Me.rowDelivery("VehicleID"))
        cmdprim.SetParameter(3, Me.rowDelivery("EmployeeID"))
        cmdprim.SetParameter(4, Me.rowDelivery("DeliveryID"))
        cmdprim.ExecuteStmt()
        If cmdprim.ForeignKeyError Then
            Me.CheckIntegrityErrorsDelivery()
        End If

        Me.OnDeliveryUpdated(New DeliveryEventArgs(Me.rowDelivery, StatementType.Update))
        Me.ProcessLevelDelivery()
        Me.EndLevelDelivery()
    End Sub

    ''' <summary>
    ''' Detail lines are saved before the parent DELETE, so the deletions of this delivery's
    ''' changed lines reach the database first. Updated is raised before Delete is called on the
    ''' in-memory row, and Gx_mode is restored afterward.
    ''' </summary>
    Private Sub Delete()
        Me.Gx_mode = StatementType.Delete
        Me.CheckOptimisticConcurrencyDelivery()
        ' N/A - Delete children for secondary cascade relationship
        Me.ProcessNestedLevelDeliverydetails()
        ' N/A - Delete column for columns Security
        Me.AfterConfirmDelivery()
        ' N/A - Business Properties delete rules
        Dim cmdprim As ReadWriteCommand
        cmdprim = Me.connDefault.GetCommand("DELETE FROM [Delivery]  WHERE [DeliveryID] = @DeliveryID", False)
        If cmdprim.IDbCommand.Parameters.Count = 0 Then
            cmdprim.IDbCommand.Parameters.Add(New SqlParameter("@DeliveryID", SqlDbType.Int))
        End If
        cmdprim.ErrorMask = ErrorMask.DuplicateKey
        cmdprim.SetParameter(0, Me.rowDelivery("DeliveryID"))
        cmdprim.ExecuteStmt()
        Me.OnDeliveryUpdated(New DeliveryEventArgs(Me.rowDelivery, StatementType.Delete))
        Me.rowDelivery.Delete()

        Me.sMode7 = Me.Gx_mode
        Me.Gx_mode = StatementType.Delete
        Me.EndLevelDelivery()

        Me.Gx_mode = Me.sMode7
    End Sub

    ' N/A - Delete where children for secondary cascade relationship

    Private Sub ProcessNestedLevelDeliverydetails()
        ' Walks every detail row in the dataset and takes the changed ones whose DeliveryID
        ' matches the current delivery. Deleted rows are matched through their Original
        ' version, because their current values cannot be read. Gx_mode is set for each row
        ' before dispatch, which overwrites the parent's mode. Example: while delivery 7 is
        ' saved, changed lines for delivery 9 are passed over and wait until delivery 9 is
        ' processed.
        For Each LTableRow As DataRow In Me.DeliverySet.DeliveryDetails
            Me.rowDeliveryDetails = CType(LTableRow, DeliveryDataSet.DeliveryDetailsRow)
            If (Helpers.IsRowChanged(Me.rowDeliveryDetails)) Then
                Dim rsCondAnd24 As Boolean
                If Me.rowDeliveryDetails.RowState <> DataRowState.Deleted Then
                    rsCondAnd24 = Me.rowDeliveryDetails.DeliveryID = Me.rowDelivery.DeliveryID
                Else
                    rsCondAnd24 = Me.rowDeliveryDetails("DeliveryID", DataRowVersion.Original).Equals(Me.rowDelivery.DeliveryID)
                End If
                If rsCondAnd24 Then
                    Me.ReadRowDeliverydetails()
                    If (Me.rowDeliveryDetails.RowState = DataRowState.Added) Then
                        Me.Gx_mode = StatementType.Insert
                        Me.InsertDeliverydetails()
                    ElseIf _Gxremove21 Then
                        Me.Gx_mode = StatementType.Delete
                        Me.DeleteDeliverydetails()
                    Else
                        Me.Gx_mode = StatementType.Update
                        Me.UpdateDeliverydetails()
                    End If
                End If
                ' RowState and _Gxremovexx variables done by ReadRowXXX
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves and restores Gx_mode because the detail loop sets it for each detail row;
    ''' EndLevelDelivery then sees the parent's mode again.
    ''' </summary>
    Private Sub ProcessLevelDelivery()
        Me.sMode7 = Me.Gx_mode
        Me.ProcessNestedLevelDeliverydetails()
        Me.Gx_mode = Me.sMode7
    End Sub

    Private Sub EndLevelDelivery()
        If Me.Gx_mode <> StatementType.Insert Then
        End If
    End Sub

    ''' <summary>
    ''' With maxRows below 0, every matching row is selected. With startRow 0, TOP maxRows is
    ''' taken. Otherwise the first startRow IDs are excluded and the next maxRows are taken.
    ''' Example: startRow 20 and maxRows 10 skip the employee's first 20 IDs and return records
    ''' 21 to 30 in DeliveryID order. Only the integer counts are formatted into the SQL text;
    ''' EmployeeID stays a parameter.
    ''' </summary>
    Private Sub ScanByEmployeeID(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.connDeliverySelect5 = Me.dsDefault.GetReadOnlyConnection

        If maxRows >= 0 Then
            If startRow = 0 Then
                Me.scmdbuf = "SELECT TOP " + maxRows.ToString + "  [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ORDER BY [DeliveryID]"
            Else
                Me.scmdbuf = "SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [DeliveryID] IN ( SELECT TOP " + maxRows.ToString + " [DeliveryID]  FROM [Delivery] (NOLOCK) WHERE [EmployeeID] = @EmployeeID AND [DeliveryID] NOT IN ( SELECT TOP " + startRow.ToString + " [DeliveryID]  FROM [Delivery] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ORDER BY [DeliveryID])" + " ORDER BY [DeliveryID]) ORDER BY [DeliveryID]"
            End If
        Else
            Me.scmdbuf = "SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ORDER BY [DeliveryID] "
        End If

        Me.cmDeliverySelect5 = Me.connDeliverySelect5.GetCommand(Me.scmdbuf, False)
        If Me.cmDeliverySelect5.IDbCommand.Parameters.Count = 0 Then
            Me.cmDeliverySelect5.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
        End If
        Me.cmDeliverySelect5.SetParameter(0, Me.rowDelivery("EmployeeID"))
        Me.DeliverySelect5 = Me.cmDeliverySelect5.FetchData()

        Me.RcdFound7 = 0
        Me.ScanLoadDelivery()
    End Sub
    ''' <summary>
    ''' Same paging shapes as ScanByEmployeeID, filtered on VehicleID and bound from
    ''' rowDelivery's VehicleID.
    ''' </summary>
    Private Sub ScanByVehicleID(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.connDeliverySelect5 = Me.dsDefault.GetReadOnlyConnection

        If maxRows >= 0 Then
            If startRow = 0 Then
                Me.scmdbuf = "SELECT TOP " + maxRows.ToString + "  [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [VehicleID] = @VehicleID ORDER BY [DeliveryID]"
            Else
                Me.scmdbuf = "SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [DeliveryID] IN ( SELECT TOP " + maxRows.ToString + " [DeliveryID]  FROM [Delivery] (NOLOCK) WHERE [VehicleID] = @VehicleID AND [DeliveryID] NOT IN ( SELECT TOP " + startRow.ToString + " [DeliveryID]  FROM [Delivery] (NOLOCK) WHERE [VehicleID] = @VehicleID ORDER BY [DeliveryID])" + " ORDER BY [DeliveryID]) ORDER BY [DeliveryID]"
            End If
        Else
            Me.scmdbuf = "SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [VehicleID] = @VehicleID ORDER BY [DeliveryID] "
        End If

        Me.cmDeliverySelect5 = Me.connDeliverySelect5.GetCommand(Me.scmdbuf, False)
        If Me.cmDeliverySelect5.IDbCommand.Parameters.Count = 0 Then
            Me.cmDeliverySelect5.IDbCommand.Parameters.Add(New SqlParameter("@VehicleID", SqlDbType.Int))
        End If
        Me.cmDeliverySelect5.SetParameter(0, Me.rowDelivery("VehicleID"))
        Me.DeliverySelect5 = Me.cmDeliverySelect5.FetchData()

        Me.RcdFound7 = 0
        Me.ScanLoadDelivery()
    End Sub

    ''' <summary>
    ''' Same paging shapes over the whole table, with no filter, so no parameter is bound.
    ''' </summary>
    Private Sub ScanStartDelivery(ByVal startRow As Integer, ByVal maxRows As Integer)
        Me.connDeliverySelect5 = Me.dsDefault.GetReadOnlyConnection

        If maxRows >= 0 Then
            If startRow = 0 Then
                Me.scmdbuf = "SELECT TOP " + maxRows.ToString + "  [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) ORDER BY [DeliveryID]"
            Else
                Me.scmdbuf = "SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) WHERE [DeliveryID] IN ( SELECT TOP " + maxRows.ToString + " [DeliveryID]  FROM [Delivery] (NOLOCK) WHERE [DeliveryID] NOT IN ( SELECT TOP " + startRow.ToString + " [DeliveryID]  FROM [Delivery] (NOLOCK) ORDER BY [DeliveryID])" + " ORDER BY [DeliveryID]) ORDER BY [DeliveryID]"
            End If
        Else
            Me.scmdbuf = "SELECT [DeliveryID], [DeliveryInactive], [DeliveryDate], [VehicleID], [EmployeeID] FROM [Delivery] (NOLOCK) ORDER BY [DeliveryID] "
        End If

        Me.cmDeliverySelect5 = Me.connDeliverySelect5.GetCommand(Me.scmdbuf, False)
        Me.DeliverySelect5 = Me.cmDeliverySelect5.FetchData()

        Me.RcdFound7 = 0
        Me.ScanLoadDelivery()
    End Sub

    ''' <summary>
    ''' Advances the delivery reader, stores on the command whether a record was read, and
    ''' copies that record into the new row.
    ''' </summary>
    Private Sub ScanNextDelivery()
        Me.cmDeliverySelect5.HasMoreRows = Me.DeliverySelect5.Read()
        Me.RcdFound7 = 0
        Me.ScanLoadDelivery()
    End Sub

    ''' <summary>
    ''' Copies the current delivery record into rowDelivery and sets RcdFound7 to 1. With no
    ''' record, rowDelivery is left as it was and the flag keeps the caller's 0.
    ''' </summary>
    Private Sub ScanLoadDelivery()
        Me.Gx_mode = StatementType.Select
        If Me.cmDeliverySelect5.HasMoreRows Then
            RcdFound7 = 1
            Me.rowDelivery("DeliveryID") = Me.dsDefault.Db.GetInt32(Me.DeliverySelect5, 0)
            Me.rowDelivery("DeliveryInactive") = Me.dsDefault.Db.GetBoolean(Me.DeliverySelect5, 1)
            Me.rowDelivery("DeliveryDate") = Me.dsDefault.Db.GetDateTime(Me.DeliverySelect5, 2)
            Me.rowDelivery("VehicleID") = Me.dsDefault.Db.GetInt32(Me.DeliverySelect5, 3)
            Me.rowDelivery("EmployeeID") = Me.dsDefault.Db.GetInt32(Me.DeliverySelect5, 4)
        End If
    End Sub

    ''' <summary>
    ''' Closes the delivery reader and returns its connection.
    ''' </summary>
    Private Sub ScanEndDelivery()
        Me.DeliverySelect5.Close()
        Me.dsDefault.CloseConnection(connDeliverySelect5)
    End Sub

    ''' <summary>
    ''' Raised after the concurrency check and before the statement's parameters are read, so a
    ''' handler can still change the values that are written.
    ''' </summary>
    Private Sub AfterConfirmDelivery()
        Me.OnDeliveryUpdating(New DeliveryEventArgs(Me.rowDelivery, Me.Gx_mode))
    End Sub

    ''' <summary>
    ''' Creates a detached row from the Delivery table; it enters the table only through
    ''' AddRowDelivery.
    ''' </summary>
    Private Sub CreateNewRowDelivery()
        Me.rowDelivery = Me.DeliverySet.Delivery.NewDeliveryRow
    End Sub

    ''' <summary>
    ''' Starts from a fresh row because the unfiltered scan binds no parameter from it.
    ''' </summary>
    Private Sub LoadChildDelivery(ByVal startRow As Integer, ByVal maxRows As Integer)

        Me.CreateNewRowDelivery()

        Me.ScanStartDelivery(startRow, maxRows)

        Me.LoadDataDelivery(maxRows)

    End Sub

    ''' <summary>
    ''' BeginLoadData pauses notifications, index upkeep and constraint checks on both tables
    ''' until EndLoadData, which checks the constraints again. The loop adds rows until the
    ''' reader runs out or count reaches maxRows. Example: with maxRows 2 and three records, it
    ''' adds two and stops. With -1, count never equals maxRows, so it reads to the end. The row
    ''' created after the last record is never added.
    ''' </summary>
    Private Sub LoadDataDelivery(ByVal maxRows As Integer)
        Dim count As Integer

        ' Child root table is join level
        Me.DeliverySet.DeliveryDetails.BeginLoadData()
        Me.DeliverySet.Delivery.BeginLoadData()
        count = 0

        If (Me.RcdFound7 <> 0) Then
            ' Copies the current record into rowDelivery again; the scan routine already did
            ' this once.
            Me.ScanLoadDelivery()
            Do While Me.RcdFound7 <> 0 AndAlso count <> maxRows
                count += 1

                Me.LoadRowDelivery()

                Me.CreateNewRowDelivery()
                Me.ScanNextDelivery()
            Loop
        End If
        Me.ScanEndDelivery()

        Me.DeliverySet.DeliveryDetails.EndLoadData()
        Me.DeliverySet.Delivery.EndLoadData()
    End Sub

    ''' <summary>
    ''' Loads a vehicle's deliveries, reusing rowDelivery, whose VehicleID the caller set as the
    ''' query parameter.
    ''' </summary>
    Private Sub LoadByVehicleID(ByVal startRow As Integer, ByVal maxRows As Integer)

        Me.ScanByVehicleID(startRow, maxRows)
        Me.LoadDataDelivery(maxRows)

    End Sub
    ''' <summary>
    ''' Loads an employee's deliveries, reusing rowDelivery, whose EmployeeID the caller set as
    ''' the query parameter.
    ''' </summary>
    Private Sub LoadByEmployeeID(ByVal startRow As Integer, ByVal maxRows As Integer)

        Me.ScanByEmployeeID(startRow, maxRows)
        Me.LoadDataDelivery(maxRows)

    End Sub

#End Region

#Region " LoadRowDeliverydetails "

    ''' <summary>
    ''' Each new detail row takes the current delivery's DeliveryID, which both binds the scan
    ''' parameter and links the loaded lines to their parent.
    ''' </summary>
    Private Sub CreateNewRowDeliverydetails()
        Me.rowDeliveryDetails = Me.DeliverySet.DeliveryDetails.NewDeliveryDetailsRow
        Me.rowDeliveryDetails.DeliveryID = Me.rowDelivery.DeliveryID
    End Sub

    ''' <summary>
    ''' Detail lines are loaded for each delivery while the delivery reader stays open, through
    ''' the detail scan's own connection.
    ''' </summary>
    Private Sub LoadChildDeliverydetails()

        Me.CreateNewRowDeliverydetails()

        Me.ScanStartDeliverydetails()

        Me.LoadDataDeliverydetails()

    End Sub

    ''' <summary>
    ''' Adds each scanned detail row, creates the next one and advances the reader; the reader
    ''' and connection are then closed. The row created after the last record stays detached.
    ''' </summary>
    Private Sub LoadDataDeliverydetails()
        Do While Me.RcdFound24 <> 0
            Me.LoadRowDeliverydetails()
            Me.CreateNewRowDeliverydetails()
            Me.ScanNextDeliverydetails()
        Loop
        Me.ScanEndDeliverydetails()

    End Sub
    ''' <summary>
    ''' Adds the current delivery row to the dataset's Delivery table.
    ''' </summary>
    Private Sub AddRowDelivery()
        Me.DeliverySet.Delivery.AddDeliveryRow(Me.rowDelivery)
    End Sub

#End Region


    ''' <summary>
    ''' Raised once for each detail row after its INSERT, UPDATE or DELETE has run, carrying the
    ''' row and the statement type.
    ''' </summary>
    Public Event DeliveryDetailsUpdated As DeliveryDetailsUpdateEventHandler
    ''' <summary>
    ''' Tests the backing delegate field that Visual Basic creates for the event, so the event
    ''' is raised only when at least one handler is attached.
    ''' </summary>
    Private Sub OnDeliveryDetailsUpdated(ByVal e As DeliveryDataAdapter.DeliveryDetailsEventArgs)
        If (Not DeliveryDetailsUpdatedEvent Is Nothing) Then
            RaiseEvent DeliveryDetailsUpdated(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Raised before each detail row's statement and after its concurrency check; the statement
    ''' type is taken from Gx_mode.
    ''' </summary>
    Public Event DeliveryDetailsUpdating As DeliveryDetailsUpdateEventHandler
    Private Sub OnDeliveryDetailsUpdating(ByVal e As DeliveryDataAdapter.DeliveryDetailsEventArgs)
        If (Not DeliveryDetailsUpdatingEvent Is Nothing) Then
            RaiseEvent DeliveryDetailsUpdating(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Raised once for each delivery row after its own statement has run; for inserts and
    ''' updates this comes before its detail lines are saved.
    ''' </summary>
    Public Event DeliveryUpdated As DeliveryUpdateEventHandler
    Private Sub OnDeliveryUpdated(ByVal e As DeliveryDataAdapter.DeliveryEventArgs)
        If (Not DeliveryUpdatedEvent Is Nothing) Then
            RaiseEvent DeliveryUpdated(Me, e)
        End If
    End Sub

    ''' <summary>
    ''' Raised before each delivery row's statement, after its concurrency check.
    ''' </summary>
    Public Event DeliveryUpdating As DeliveryUpdateEventHandler
    Private Sub OnDeliveryUpdating(ByVal e As DeliveryDataAdapter.DeliveryEventArgs)
        If (Not DeliveryUpdatingEvent Is Nothing) Then
            RaiseEvent DeliveryUpdating(Me, e)
        End If
    End Sub

#Region " Class Members "

    ''' <summary>
    ''' Disposes the call's data store. The adapter cannot reach the database again until
    ''' InitializeMembers creates a new store.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Resets the found flags, delete flags and SQL buffer, and gives each snapshot field its
    ''' own New Object, which equals no database value. When no transaction is set, it takes one
    ''' from the thread's "_Deklarit_Transaction" data slot, so code on the same thread can
    ''' enroll the adapter in its transaction by storing it there.
    ''' </summary>
    Private Sub Initialize()
        Me.resourceManager = Deklarit.Utils.ResourceManager.Instance
        Me.RcdFound7 = 0
        Me._Gxremove = False
        Me.m__DeliveryPriorityOriginal = New Object
        Me.m__DeliveryInstructionsOriginal = New Object
        Me._Gxremove21 = False
        Me.RcdFound24 = 0
        Me.m__DeliveryInactiveOriginal = New Object
        Me.m__DeliveryDateOriginal = New Object
        Me.m__VehicleIDOriginal = New Object
        Me.m__EmployeeIDOriginal = New Object
        Me.scmdbuf = ""

        If Me.Transaction Is Nothing Then
            ' No walkthrough
            Me.Transaction = Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction"))
        End If
    End Sub

#End Region

#Region " DeliveryEventArgs "

    ''' <summary>
    ''' Carries the detail row and the statement type to DeliveryDetailsUpdating and
    ''' DeliveryDetailsUpdated handlers. Row can be replaced through its setter, while the
    ''' statement type is read-only.
    ''' </summary>
    Public Class DeliveryDetailsEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Public backing fields, readable and writable directly as well as through the
        ''' properties.
        ''' </summary>
        Public _statementType As StatementType
        Public _dataRow As DeliveryDataSet.DeliveryDetailsRow

        Public Sub New(ByVal row As DeliveryDataSet.DeliveryDetailsRow, ByVal statementType As StatementType)
            Me._dataRow = row
            Me._statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return Me._statementType
            End Get
        End Property

        Public Property Row() As DeliveryDataSet.DeliveryDetailsRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As DeliveryDataSet.DeliveryDetailsRow)
                Me._dataRow = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the delivery row and the statement type to DeliveryUpdating and DeliveryUpdated
    ''' handlers. For deletes, the row passed is the clone of the original values.
    ''' </summary>
    Public Class DeliveryEventArgs
        Inherits EventArgs

        Public _statementType As StatementType
        Public _dataRow As DeliveryDataSet.DeliveryRow

        Public Sub New(ByVal row As DeliveryDataSet.DeliveryRow, ByVal statementType As StatementType)
            Me._dataRow = row
            Me._statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return Me._statementType
            End Get
        End Property

        Public Property Row() As DeliveryDataSet.DeliveryRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As DeliveryDataSet.DeliveryRow)
                Me._dataRow = Value
            End Set
        End Property
    End Class

#End Region

#Region " Exception Classes "

    ''' <summary>
    ''' Thrown by Fill when no delivery has the requested key. The protected constructor that
    ''' takes SerializationInfo lets the exception be deserialized when it crosses an
    ''' application-domain or remoting boundary.
    ''' </summary>
    <Serializable()> _
    Public Class DeliveryNotFoundException
        Inherits DataNotFoundException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when a detail line refers to an OrderID that has no row in Orders.
    ''' </summary>
    <Serializable()> _
    Public Class OrdersForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Nested class with the same name as Deklarit's base type. Inside this adapter, an
    ''' unqualified ForeignKeyNotFoundException means this class, and it is raised when the
    ''' referenced parents exist.
    ''' </summary>
    <Serializable()> _
    Public Class ForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when the detail concurrency check finds the row locked.
    ''' </summary>
    <Serializable()> _
    Public Class DeliveryDetailsDataLockedException
        Inherits DataLockedException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when a detail row is missing or its priority or instructions no longer match the
    ''' snapshot.
    ''' </summary>
    <Serializable()> _
    Public Class DeliveryDetailsDataChangedException
        Inherits DataChangedException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when an insert hits an existing DeliveryID and OrderID pair.
    ''' </summary>
    <Serializable()> _
    Public Class DeliveryDetailsDuplicateKeyException
        Inherits DuplicateKeyException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when a delivery refers to a VehicleID that has no row in Vehicle.
    ''' </summary>
    <Serializable()> _
    Public Class VehicleForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when a delivery refers to an EmployeeID that has no row in Employee.
    ''' </summary>
    <Serializable()> _
    Public Class EmployeeForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when the delivery concurrency check finds the row locked.
    ''' </summary>
    <Serializable()> _
    Public Class DeliveryDataLockedException
        Inherits DataLockedException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown when a delivery row is missing or any compared column differs from its snapshot.
    ''' </summary>
    <Serializable()> _
    Public Class DeliveryDataChangedException
        Inherits DataChangedException

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
            ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

#End Region

    ''' <summary>
    ''' Handler signature for both detail events; the sender is the adapter instance.
    ''' </summary>
    Public Delegate Sub DeliveryDetailsUpdateEventHandler(ByVal sender As Object, ByVal e As DeliveryDataAdapter.DeliveryDetailsEventArgs)
    ''' <summary>
    ''' Handler signature for both delivery events; the sender is the adapter instance.
    ''' </summary>
    Public Delegate Sub DeliveryUpdateEventHandler(ByVal sender As Object, ByVal e As DeliveryDataAdapter.DeliveryEventArgs)

End Class

''' <summary>
''' What callers reach on DeliveryDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IDeliveryDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As System.Data.IDbTransaction
  Overloads Property MissingMappingAction() As MissingMappingAction
  Overloads Property MissingSchemaAction() As MissingSchemaAction
  Overloads ReadOnly Property TableMappings() As ITableMappingCollection
  Overloads Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As SchemaType) As System.Data.DataTable()
  Function FillByDeliveryID(ByVal dataSet As DeliveryDataSet, ByVal deliveryID As Integer) As Boolean
  Overloads Function Fill(ByVal dataSet As DeliveryDataSet, ByVal deliveryID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DeliveryDataSet) As Integer
  Function FillByEmployeeID(ByVal dataSet As DeliveryDataSet, ByVal employeeID As Integer) As Integer
  Function FillPageByEmployeeID(ByVal dataSet As DeliveryDataSet, ByVal employeeID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCountByEmployeeID(ByVal employeeID As Integer) As Integer
  Function FillByVehicleID(ByVal dataSet As DeliveryDataSet, ByVal vehicleID As Integer) As Integer
  Function FillPageByVehicleID(ByVal dataSet As DeliveryDataSet, ByVal vehicleID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCountByVehicleID(ByVal vehicleID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As DeliveryDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount() As Integer
  Overloads Function GetFillParameters() As System.Data.IDataParameter()
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
