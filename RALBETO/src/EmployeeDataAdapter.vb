' Moves rows of the Employee table between SQL Server and a typed EmployeeDataSet. Fill methods
' read one employee by key, all employees, or those matching a security level or position,
' optionally one page at a time; count methods return row totals; Update writes added, modified
' and deleted rows inside one transaction. The methods that reach the database begin with
' InitializeMembers, which builds a fresh data store and resets state, and end with Cleanup in a
' Finally. In between they work through the shared fields rowEmployee, RcdFound10 and Gx_mode, and
' scans run ScanStart or ScanBy, then ScanLoad, ScanNext and ScanEnd over the one reader held in
' EmployeeSelect5. Inserts and updates check the referenced position and security level, updates
' and deletes re-read the stored row under an update lock to compare it with the original values,
' and every write raises EmployeeUpdating before its statement and EmployeeUpdated after it.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text
Imports System.Threading
Imports System.Runtime.Serialization
''' <summary>
''' Inherits MarshalByRefObject, so an instance can be used by reference across application domain
''' boundaries. Most state lives in instance fields that each public call resets, so one instance
''' must not serve two calls at the same time.
''' </summary>
Public Class EmployeeDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter, IEmployeeDataAdapter
    ''' <summary>
    ''' Typed set the current call reads into or writes from; each fill and Update replaces it with
    ''' the caller's set.
    ''' </summary>
    Public EmployeeSet As EmployeeDataSet
    ''' <summary>
    ''' Backing field of Transaction; Update binds its read-write connection to it, and Initialize
    ''' fills it from the thread slot when it is Nothing.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Row the current step works on: the seed row carrying a lookup key, the row a scan is
    ''' filling, or the row Update is writing. Most private methods read and write this field rather
    ''' than taking parameters.
    ''' </summary>
    Public rowEmployee As EmployeeDataSet.EmployeeRow
    ''' <summary>
    ''' When set and its first value is not Nothing, Fill(EmployeeDataSet) loads only the employee
    ''' with that ID instead of all rows; GetFillParameters creates it on first call.
    ''' </summary>
    Public fillDataParameters As SqlParameter()
    ''' <summary>
    ''' Raised after each insert, update or delete statement has run, with the row and its
    ''' StatementType.
    ''' </summary>
    Public Event EmployeeUpdated As EmployeeUpdateEventHandler
    ''' <summary>
    ''' Raised through AfterConfirmEmployee before each write statement is sent, with the mode held
    ''' in Gx_mode.
    ''' </summary>
    Public Event EmployeeUpdating As EmployeeUpdateEventHandler


    ''' <summary>
    ''' 1 when the last key read or scan step found a row, 0 otherwise; FillByEmployeeID,
    ''' LoadTableEmployee and LoadDataEmployee branch on it.
    ''' </summary>
    Private RcdFound10 As Short
    ''' <summary>
    ''' SQL text the scan methods build from their paging arguments.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' True while Update handles a row whose RowState is Deleted; ReadRowEmployee sets it.
    ''' </summary>
    Private _Gxremove As Boolean
    ''' <summary>
    ''' Carries a mismatch found in one comparison block of CheckOptimisticConcurrencyEmployee into
    ''' the next block.
    ''' </summary>
    Private _Condition As Boolean


    ''' <summary>
    ''' Built anew by InitializeMembers and disposed by Cleanup, so each public call works on its
    ''' own store.
    ''' </summary>
    Private dsDefault As Deklarit.Data.DataStore
    Private resourceManager As System.Resources.ResourceManager
    ''' <summary>
    ''' Connection, command and reader for the two filtered COUNT queries.
    ''' </summary>
    Private connEmployeeSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmEmployeeSelect1 As Deklarit.Data.ReadOnlyCommand
    Private EmployeeSelect1 As IDataReader
    ''' <summary>
    ''' Connection, command and reader for the unfiltered COUNT query.
    ''' </summary>
    Private connEmployeeSelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmEmployeeSelect2 As Deklarit.Data.ReadOnlyCommand
    Private EmployeeSelect2 As IDataReader
    ''' <summary>
    ''' Read-write connection for Update; the locking reads and the insert, update and delete
    ''' statements all run on it, so they share the one transaction begun on it.
    ''' </summary>
    Private connDefault As Deklarit.Data.ReadWriteConnection
    ''' <summary>
    ''' Scan connection, command and reader; they stay open from ScanStart or ScanBy until
    ''' ScanEndEmployee closes them.
    ''' </summary>
    Private connEmployeeSelect5 As Deklarit.Data.ReadOnlyConnection
    Private cmEmployeeSelect5 As Deklarit.Data.ReadOnlyCommand
    Private EmployeeSelect5 As IDataReader

    ''' <summary>
    ''' Gx_mode is the StatementType of the row in progress; sMode10 saves it while a different mode
    ''' is set for a moment.
    ''' </summary>
    Dim Gx_mode, sMode10 As StatementType
    ''' <summary>
    ''' Original column values of the row being written, captured by ReadRowEmployee and compared
    ''' with the stored row by CheckOptimisticConcurrencyEmployee.
    ''' </summary>
    Dim m__EmployeeMasterOriginal As Object
    Dim m__EmployeeCodeOriginal As Object
    Dim m__EmployeePasswordOriginal As Object
    Dim m__EmployeeFirstNameOriginal As Object
    Dim m__EmployeeLastNameOriginal As Object
    Dim m__EmployeePhoneOriginal As Object
    Dim m__EmployeeNoteOriginal As Object
    Dim m__EmployeeDomainUserOriginal As Object
    Dim m__EmployeeInactiveOriginal As Object
    Dim m__EmployeePositionIDOriginal As Object
    Dim m__SecurityLevelIDOriginal As Object
    ''' <summary>
    ''' Must run before any database access: it resets per-call state through Initialize and builds
    ''' the data store on the configured SQL Server connection string. Most entry points then
    ''' replace the fresh EmployeeSet made here with the caller's set.
    ''' </summary>
    Private Sub InitializeMembers()
        EmployeeSet = New EmployeeDataSet()
        Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    End Sub

    ''' <summary>
    ''' Setting this before Update makes the writes join the given transaction; when it is left
    ''' Nothing, Initialize looks in the thread's data slot.
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter always reports Passthrough and the setter discards its value, so column mapping
    ''' cannot be changed on this adapter.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' The getter always reports Ignore and the setter discards its value.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property
    ''' <summary>
    ''' Each get builds a new empty collection, so mappings added to the returned object are not
    ''' seen by a later get.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Dim dm As New System.Data.Common.DataTableMappingCollection()
            Return dm
        End Get
    End Property

    ''' <summary>
    ''' Returns the tables already in the data set, in the order of its Tables collection;
    ''' schemaType is not read and nothing is fetched from the database. An empty set gives a
    ''' zero-length array, because the upper bound Count - 1 is -1.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        Dim dataTables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(dataTables, 0)

        Return dataTables
    End Function

    ''' <summary>
    ''' Uses the EmployeeID column of the record, converted with CInt; a DBNull there fails the
    ''' conversion, and an unknown ID raises EmployeeNotFoundException through the key overload.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As EmployeeDataSet, ByVal dataRecord As IDataRecord) As Integer

        Return Fill(dataSet, CInt(dataRecord("EmployeeID")))

    End Function
    ''' <summary>
    ''' Same as the IDataRecord overload, reading the key from a DataRow.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As EmployeeDataSet, ByVal dataRecord As DataRow) As Integer

        Return Fill(dataSet, CInt(dataRecord("EmployeeID")))

    End Function

    ''' <summary>
    ''' Seeds a new row with the key, and LoadTableEmployee fills it and adds it to the table only
    ''' when a stored row matches. AcceptChanges then marks that row Unchanged, so a later Update
    ''' does not insert it again. When no row matches, the method returns False and the table is
    ''' untouched; Cleanup runs even if the read throws.
    ''' </summary>
    Public Overridable Function FillByEmployeeID(ByVal dataSet As EmployeeDataSet, ByVal employeeID As Int32) As Boolean
        InitializeMembers()
        EmployeeSet = dataSet
        rowEmployee = EmployeeSet.Employee.NewEmployeeRow()
        rowEmployee.EmployeeID = employeeID
        Try
            LoadTableEmployee()
            If RcdFound10 = 1 Then
                rowEmployee.AcceptChanges()
            End If
        Finally
            Cleanup()
        End Try
        If RcdFound10 = 0 Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Turns a False from FillByEmployeeID into EmployeeNotFoundException; on success it returns 1,
    ''' the one row loaded.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As EmployeeDataSet, ByVal employeeID As Int32) As Integer
        If Not FillByEmployeeID(dataSet, employeeID) Then
            ' The message text comes from the resource key, with the table name filled into its
            ' placeholder.
            Throw New EmployeeNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Employee"))
        End If

        Return 1
    End Function

    ''' <summary>
    ''' With a fill parameter value present, loads that one employee by ID; otherwise loads every
    ''' employee.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As EmployeeDataSet) As Integer

        If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
            ' The value goes through ToString and Integer.Parse, so a boxed 42 and the string "42"
            ' both give ID 42; text that is not an integer throws FormatException.
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Try
                InitializeMembers()
                EmployeeSet = dataSet
                ' Counting before and after makes the result the number of rows this call added:
                ' with 3 rows already present and 5 loaded, Count is 8 and the method returns 8 -
                ' 3 = 5.
                Dim rowsBefore As Integer = dataSet.Employee.Rows.Count
                ' Start row 0 with maxRows -1 selects the unpaged query and lets LoadDataEmployee
                ' read to the end.
                LoadChildEmployee(0, -1)
                dataSet.AcceptChanges()
                Return dataSet.Employee.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If

        Return 0
    End Function

    ''' <summary>
    ''' The seed row carries the filter because ScanBySecurityLevelID reads its parameter from
    ''' rowEmployee; when anything matches, that same row receives the first result and becomes the
    ''' first row added. The method returns 0 whatever number of rows was loaded.
    ''' </summary>
    Public Overridable Function FillBySecurityLevelID(ByVal dataSet As EmployeeDataSet, _
                    ByVal securityLevelID As Int32) As Integer
        InitializeMembers()
        EmployeeSet = dataSet
        rowEmployee = EmployeeSet.Employee.NewEmployeeRow()
        rowEmployee.SecurityLevelID = securityLevelID
        Try
            LoadBySecurityLevelID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Paged form: skips the first startRow matching employees in EmployeeID order and loads at
    ''' most maxRows of the rest, so startRow 20 and maxRows 10 give the 21st to 30th matches. A
    ''' negative maxRows loads every match and startRow is then not used.
    ''' </summary>
    Public Overridable Function FillPageBySecurityLevelID(ByVal dataSet As EmployeeDataSet, _
                    ByVal securityLevelID As Int32, _
                    ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        EmployeeSet = dataSet
        rowEmployee = EmployeeSet.Employee.NewEmployeeRow()
        rowEmployee.SecurityLevelID = securityLevelID
        Try
            LoadBySecurityLevelID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Opens its own store for the count and disposes it in the Finally even when the query throws.
    ''' </summary>
    Public Overridable Function GetRecordCountBySecurityLevelID(ByVal securityLevelID As Int32) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountBySecurityLevelID(securityLevelID)
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Runs COUNT(*) with the ID bound as an Int parameter and reads the total from column 0 of the
    ''' row FetchData positions on, with no Read call; a null there is read as 0.
    ''' </summary>
    Private Function GetInternalRecordCountBySecurityLevelID(ByVal securityLevelID As Int32) As Integer

        Dim recordCount As Integer

        connEmployeeSelect1 = dsDefault.GetReadOnlyConnection()
        cmEmployeeSelect1 = connEmployeeSelect1.GetCommand( _
                "SELECT COUNT(*) FROM [Employee] (NOLOCK) WHERE [SecurityLevelID] = @SecurityLevelID ", False)
        ' The parameter is added only to a command that has none, so a command returned with its
        ' list already built does not get a second copy; SetParameter then binds by position 0.
        If cmEmployeeSelect1.IDbCommand.Parameters.Count = 0 Then

            cmEmployeeSelect1.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))

        End If
        cmEmployeeSelect1.SetParameter(0, securityLevelID)
        EmployeeSelect1 = cmEmployeeSelect1.FetchData()

        If EmployeeSelect1.IsDBNull(0) Then

            recordCount = 0

        Else

            recordCount = EmployeeSelect1.GetInt32(0)

        End If
        EmployeeSelect1.Close()
        dsDefault.CloseConnection(connEmployeeSelect1)

        Return recordCount


    End Function

    ''' <summary>
    ''' Same pattern as FillBySecurityLevelID, filtering on EmployeePositionID: the seed row carries
    ''' the filter and becomes the first loaded row, and the result is 0.
    ''' </summary>
    Public Overridable Function FillByEmployeePositionID(ByVal dataSet As EmployeeDataSet, _
                    ByVal employeePositionID As Int32) As Integer
        InitializeMembers()
        EmployeeSet = dataSet
        rowEmployee = EmployeeSet.Employee.NewEmployeeRow()
        rowEmployee.EmployeePositionID = employeePositionID
        Try
            LoadByEmployeePositionID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Paged form of FillByEmployeePositionID; startRow and maxRows work as in
    ''' FillPageBySecurityLevelID.
    ''' </summary>
    Public Overridable Function FillPageByEmployeePositionID(ByVal dataSet As EmployeeDataSet, _
                    ByVal employeePositionID As Int32, _
                    ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        EmployeeSet = dataSet
        rowEmployee = EmployeeSet.Employee.NewEmployeeRow()
        rowEmployee.EmployeePositionID = employeePositionID
        Try
            LoadByEmployeePositionID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Opens its own store for the count and disposes it in the Finally.
    ''' </summary>
    Public Overridable Function GetRecordCountByEmployeePositionID(ByVal employeePositionID As Int32) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountByEmployeePositionID(employeePositionID)
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' COUNT(*) of the employees with the given position, read from column 0, with a null read as
    ''' 0.
    ''' </summary>
    Private Function GetInternalRecordCountByEmployeePositionID(ByVal employeePositionID As Int32) As Integer

        Dim recordCount As Integer

        connEmployeeSelect1 = dsDefault.GetReadOnlyConnection()
        cmEmployeeSelect1 = connEmployeeSelect1.GetCommand( _
                "SELECT COUNT(*) FROM [Employee] (NOLOCK) WHERE [EmployeePositionID] = @EmployeePositionID ", False)
        If cmEmployeeSelect1.IDbCommand.Parameters.Count = 0 Then

            cmEmployeeSelect1.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))

        End If
        cmEmployeeSelect1.SetParameter(0, employeePositionID)
        EmployeeSelect1 = cmEmployeeSelect1.FetchData()

        If EmployeeSelect1.IsDBNull(0) Then

            recordCount = 0

        Else

            recordCount = EmployeeSelect1.GetInt32(0)

        End If
        EmployeeSelect1.Close()
        dsDefault.CloseConnection(connEmployeeSelect1)

        Return recordCount


    End Function

    ''' <summary>
    ''' A typed set is filled directly. Any other DataSet gets a temporary EmployeeDataSet that is
    ''' filled and then merged in, so the target gains the Employee rows and their schema; the count
    ''' returned is the number of rows loaded into the temporary set.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IEmployeeDataAdapter.Fill, IDataAdapter.Fill
        EmployeeSet = TryCast(dataSet, EmployeeDataSet)
        If Not EmployeeSet Is Nothing Then
            Return Fill(EmployeeSet)
        End If

        EmployeeSet = New EmployeeDataSet()
        Dim rowsLoaded As Integer = Fill(EmployeeSet)
        dataSet.Merge(EmployeeSet)
        Return rowsLoaded
    End Function

    ''' <summary>
    ''' Loads all employees in EmployeeID order one page at a time: startRow rows are skipped and up
    ''' to maxRows loaded, or all rows when maxRows is negative. Returns 0 rather than the number of
    ''' rows loaded.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As EmployeeDataSet, _
            ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IEmployeeDataAdapter.FillPage
        InitializeMembers()
        EmployeeSet = dataSet
        Try
            LoadChildEmployee(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Total number of employee rows, read on a store that is disposed in the Finally.
    ''' </summary>
    Public Overridable Function GetRecordCount() As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCount()
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered COUNT(*) on its own read-only connection; a null result is read as 0.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer

        Dim recordCount As Integer

        connEmployeeSelect2 = dsDefault.GetReadOnlyConnection()
        cmEmployeeSelect2 = connEmployeeSelect2.GetCommand("SELECT COUNT(*) FROM [Employee] (NOLOCK) ", False)
        EmployeeSelect2 = cmEmployeeSelect2.FetchData()

        If EmployeeSelect2.IsDBNull(0) Then

            recordCount = 0

        Else

            recordCount = EmployeeSelect2.GetInt32(0)

        End If
        EmployeeSelect2.Close()
        dsDefault.CloseConnection(connEmployeeSelect2)

        Return recordCount


    End Function

    ''' <summary>
    ''' Creates a single Int parameter named EmployeeID on first call and returns the same array
    ''' afterwards; a caller that sets its Value makes Fill(EmployeeDataSet) load only that
    ''' employee.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim parameterEmployeeID As SqlParameter
            parameterEmployeeID = New SqlParameter("EmployeeID", SqlDbType.Int)

            Me.fillDataParameters = New SqlParameter() {parameterEmployeeID}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Writes each changed Employee row in table order inside one transaction on connDefault: added
    ''' rows are inserted, deleted rows deleted and all others updated. Any exception rolls back
    ''' every statement already run in the call and is thrown again; on success the transaction is
    ''' committed and AcceptChanges clears the row states. Returns 0 whatever the number of rows
    ''' written.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IEmployeeDataAdapter.Update, IDataAdapter.Update
        ' CType throws InvalidCastException for a DataSet that is not an EmployeeDataSet, before
        ' any store exists; a Nothing argument passes the cast and reaches the ArgumentException
        ' branch below.
        Dim typedSet As EmployeeDataSet = CType(dataSet, EmployeeDataSet)
        InitializeMembers()
        ' The connection is bound to daCurrentTransaction, which Initialize may have taken from
        ' the thread slot.
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)
        EmployeeSet = typedSet
        If Not EmployeeSet Is Nothing Then
            Try
                connDefault.BeginTransaction()
                Dim rowObject As EmployeeDataSet.EmployeeRow
                For Each rowObject In EmployeeSet.Employee
                    rowEmployee = rowObject
                    ' Unchanged rows are skipped. ReadRowEmployee must run before the branch,
                    ' because it sets Gx_mode, the original-value snapshot and _Gxremove, and
                    ' swaps a deleted row for a row built from its original values.
                    If Deklarit.Data.Helpers.IsRowChanged(rowEmployee) Then
                        Me.ReadRowEmployee()
                        If rowEmployee.RowState = DataRowState.Added Then
                            InsertEmployee()
                        ElseIf _Gxremove Then
                            Me.Delete()
                        Else
                            Me.UpdateEmployee()
                        End If
                    End If
                Next
                connDefault.Commit()
                ' Runs only after Commit succeeds, so if the commit throws, the rows keep their
                ' states and the set can be sent again.
                dataSet.AcceptChanges()
            Catch ex As Exception
                connDefault.Rollback()
                Throw ex
            Finally
                Cleanup()
            End Try
        Else
            Cleanup()
            Throw New System.ArgumentException(resourceManager.GetString("nulldset"))
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Reads the row by key into rowEmployee and adds it to the table only when found, so a missing
    ''' key leaves the table unchanged.
    ''' </summary>
    Private Sub LoadTableEmployee()
        Me.GetByPrimaryKey()
        If RcdFound10 = 1 Then
            AddRowEmployee()
        End If
    End Sub
    ''' <summary>
    ''' Adds the row the scan has just filled; LoadDataEmployee calls this before it creates the
    ''' next row.
    ''' </summary>
    Private Sub LoadRowEmployee()
        Me.AddRowEmployee()

    End Sub
    ''' <summary>
    ''' Prepares rowEmployee for writing. A row that is not Added has its snapshot taken from the
    ''' Original version, the values the database should still hold; an Added row has no Original
    ''' version, so its current values are taken instead.
    ''' </summary>
    Private Sub ReadRowEmployee()
        ' Gx_mode is derived from the row state by a helper and later handed to EmployeeUpdating
        ' and tested by the concurrency check.
        Gx_mode = Deklarit.Utils.Mode.FromRowState(rowEmployee.RowState)
        If Not (rowEmployee.RowState = DataRowState.Added) Then
            m__EmployeeMasterOriginal = rowEmployee("EmployeeMaster", DataRowVersion.Original)
            m__EmployeeCodeOriginal = rowEmployee("EmployeeCode", DataRowVersion.Original)
            m__EmployeePasswordOriginal = rowEmployee("EmployeePassword", DataRowVersion.Original)
            m__EmployeeFirstNameOriginal = rowEmployee("EmployeeFirstName", DataRowVersion.Original)
            m__EmployeeLastNameOriginal = rowEmployee("EmployeeLastName", DataRowVersion.Original)
            m__EmployeePhoneOriginal = rowEmployee("EmployeePhone", DataRowVersion.Original)
            m__EmployeeNoteOriginal = rowEmployee("EmployeeNote", DataRowVersion.Original)
            m__EmployeeDomainUserOriginal = rowEmployee("EmployeeDomainUser", DataRowVersion.Original)
            m__EmployeeInactiveOriginal = rowEmployee("EmployeeInactive", DataRowVersion.Original)
            m__EmployeePositionIDOriginal = rowEmployee("EmployeePositionID", DataRowVersion.Original)
            m__SecurityLevelIDOriginal = rowEmployee("SecurityLevelID", DataRowVersion.Original)
        Else
            m__EmployeeMasterOriginal = rowEmployee("EmployeeMaster")
            m__EmployeeCodeOriginal = rowEmployee("EmployeeCode")
            m__EmployeePasswordOriginal = rowEmployee("EmployeePassword")
            m__EmployeeFirstNameOriginal = rowEmployee("EmployeeFirstName")
            m__EmployeeLastNameOriginal = rowEmployee("EmployeeLastName")
            m__EmployeePhoneOriginal = rowEmployee("EmployeePhone")
            m__EmployeeNoteOriginal = rowEmployee("EmployeeNote")
            m__EmployeeDomainUserOriginal = rowEmployee("EmployeeDomainUser")
            m__EmployeeInactiveOriginal = rowEmployee("EmployeeInactive")
            m__EmployeePositionIDOriginal = rowEmployee("EmployeePositionID")
            m__SecurityLevelIDOriginal = rowEmployee("SecurityLevelID")
        End If
        ' A Deleted row has no Current version to read, so it is replaced by a row built from its
        ' original values before the write methods read any column.
        _Gxremove = (rowEmployee.RowState = DataRowState.Deleted)
        If _Gxremove Then
            rowEmployee = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowEmployee), EmployeeDataSet.EmployeeRow)
        End If
    End Sub
    ''' <summary>
    ''' Fills the two lookup columns of a row read by key: the position text from EmployeePosition
    ''' and the description from SecurityLevel. Unlike CheckExtendedTableEmployee it never throws
    ''' for a missing lookup row; that column simply keeps its value. A null SecurityLevelID skips
    ''' the second query and sets an empty description.
    ''' </summary>
    Private Sub LoadEmployee()

        Dim connEmployeePosition As Deklarit.Data.ReadOnlyConnection
        Dim cmEmployeePosition As Deklarit.Data.ReadOnlyCommand
        Dim EmployeePosition As IDataReader

        Dim connSecurityLevel As Deklarit.Data.ReadOnlyConnection
        Dim cmSecurityLevel As Deklarit.Data.ReadOnlyCommand
        Dim SecurityLevel As IDataReader


        ' Each lookup opens and closes its own read-only connection, apart from the one used for
        ' writes.
        connEmployeePosition = dsDefault.GetReadOnlyConnection()
        cmEmployeePosition = connEmployeePosition.GetCommand( _
                "SELECT [EmployeePosition] FROM [EmployeePosition] (NOLOCK) WHERE [EmployeePositionID] = @EmployeePositionID ", False)
        If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then

            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))

        End If
        cmEmployeePosition.SetParameter(0, rowEmployee("EmployeePositionID"))
        EmployeePosition = cmEmployeePosition.FetchData()
        If cmEmployeePosition.HasMoreRows Then
            rowEmployee("EmployeePosition") = dsDefault.Db.GetString(EmployeePosition, 0)
        End If
        EmployeePosition.Close()
        dsDefault.CloseConnection(connEmployeePosition)

        If Not rowEmployee.IsSecurityLevelIDNull Then

            connSecurityLevel = dsDefault.GetReadOnlyConnection()
            cmSecurityLevel = connSecurityLevel.GetCommand( _
                    "SELECT [SecurityLevelDescription] FROM [SecurityLevel] (NOLOCK) WHERE [SecurityLevelID] = @SecurityLevelID ", False)
            If cmSecurityLevel.IDbCommand.Parameters.Count = 0 Then

                cmSecurityLevel.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))

            End If
            cmSecurityLevel.SetParameter(0, rowEmployee("SecurityLevelID"))
            SecurityLevel = cmSecurityLevel.FetchData()
            If cmSecurityLevel.HasMoreRows Then
                rowEmployee("SecurityLevelDescription") = dsDefault.Db.GetString(SecurityLevel, 0)
            End If
            SecurityLevel.Close()
            dsDefault.CloseConnection(connSecurityLevel)

        Else
            rowEmployee("SecurityLevelDescription") = ""

        End If
    End Sub

    ''' <summary>
    ''' Foreign key check run before inserts and updates: the row's EmployeePositionID must exist in
    ''' EmployeePosition, or EmployeePositionForeignKeyNotFoundException is thrown, and a non-null
    ''' SecurityLevelID must exist in SecurityLevel unless it is 0. The texts looked up are copied
    ''' into the row, so event handlers see the current descriptions.
    ''' </summary>
    Private Sub CheckExtendedTableEmployee()

        Dim connEmployeePosition As Deklarit.Data.ReadOnlyConnection
        Dim cmEmployeePosition As Deklarit.Data.ReadOnlyCommand
        Dim EmployeePosition As IDataReader

        Dim connSecurityLevel As Deklarit.Data.ReadOnlyConnection
        Dim cmSecurityLevel As Deklarit.Data.ReadOnlyCommand
        Dim SecurityLevel As IDataReader

        connEmployeePosition = dsDefault.GetReadOnlyConnection()
        cmEmployeePosition = connEmployeePosition.GetCommand( _
                "SELECT [EmployeePosition] FROM [EmployeePosition] (NOLOCK) WHERE [EmployeePositionID] = @EmployeePositionID ", False)
        If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then

            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))

        End If
        cmEmployeePosition.SetParameter(0, rowEmployee("EmployeePositionID"))
        EmployeePosition = cmEmployeePosition.FetchData()
        ' Reader and connection are closed before the throw, since no Finally covers them here.
        If Not cmEmployeePosition.HasMoreRows Then
            EmployeePosition.Close()
            dsDefault.CloseConnection(connEmployeePosition)

            Throw New EmployeePositionForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "EmployeePosition"))

        End If
        rowEmployee("EmployeePosition") = dsDefault.Db.GetString(EmployeePosition, 0)
        EmployeePosition.Close()
        dsDefault.CloseConnection(connEmployeePosition)

        ' A null SecurityLevelID passes the check and gets an empty description.
        If Not rowEmployee.IsSecurityLevelIDNull Then

            connSecurityLevel = dsDefault.GetReadOnlyConnection()
            cmSecurityLevel = connSecurityLevel.GetCommand( _
                    "SELECT [SecurityLevelDescription] FROM [SecurityLevel] (NOLOCK) WHERE [SecurityLevelID] = @SecurityLevelID ", False)
            If cmSecurityLevel.IDbCommand.Parameters.Count = 0 Then

                cmSecurityLevel.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))

            End If
            cmSecurityLevel.SetParameter(0, rowEmployee("SecurityLevelID"))
            SecurityLevel = cmSecurityLevel.FetchData()
            If Not cmSecurityLevel.HasMoreRows Then
                ' A SecurityLevelID of 0 is exempt from the existence check; any other ID with no
                ' SecurityLevel row throws.
                If Not ((rowEmployee.SecurityLevelID = 0)) Then
                    SecurityLevel.Close()
                    dsDefault.CloseConnection(connSecurityLevel)

                    Throw New SecurityLevelForeignKeyNotFoundException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "SecurityLevel"))

                End If
            End If
            rowEmployee("SecurityLevelDescription") = dsDefault.Db.GetString(SecurityLevel, 0)
            SecurityLevel.Close()
            dsDefault.CloseConnection(connSecurityLevel)

        Else
            rowEmployee("SecurityLevelDescription") = ""

        End If
    End Sub


    ''' <summary>
    ''' Reads every stored column for the key in rowEmployee.EmployeeID with NOLOCK, so changes that
    ''' other transactions have not yet committed can be seen. The column order of the SELECT fixes
    ''' ordinals 0 to 11 read below; changing one means changing the other.
    ''' </summary>
    Private Sub GetByPrimaryKey()


        Dim connRegular As Deklarit.Data.ReadOnlyConnection
        Dim cmRegular As Deklarit.Data.ReadOnlyCommand
        Dim OWSRegular As IDataReader

        connRegular = dsDefault.GetReadOnlyConnection()

        cmRegular = connRegular.GetCommand( _
                "SELECT [EmployeeID], [EmployeeMaster], [EmployeeCode], [EmployeePassword], [EmployeeFirstName], [EmployeeLastName], [EmployeePhone], [EmployeeNote], [EmployeeDomainUser], [EmployeeInactive], [EmployeePositionID], [SecurityLevelID] FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If cmRegular.IDbCommand.Parameters.Count = 0 Then

            cmRegular.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

        End If
        cmRegular.SetParameter(0, rowEmployee("EmployeeID"))

        OWSRegular = cmRegular.FetchData()

        ' On a hit the row is overwritten with the stored values and its lookup texts filled; on a
        ' miss RcdFound10 is 0 and the row keeps only its key.
        If cmRegular.HasMoreRows Then
            RcdFound10 = 1

            rowEmployee("EmployeeID") = dsDefault.Db.GetInt32(OWSRegular, 0)
            rowEmployee("EmployeeMaster") = dsDefault.Db.GetBoolean(OWSRegular, 1)
            rowEmployee("EmployeeCode") = dsDefault.Db.GetInt32(OWSRegular, 2)
            rowEmployee("EmployeePassword") = dsDefault.Db.GetString(OWSRegular, 3)
            rowEmployee("EmployeeFirstName") = dsDefault.Db.GetString(OWSRegular, 4)
            rowEmployee("EmployeeLastName") = dsDefault.Db.GetString(OWSRegular, 5)
            rowEmployee("EmployeePhone") = dsDefault.Db.GetString(OWSRegular, 6)
            rowEmployee("EmployeeNote") = dsDefault.Db.GetString(OWSRegular, 7)
            rowEmployee("EmployeeDomainUser") = dsDefault.Db.GetString(OWSRegular, 8)
            rowEmployee("EmployeeInactive") = dsDefault.Db.GetBoolean(OWSRegular, 9)
            rowEmployee("EmployeePositionID") = dsDefault.Db.GetInt32(OWSRegular, 10)
            rowEmployee("SecurityLevelID") = dsDefault.Db.GetInt32(OWSRegular, 11)
            ' The caller's mode is saved and restored around LoadEmployee, which runs with Select,
            ' so a key read leaves Gx_mode as it found it.
            sMode10 = Gx_mode
            Gx_mode = StatementType.Select
            LoadEmployee()

            Gx_mode = sMode10
        Else
            RcdFound10 = 0

        End If
        OWSRegular.Close()
        dsDefault.CloseConnection(connRegular)

    End Sub


    ''' <summary>
    ''' For every mode except Insert, re-reads the stored row on connDefault with UPDLOCK, which
    ''' keeps the row locked until the transaction ends, so it cannot change between this check and
    ''' the write. Throws EmployeeDataLockedException when the command reports the row locked, and
    ''' EmployeeDataChangedException when the row is gone or any of the eleven non-key columns
    ''' differs from the snapshot ReadRowEmployee took.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyEmployee()
        Dim OCCursor As IDataReader

        If Not (Gx_mode = StatementType.Insert) Then

            Dim cmOC As Deklarit.Data.ReadWriteCommand

            cmOC = connDefault.GetCommand( _
                  "SELECT [EmployeeID], [EmployeeMaster], [EmployeeCode], [EmployeePassword], [EmployeeFirstName], [EmployeeLastName], [EmployeePhone], [EmployeeNote], [EmployeeDomainUser], [EmployeeInactive], [EmployeePositionID], [SecurityLevelID] FROM [Employee] (UPDLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
            If cmOC.IDbCommand.Parameters.Count = 0 Then

                cmOC.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

            End If

            cmOC.SetParameter(0, rowEmployee("EmployeeID"))

            OCCursor = cmOC.FetchData()

            If cmOC.Locked Then
                OCCursor.Close()

                Throw New EmployeeDataLockedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Employee"))

            End If

            _Condition = False
            ' String columns are compared through ObjectStringEquals, the others with Equals on
            ' the boxed original; an original EmployeeCode of 7 against a stored 8 gives
            ' 7.Equals(8) = False and sets _Condition. The first OrElse on HasMoreRows means a
            ' missing row is caught before any column of this block is read.
            If (Not cmOC.HasMoreRows _
                    OrElse Not m__EmployeeMasterOriginal.Equals(dsDefault.Db.GetBoolean(OCCursor, 1)) _
                    OrElse Not m__EmployeeCodeOriginal.Equals(dsDefault.Db.GetInt32(OCCursor, 2)) _
                    OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__EmployeePasswordOriginal, dsDefault.Db.GetString(OCCursor, 3)) _
                    OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__EmployeeFirstNameOriginal, dsDefault.Db.GetString(OCCursor, 4)) _
                    OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__EmployeeLastNameOriginal, dsDefault.Db.GetString(OCCursor, 5))) Then
                _Condition = True
            End If
            If (_Condition _
                    OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__EmployeePhoneOriginal, dsDefault.Db.GetString(OCCursor, 6)) _
                    OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__EmployeeNoteOriginal, dsDefault.Db.GetString(OCCursor, 7)) _
                    OrElse Not Deklarit.Utils.StringUtil.ObjectStringEquals(m__EmployeeDomainUserOriginal, dsDefault.Db.GetString(OCCursor, 8)) _
                    OrElse Not m__EmployeeInactiveOriginal.Equals(dsDefault.Db.GetBoolean(OCCursor, 9)) _
                    OrElse Not m__EmployeePositionIDOriginal.Equals(dsDefault.Db.GetInt32(OCCursor, 10))) Then
                _Condition = True
            End If
            ' The reader is closed before the throw; the update lock stays with the transaction,
            ' which Update's Catch rolls back.
            If (_Condition _
                    OrElse Not m__SecurityLevelIDOriginal.Equals(dsDefault.Db.GetInt32(OCCursor, 11))) Then
                OCCursor.Close()

                Throw New EmployeeDataChangedException(String.Format(System.Globalization.CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Employee"))

            End If
            OCCursor.Close()

        End If
    End Sub


    ''' <summary>
    ''' Steps run in this order: foreign keys are checked, the concurrency check passes over Insert
    ''' mode, EmployeeUpdating is raised, and then the INSERT runs. A handler therefore sees the row
    ''' with its lookup texts filled but before its EmployeeID is assigned. EmployeeID is left out
    ''' of the column list and read back from SCOPE_IDENTITY, the identity this INSERT produced in
    ''' this scope, so identities created by triggers in other tables do not leak in.
    ''' </summary>
    Private Sub InsertEmployee()

        CheckExtendedTableEmployee()
        CheckOptimisticConcurrencyEmployee()

        Dim cmInsert As Deklarit.Data.ReadWriteCommand

        AfterConfirmEmployee()

        cmInsert = connDefault.GetCommand( _
              "INSERT INTO [Employee] ([EmployeeMaster], [EmployeeCode], [EmployeePassword], [EmployeeFirstName], [EmployeeLastName], [EmployeePhone], [EmployeeNote], [EmployeeDomainUser], [EmployeeInactive], [EmployeePositionID], [SecurityLevelID]) VALUES (@EmployeeMaster, @EmployeeCode, @EmployeePassword, @EmployeeFirstName, @EmployeeLastName, @EmployeePhone, @EmployeeNote, @EmployeeDomainUser, @EmployeeInactive, @EmployeePositionID, @SecurityLevelID); SELECT SCOPE_IDENTITY()", False)
        If cmInsert.IDbCommand.Parameters.Count = 0 Then

            ' Parameters are bound by index, so the order of these Add calls must stay in step
            ' with SetParameter indexes 0 to 10 and with the column list in the SQL.
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeMaster", SqlDbType.Bit))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeCode", SqlDbType.Int))
            ' The VarChar sizes set here are 10, 50, 50, 15, 500 and 50; SqlClient cuts a longer
            ' input string to the parameter's Size.
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePassword", SqlDbType.VarChar, 10))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeFirstName", SqlDbType.VarChar, 50))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeLastName", SqlDbType.VarChar, 50))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePhone", SqlDbType.VarChar, 15))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeNote", SqlDbType.VarChar, 500))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeDomainUser", SqlDbType.VarChar, 50))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeInactive", SqlDbType.Bit))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))
            cmInsert.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))

        End If
        cmInsert.SetParameter(0, rowEmployee("EmployeeMaster"))
        cmInsert.SetParameter(1, rowEmployee("EmployeeCode"))
        cmInsert.SetParameter(2, rowEmployee("EmployeePassword"))
        cmInsert.SetParameter(3, rowEmployee("EmployeeFirstName"))
        cmInsert.SetParameter(4, rowEmployee("EmployeeLastName"))
        cmInsert.SetParameter(5, rowEmployee("EmployeePhone"))
        cmInsert.SetParameter(6, rowEmployee("EmployeeNote"))
        cmInsert.SetParameter(7, rowEmployee("EmployeeDomainUser"))
        cmInsert.SetParameter(8, rowEmployee("EmployeeInactive"))
        cmInsert.SetParameter(9, rowEmployee("EmployeePositionID"))
        cmInsert.SetParameter(10, rowEmployee("SecurityLevelID"))
        ' The batch ends with SELECT SCOPE_IDENTITY(), so column 0 of the reader's current row
        ' holds the new key.
        Dim OWS1 As IDataReader = cmInsert.FetchData()

        ' SCOPE_IDENTITY returns numeric, read as Decimal and converted; a result of 57 becomes
        ' EmployeeID 57, replacing whatever value the added row carried.
        rowEmployee.EmployeeID = System.Convert.ToInt32(OWS1.GetDecimal(0))


        OWS1.Close()

        If cmInsert.DupKey Then
        End If

        ' EmployeeUpdated handlers receive the row with its new key in place.
        OnEmployeeUpdated(New EmployeeEventArgs(rowEmployee, StatementType.Insert))

        EndLevelEmployee()


    End Sub
    ''' <summary>
    ''' Same check order as InsertEmployee, but here the concurrency check runs and takes the update
    ''' lock before the UPDATE. Every non-key column is written, not just the changed ones, and the
    ''' row is matched by EmployeeID alone because the version comparison has already been done
    ''' under the lock.
    ''' </summary>
    Private Sub UpdateEmployee()
        CheckExtendedTableEmployee()
        CheckOptimisticConcurrencyEmployee()
        AfterConfirmEmployee()

        Dim cmUpdate As Deklarit.Data.ReadWriteCommand

        cmUpdate = connDefault.GetCommand( _
              "UPDATE [Employee] SET [EmployeeMaster]=@EmployeeMaster, [EmployeeCode]=@EmployeeCode, [EmployeePassword]=@EmployeePassword, [EmployeeFirstName]=@EmployeeFirstName, [EmployeeLastName]=@EmployeeLastName, [EmployeePhone]=@EmployeePhone, [EmployeeNote]=@EmployeeNote, [EmployeeDomainUser]=@EmployeeDomainUser, [EmployeeInactive]=@EmployeeInactive, [EmployeePositionID]=@EmployeePositionID, [SecurityLevelID]=@SecurityLevelID " & " WHERE [EmployeeID] = @EmployeeID", False)
        If cmUpdate.IDbCommand.Parameters.Count = 0 Then

            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeMaster", SqlDbType.Bit))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeCode", SqlDbType.Int))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePassword", SqlDbType.VarChar, 10))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeFirstName", SqlDbType.VarChar, 50))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeLastName", SqlDbType.VarChar, 50))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePhone", SqlDbType.VarChar, 15))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeNote", SqlDbType.VarChar, 500))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeDomainUser", SqlDbType.VarChar, 50))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeInactive", SqlDbType.Bit))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))
            ' @EmployeeID is added last so that it lines up with SetParameter index 11, used by
            ' the WHERE clause.
            cmUpdate.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))


        End If
        cmUpdate.SetParameter(0, rowEmployee("EmployeeMaster"))
        cmUpdate.SetParameter(1, rowEmployee("EmployeeCode"))
        cmUpdate.SetParameter(2, rowEmployee("EmployeePassword"))
        cmUpdate.SetParameter(3, rowEmployee("EmployeeFirstName"))
        cmUpdate.SetParameter(4, rowEmployee("EmployeeLastName"))
        cmUpdate.SetParameter(5, rowEmployee("EmployeePhone"))
        cmUpdate.SetParameter(6, rowEmployee("EmployeeNote"))
        cmUpdate.SetParameter(7, rowEmployee("EmployeeDomainUser"))
        cmUpdate.SetParameter(8, rowEmployee("EmployeeInactive"))
        cmUpdate.SetParameter(9, rowEmployee("EmployeePositionID"))
        cmUpdate.SetParameter(10, rowEmployee("SecurityLevelID"))
        cmUpdate.SetParameter(11, rowEmployee("EmployeeID"))
        cmUpdate.ExecuteStmt()

        OnEmployeeUpdated(New EmployeeEventArgs(rowEmployee, StatementType.Update))
        EndLevelEmployee()

    End Sub

    ''' <summary>
    ''' The mode is forced to Delete before the concurrency check. OnDeleteControlsEmployee fills
    ''' the lookup texts so that EmployeeUpdating handlers see them; no foreign key existence check
    ''' runs for a delete.
    ''' </summary>
    Private Sub Delete()
        Gx_mode = StatementType.Delete
        CheckOptimisticConcurrencyEmployee()

        OnDeleteControlsEmployee()

        AfterConfirmEmployee()

        Dim cmDelete As Deklarit.Data.ReadWriteCommand
        cmDelete = connDefault.GetCommand( _
              "DELETE FROM [Employee] " & " WHERE [EmployeeID] = @EmployeeID", False)

        If cmDelete.IDbCommand.Parameters.Count = 0 Then
            cmDelete.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
        End If
        ' With ErrorMask set to ForeignKey, a foreign key failure of the DELETE is read from
        ' ForeignKeyError after ExecuteStmt, and only then are the referencing tables probed for a
        ' specific exception.
        cmDelete.ErrorMask = Deklarit.Data.ErrorMask.ForeignKey
        cmDelete.SetParameter(0, rowEmployee("EmployeeID"))
        cmDelete.ExecuteStmt()

        If cmDelete.ForeignKeyError Then
            CheckDeleteErrorsEmployee()
        End If
        OnEmployeeUpdated(New EmployeeEventArgs(rowEmployee, StatementType.Delete))
        rowEmployee.Delete()

        ' Gx_mode is saved and restored around EndLevelEmployee, which runs with Delete.
        sMode10 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelEmployee()
        Gx_mode = sMode10
    End Sub
    ''' <summary>
    ''' Fills the position and security level texts of the row about to be deleted, like
    ''' LoadEmployee; a missing lookup row leaves the column as it was, and a null SecurityLevelID
    ''' gives an empty description.
    ''' </summary>
    Private Sub OnDeleteControlsEmployee()

        Dim connEmployeePosition As Deklarit.Data.ReadOnlyConnection
        Dim cmEmployeePosition As Deklarit.Data.ReadOnlyCommand
        Dim EmployeePosition As IDataReader

        Dim connSecurityLevel As Deklarit.Data.ReadOnlyConnection
        Dim cmSecurityLevel As Deklarit.Data.ReadOnlyCommand
        Dim SecurityLevel As IDataReader


        connEmployeePosition = dsDefault.GetReadOnlyConnection()
        cmEmployeePosition = connEmployeePosition.GetCommand( _
                "SELECT [EmployeePosition] FROM [EmployeePosition] (NOLOCK) WHERE [EmployeePositionID] = @EmployeePositionID ", False)
        If cmEmployeePosition.IDbCommand.Parameters.Count = 0 Then

            cmEmployeePosition.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))

        End If
        cmEmployeePosition.SetParameter(0, rowEmployee("EmployeePositionID"))
        EmployeePosition = cmEmployeePosition.FetchData()
        If cmEmployeePosition.HasMoreRows Then
            rowEmployee("EmployeePosition") = dsDefault.Db.GetString(EmployeePosition, 0)
        End If
        EmployeePosition.Close()
        dsDefault.CloseConnection(connEmployeePosition)

        If Not rowEmployee.IsSecurityLevelIDNull Then

            connSecurityLevel = dsDefault.GetReadOnlyConnection()
            cmSecurityLevel = connSecurityLevel.GetCommand( _
                    "SELECT [SecurityLevelDescription] FROM [SecurityLevel] (NOLOCK) WHERE [SecurityLevelID] = @SecurityLevelID ", False)
            If cmSecurityLevel.IDbCommand.Parameters.Count = 0 Then

                cmSecurityLevel.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))

            End If
            cmSecurityLevel.SetParameter(0, rowEmployee("SecurityLevelID"))
            SecurityLevel = cmSecurityLevel.FetchData()
            If cmSecurityLevel.HasMoreRows Then
                rowEmployee("SecurityLevelDescription") = dsDefault.Db.GetString(SecurityLevel, 0)
            End If
            SecurityLevel.Close()
            dsDefault.CloseConnection(connSecurityLevel)

        Else
            rowEmployee("SecurityLevelDescription") = ""

        End If
    End Sub

    ''' <summary>
    ''' Probes, in this order, Credits by ApprovedByID, Log, Orders by SalesRepID, Orders by
    ''' EmployeeID, CallTransaction and Delivery for rows that still refer to the employee, and
    ''' throws the matching InvalidDeleteException for the first table that has one. Both Orders
    ''' probes raise OrdersInvalidDeleteException. When none match it returns normally, and Delete
    ''' goes on to raise EmployeeUpdated.
    ''' </summary>
    Private Sub CheckDeleteErrorsEmployee()

        Dim connCredits As Deklarit.Data.ReadOnlyConnection
        Dim cmCredits As Deklarit.Data.ReadOnlyCommand
        Dim Credits As IDataReader
        Dim connLog As Deklarit.Data.ReadOnlyConnection
        Dim cmLog As Deklarit.Data.ReadOnlyCommand
        Dim Log As IDataReader
        Dim connOrders2 As Deklarit.Data.ReadOnlyConnection
        Dim cmOrders2 As Deklarit.Data.ReadOnlyCommand
        Dim Orders2 As IDataReader
        Dim connOrders As Deklarit.Data.ReadOnlyConnection
        Dim cmOrders As Deklarit.Data.ReadOnlyCommand
        Dim Orders As IDataReader
        Dim connCallTransaction As Deklarit.Data.ReadOnlyConnection
        Dim cmCallTransaction As Deklarit.Data.ReadOnlyCommand
        Dim CallTransaction As IDataReader
        Dim connDelivery As Deklarit.Data.ReadOnlyConnection
        Dim cmDelivery As Deklarit.Data.ReadOnlyCommand
        Dim Delivery As IDataReader
        ' Each probe closes its reader and connection before throwing as well as on the normal
        ' path.
        connCredits = dsDefault.GetReadOnlyConnection()
        cmCredits = connCredits.GetCommand( _
                "SELECT [CreditID] FROM [Credits] (NOLOCK) WHERE [ApprovedByID] = @EmployeeID ", False)
        If cmCredits.IDbCommand.Parameters.Count = 0 Then

            cmCredits.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

        End If
        cmCredits.SetParameter(0, rowEmployee("EmployeeID"))
        Credits = cmCredits.FetchData()
        If cmCredits.HasMoreRows Then
            Credits.Close()
            dsDefault.CloseConnection(connCredits)

            Throw New CreditsInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Credits"))

        End If
        Credits.Close()
        dsDefault.CloseConnection(connCredits)

        connLog = dsDefault.GetReadOnlyConnection()
        cmLog = connLog.GetCommand( _
                "SELECT [fldLogID] FROM [Log] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If cmLog.IDbCommand.Parameters.Count = 0 Then

            cmLog.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

        End If
        cmLog.SetParameter(0, rowEmployee("EmployeeID"))
        Log = cmLog.FetchData()
        If cmLog.HasMoreRows Then
            Log.Close()
            dsDefault.CloseConnection(connLog)

            Throw New LogInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Log"))

        End If
        Log.Close()
        dsDefault.CloseConnection(connLog)

        connOrders2 = dsDefault.GetReadOnlyConnection()
        cmOrders2 = connOrders2.GetCommand( _
                "SELECT [OrderID] FROM [Orders] (NOLOCK) WHERE [SalesRepID] = @EmployeeID ", False)
        If cmOrders2.IDbCommand.Parameters.Count = 0 Then

            cmOrders2.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

        End If
        cmOrders2.SetParameter(0, rowEmployee("EmployeeID"))
        Orders2 = cmOrders2.FetchData()
        If cmOrders2.HasMoreRows Then
            Orders2.Close()
            dsDefault.CloseConnection(connOrders2)

            Throw New OrdersInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Orders"))

        End If
        Orders2.Close()
        dsDefault.CloseConnection(connOrders2)

        connOrders = dsDefault.GetReadOnlyConnection()
        cmOrders = connOrders.GetCommand( _
                "SELECT [OrderID] FROM [Orders] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If cmOrders.IDbCommand.Parameters.Count = 0 Then

            cmOrders.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

        End If
        cmOrders.SetParameter(0, rowEmployee("EmployeeID"))
        Orders = cmOrders.FetchData()
        If cmOrders.HasMoreRows Then
            Orders.Close()
            dsDefault.CloseConnection(connOrders)

            Throw New OrdersInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Orders"))

        End If
        Orders.Close()
        dsDefault.CloseConnection(connOrders)

        connCallTransaction = dsDefault.GetReadOnlyConnection()
        cmCallTransaction = connCallTransaction.GetCommand( _
                "SELECT [CallTransactionID] FROM [CallTransaction] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If cmCallTransaction.IDbCommand.Parameters.Count = 0 Then

            cmCallTransaction.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

        End If
        cmCallTransaction.SetParameter(0, rowEmployee("EmployeeID"))
        CallTransaction = cmCallTransaction.FetchData()
        If cmCallTransaction.HasMoreRows Then
            CallTransaction.Close()
            dsDefault.CloseConnection(connCallTransaction)

            Throw New CallTransactionInvalidDeleteException(String.Format(resourceManager.GetString("del"), "CallTransaction"))

        End If
        CallTransaction.Close()
        dsDefault.CloseConnection(connCallTransaction)

        connDelivery = dsDefault.GetReadOnlyConnection()
        cmDelivery = connDelivery.GetCommand( _
                "SELECT [DeliveryID] FROM [Delivery] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If cmDelivery.IDbCommand.Parameters.Count = 0 Then

            cmDelivery.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))

        End If
        cmDelivery.SetParameter(0, rowEmployee("EmployeeID"))
        Delivery = cmDelivery.FetchData()
        If cmDelivery.HasMoreRows Then
            Delivery.Close()
            dsDefault.CloseConnection(connDelivery)

            Throw New DeliveryInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Delivery"))

        End If
        Delivery.Close()
        dsDefault.CloseConnection(connDelivery)

    End Sub


    Private Sub EndLevelEmployee()


        If Not (Gx_mode = StatementType.Insert) Then

        End If

    End Sub
    ''' <summary>
    ''' Builds one of three queries from the paging arguments. A maxRows below 0 returns every
    ''' match; startRow 0 uses TOP maxRows; otherwise the nested form takes the TOP startRow IDs as
    ''' a NOT IN exclusion and then the TOP maxRows of the rest, all in EmployeeID order. For
    ''' startRow 20 and maxRows 10, the first 20 matching IDs are excluded and the next 10 are
    ''' returned. The reader is left open in EmployeeSelect5 and its first row is loaded into
    ''' rowEmployee.
    ''' </summary>
    Private Sub ScanBySecurityLevelID(ByVal startRow As Integer, ByVal maxRows As Integer)

        connEmployeeSelect5 = dsDefault.GetReadOnlyConnection()
        If Not (maxRows < 0) Then
            If (startRow = 0) Then
                ' The INNER JOIN on EmployeePosition drops employees whose position row is
                ' missing, while the LEFT JOIN keeps employees with no matching SecurityLevel.
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[SecurityLevelID] = @SecurityLevelID ORDER BY T1.[EmployeeID]"

            Else
                ' The filter appears at both nesting levels, so the skipped rows are counted among
                ' matching employees only; both uses of @SecurityLevelID take the one parameter.
                scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeeID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[EmployeeID]  FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[SecurityLevelID] = @SecurityLevelID AND T1.[EmployeeID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[EmployeeID]  FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[SecurityLevelID] = @SecurityLevelID ORDER BY T1.[EmployeeID]) ORDER BY T1.[EmployeeID]) ORDER BY T1.[EmployeeID]"
            End If

        Else
            scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[SecurityLevelID] = @SecurityLevelID ORDER BY T1.[EmployeeID] "

        End If
        cmEmployeeSelect5 = connEmployeeSelect5.GetCommand(scmdbuf, False)
        If cmEmployeeSelect5.IDbCommand.Parameters.Count = 0 Then

            cmEmployeeSelect5.IDbCommand.Parameters.Add(New SqlParameter("@SecurityLevelID", SqlDbType.Int))

        End If
        ' The filter value comes from rowEmployee, which is why the FillBy methods seed that row
        ' before scanning.
        cmEmployeeSelect5.SetParameter(0, rowEmployee("SecurityLevelID"))
        EmployeeSelect5 = cmEmployeeSelect5.FetchData()
        ' RcdFound10 is cleared first, so after ScanLoadEmployee it reflects only this query's
        ' first row.
        RcdFound10 = 0
        ScanLoadEmployee()
    End Sub
    ''' <summary>
    ''' Same three query forms as ScanBySecurityLevelID, filtering on EmployeePositionID, with the
    ''' reader left open and the first row loaded into rowEmployee.
    ''' </summary>
    Private Sub ScanByEmployeePositionID(ByVal startRow As Integer, ByVal maxRows As Integer)

        connEmployeeSelect5 = dsDefault.GetReadOnlyConnection()
        If Not (maxRows < 0) Then
            If (startRow = 0) Then
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeePositionID] = @EmployeePositionID ORDER BY T1.[EmployeeID]"

            Else
                scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeeID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[EmployeeID]  FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeePositionID] = @EmployeePositionID AND T1.[EmployeeID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[EmployeeID]  FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeePositionID] = @EmployeePositionID ORDER BY T1.[EmployeeID]) ORDER BY T1.[EmployeeID]) ORDER BY T1.[EmployeeID]"
            End If

        Else
            scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeePositionID] = @EmployeePositionID ORDER BY T1.[EmployeeID] "

        End If
        cmEmployeeSelect5 = connEmployeeSelect5.GetCommand(scmdbuf, False)
        If cmEmployeeSelect5.IDbCommand.Parameters.Count = 0 Then

            cmEmployeeSelect5.IDbCommand.Parameters.Add(New SqlParameter("@EmployeePositionID", SqlDbType.Int))

        End If
        cmEmployeeSelect5.SetParameter(0, rowEmployee("EmployeePositionID"))
        EmployeeSelect5 = cmEmployeeSelect5.FetchData()
        RcdFound10 = 0
        ScanLoadEmployee()
    End Sub

    ''' <summary>
    ''' Same three query forms with no filter, so the command takes no parameters; startRow 20 and
    ''' maxRows 10 again give the 21st to 30th employees by EmployeeID.
    ''' </summary>
    Private Sub ScanStartEmployee(ByVal startRow As Integer, ByVal maxRows As Integer)
        connEmployeeSelect5 = dsDefault.GetReadOnlyConnection()
        If Not (maxRows < 0) Then
            If (startRow = 0) Then
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) ORDER BY T1.[EmployeeID]"

            Else
                scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeeID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[EmployeeID]  FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) WHERE T1.[EmployeeID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[EmployeeID]  FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) ORDER BY T1.[EmployeeID]) ORDER BY T1.[EmployeeID]) ORDER BY T1.[EmployeeID]"
            End If


        Else
            scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeMaster], T1.[EmployeeCode], T1.[EmployeePassword], T1.[EmployeeFirstName], T1.[EmployeeLastName], T1.[EmployeePhone], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeDomainUser], T3.[SecurityLevelDescription], T1.[EmployeeInactive], T1.[EmployeePositionID], T1.[SecurityLevelID] FROM (([Employee] T1 (NOLOCK) INNER JOIN [EmployeePosition] T2 (NOLOCK) ON T2.[EmployeePositionID] = T1.[EmployeePositionID]) LEFT JOIN [SecurityLevel] T3 (NOLOCK) ON T3.[SecurityLevelID] = T1.[SecurityLevelID]) ORDER BY T1.[EmployeeID] "

        End If
        cmEmployeeSelect5 = connEmployeeSelect5.GetCommand(scmdbuf, False)
        EmployeeSelect5 = cmEmployeeSelect5.FetchData()
        RcdFound10 = 0
        ScanLoadEmployee()
    End Sub
    ''' <summary>
    ''' Advances the shared reader and stores the result in HasMoreRows, which ScanLoadEmployee
    ''' tests; RcdFound10 goes back to 0 and returns to 1 only if a row was read.
    ''' </summary>
    Private Sub ScanNextEmployee()
        cmEmployeeSelect5.HasMoreRows = EmployeeSelect5.Read()
        RcdFound10 = 0

        ScanLoadEmployee()
    End Sub


    ''' <summary>
    ''' Copies the reader's current row into rowEmployee by ordinal. The ordinals follow the SELECT
    ''' list of the scan queries, where the joined EmployeePosition sits at 7 and
    ''' SecurityLevelDescription at 10, between employee columns. When the reader is past its last
    ''' row, nothing is copied and RcdFound10 is left as it is.
    ''' </summary>
    Private Sub ScanLoadEmployee()
        Gx_mode = StatementType.Select
        If cmEmployeeSelect5.HasMoreRows Then
            RcdFound10 = 1
            rowEmployee("EmployeeID") = dsDefault.Db.GetInt32(EmployeeSelect5, 0)
            rowEmployee("EmployeeMaster") = dsDefault.Db.GetBoolean(EmployeeSelect5, 1)
            rowEmployee("EmployeeCode") = dsDefault.Db.GetInt32(EmployeeSelect5, 2)
            rowEmployee("EmployeePassword") = dsDefault.Db.GetString(EmployeeSelect5, 3)
            rowEmployee("EmployeeFirstName") = dsDefault.Db.GetString(EmployeeSelect5, 4)
            rowEmployee("EmployeeLastName") = dsDefault.Db.GetString(EmployeeSelect5, 5)
            rowEmployee("EmployeePhone") = dsDefault.Db.GetString(EmployeeSelect5, 6)
            rowEmployee("EmployeePosition") = dsDefault.Db.GetString(EmployeeSelect5, 7)
            rowEmployee("EmployeeNote") = dsDefault.Db.GetString(EmployeeSelect5, 8)
            rowEmployee("EmployeeDomainUser") = dsDefault.Db.GetString(EmployeeSelect5, 9)
            rowEmployee("SecurityLevelDescription") = dsDefault.Db.GetString(EmployeeSelect5, 10)
            rowEmployee("EmployeeInactive") = dsDefault.Db.GetBoolean(EmployeeSelect5, 11)
            rowEmployee("EmployeePositionID") = dsDefault.Db.GetInt32(EmployeeSelect5, 12)
            rowEmployee("SecurityLevelID") = dsDefault.Db.GetInt32(EmployeeSelect5, 13)
            rowEmployee("EmployeePosition") = dsDefault.Db.GetString(EmployeeSelect5, 7)
            rowEmployee("SecurityLevelDescription") = dsDefault.Db.GetString(EmployeeSelect5, 10)

        End If
    End Sub
    ''' <summary>
    ''' Closes the scan reader and its connection; LoadDataEmployee calls it whether or not any row
    ''' was found, and results beyond maxRows are left unread.
    ''' </summary>
    Private Sub ScanEndEmployee()
        EmployeeSelect5.Close()
        dsDefault.CloseConnection(connEmployeeSelect5)
    End Sub


    ''' <summary>
    ''' Raises EmployeeUpdating with the mode in Gx_mode just before each write statement. A handler
    ''' that throws stops the write, and Update's Catch then rolls back the transaction.
    ''' </summary>
    Private Sub AfterConfirmEmployee()
        OnEmployeeUpdating(New EmployeeEventArgs(rowEmployee, Gx_mode))
    End Sub

    ''' <summary>
    ''' Rows from NewEmployeeRow stay detached until AddRowEmployee adds them.
    ''' </summary>
    Private Sub CreateNewRowEmployee()
        rowEmployee = EmployeeSet.Employee.NewEmployeeRow()
    End Sub

    ''' <summary>
    ''' Starts with a fresh row because ScanStartEmployee loads its first result into rowEmployee.
    ''' </summary>
    Private Sub LoadChildEmployee(ByVal startRow As Integer, ByVal maxRows As Integer)
        CreateNewRowEmployee()
        ScanStartEmployee(startRow, maxRows)
        LoadDataEmployee(maxRows)

    End Sub

    ''' <summary>
    ''' Adds scan rows to the table until the reader runs out or maxRows rows have been added;
    ''' BeginLoadData suspends notifications, index upkeep and constraints until EndLoadData. A
    ''' negative maxRows never equals the counter, so everything is read. For maxRows 2 over 5
    ''' results, rows 1 and 2 are added, rc reaches 2 and the loop ends; maxRows 0 adds none.
    ''' </summary>
    Private Sub LoadDataEmployee(ByVal maxRows As Integer)
        EmployeeSet.Employee.BeginLoadData()
        Dim rc As Integer = 0
        If Not (RcdFound10 = 0) Then
            ' Reloads the first row, on which the reader is already positioned, and sets Gx_mode
            ' to Select; the reader is not advanced here.
            ScanLoadEmployee()
            Do While Not ((RcdFound10 = 0) Or (rc = maxRows))
                rc = rc + 1
                Me.LoadRowEmployee()
                ' A new row is created before the reader moves on, so the next result does not
                ' overwrite the row just added.
                CreateNewRowEmployee()
                ScanNextEmployee()
            Loop
        End If
        ScanEndEmployee()
        EmployeeSet.Employee.EndLoadData()
    End Sub

    Private Sub LoadByEmployeePositionID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ScanByEmployeePositionID(startRow, maxRows)
        LoadDataEmployee(maxRows)
    End Sub

    Private Sub LoadBySecurityLevelID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ScanBySecurityLevelID(startRow, maxRows)
        LoadDataEmployee(maxRows)
    End Sub
    ''' <summary>
    ''' Appends rowEmployee to the Employee table of EmployeeSet, attaching the detached row.
    ''' </summary>
    Private Sub AddRowEmployee()
        EmployeeSet.Employee.AddEmployeeRow(rowEmployee)
    End Sub


    ''' <summary>
    ''' EmployeeUpdatedEvent is the delegate field VB declares for the event; it is Nothing while no
    ''' handler is attached.
    ''' </summary>
    Private Sub OnEmployeeUpdated(ByVal e As EmployeeEventArgs)
        If Not (EmployeeUpdatedEvent Is Nothing) Then
            RaiseEvent EmployeeUpdated(Me, e)
        End If
    End Sub
    ''' <summary>
    ''' Same test on the delegate field of EmployeeUpdating.
    ''' </summary>
    Private Sub OnEmployeeUpdating(ByVal e As EmployeeEventArgs)
        If Not (EmployeeUpdatingEvent Is Nothing) Then
            RaiseEvent EmployeeUpdating(Me, e)
        End If
    End Sub
    ''' <summary>
    ''' Disposes the store built by InitializeMembers; callers run it in a Finally so the store goes
    ''' even when a query throws, and a later call must pass through InitializeMembers again.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub


    ''' <summary>
    ''' Resets per-call state, so nothing from an earlier call, such as the found flag, the
    ''' deleted-row flag or the original-value snapshot, carries into the next one.
    ''' </summary>
    Private Sub Initialize()

        resourceManager = Deklarit.Utils.ResourceManager.Instance

        RcdFound10 = 0
        _Gxremove = False

        m__EmployeeMasterOriginal = New Object()
        m__EmployeeCodeOriginal = New Object()
        m__EmployeePasswordOriginal = New Object()
        m__EmployeeFirstNameOriginal = New Object()
        m__EmployeeLastNameOriginal = New Object()
        m__EmployeePhoneOriginal = New Object()
        m__EmployeeNoteOriginal = New Object()
        m__EmployeeDomainUserOriginal = New Object()
        m__EmployeeInactiveOriginal = New Object()
        m__EmployeePositionIDOriginal = New Object()
        m__SecurityLevelIDOriginal = New Object()


        _Condition = False
        scmdbuf = ""


        ' An explicitly set Transaction takes precedence; otherwise the one stored in the thread's
        ' named data slot _Deklarit_Transaction is used, and that may also be Nothing.
        If Transaction Is Nothing Then
            Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
    End Sub

    ''' <summary>
    ''' Carries the row and the statement type to EmployeeUpdating and EmployeeUpdated handlers. The
    ''' row is the adapter's live rowEmployee, and for inserts and updates EmployeeUpdating fires
    ''' before the parameters are read, so a handler's changes to its columns reach the SQL.
    ''' </summary>
    Public Class EmployeeEventArgs
        Inherits EventArgs
        Public _statementType As StatementType
        Public _dataRow As EmployeeDataSet.EmployeeRow

        Public Sub New(ByVal row As EmployeeDataSet.EmployeeRow, _
                ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub
        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property
        Public Property Row() As EmployeeDataSet.EmployeeRow
            Get
                Return _dataRow
            End Get
            Set(ByVal Value As EmployeeDataSet.EmployeeRow)
                _dataRow = Value
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Thrown by Fill(dataSet, employeeID) when no stored row has the key. Like the exceptions
    ''' below, it keeps the four standard constructors, including the protected one that rebuilds it
    ''' from SerializationInfo, which the Serializable attribute relies on.
    ''' </summary>
    <Serializable()> Public Class EmployeeNotFoundException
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
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' Thrown by CheckExtendedTableEmployee when the row's EmployeePositionID has no
    ''' EmployeePosition row.
    ''' </summary>
    <Serializable()> Public Class EmployeePositionForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException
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
    ''' Thrown by CheckExtendedTableEmployee when a non-null, non-zero SecurityLevelID has no
    ''' SecurityLevel row.
    ''' </summary>
    <Serializable()> Public Class SecurityLevelForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException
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
    ''' Thrown by CheckOptimisticConcurrencyEmployee when the locking read reports the row locked.
    ''' </summary>
    <Serializable()> Public Class EmployeeDataLockedException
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
    ''' <summary>
    ''' Thrown by CheckOptimisticConcurrencyEmployee when the stored row is gone or any column
    ''' differs from the original snapshot.
    ''' </summary>
    <Serializable()> Public Class EmployeeDataChangedException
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
    ''' <summary>
    ''' Thrown when a failed delete finds Credits rows whose ApprovedByID is the employee.
    ''' </summary>
    <Serializable()> Public Class CreditsInvalidDeleteException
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
    ''' <summary>
    ''' Thrown when a failed delete finds Log rows for the employee.
    ''' </summary>
    <Serializable()> Public Class LogInvalidDeleteException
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
    ''' <summary>
    ''' Thrown for Orders rows that hold the employee as SalesRepID or as EmployeeID; the two probes
    ''' share this type.
    ''' </summary>
    <Serializable()> Public Class OrdersInvalidDeleteException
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
    ''' <summary>
    ''' Thrown when a failed delete finds CallTransaction rows for the employee.
    ''' </summary>
    <Serializable()> Public Class CallTransactionInvalidDeleteException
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
    ''' <summary>
    ''' Thrown when a failed delete finds Delivery rows for the employee.
    ''' </summary>
    <Serializable()> Public Class DeliveryInvalidDeleteException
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
    ''' <summary>
    ''' Signature of both events: the adapter as sender and the row with its statement type.
    ''' </summary>
    Public Delegate Sub EmployeeUpdateEventHandler(ByVal sender As Object, ByVal e As EmployeeEventArgs)
End Class

''' <summary>
''' What callers reach on EmployeeDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IEmployeeDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Fills every employee; a set that is not an EmployeeDataSet receives the rows by Merge.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  ''' <summary>
  ''' Skips startRow employees in EmployeeID order and loads at most maxRows of the rest; a negative
  ''' maxRows loads all of them.
  ''' </summary>
  Function FillPage(ByVal dataSet As EmployeeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  ''' <summary>
  ''' Sends the inserts, updates and deletes of the set's Employee rows in one transaction.
  ''' </summary>
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
