Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Data.Helpers
Imports Deklarit.Utils
Imports System.Data
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Runtime.Serialization
Imports System.Resources

''' <summary>
''' Loads and saves Specials rows together with their SpecialsCompany and SpecialsProducts child
''' rows. Every public operation first calls InitializeMembers, which resets all working state and
''' builds a fresh DataStore, and finishes with Cleanup, which disposes that store. Private methods
''' hand data to each other through the shared row, mode and flag fields rather than through
''' parameters, so the order in which they run decides which row each one sees.
''' </summary>
Public Class SpecialsDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter, ISpecialsDataAdapter

    ''' <summary>
    ''' The dataset being filled or saved. InitializeMembers creates a new one, and each public
    ''' entry point then replaces it with the dataset the caller passed in.
    ''' </summary>
    Public SpecialsSet As SpecialsDataSet      'Work variable
    ''' <summary>
    ''' Backing store for Transaction. Update passes it to GetReadWriteConnection. When it is
    ''' Nothing as Initialize runs, it is taken from the thread's "_Deklarit_Transaction" named data
    ''' slot.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' During a load this is the fresh row that the next scan result is copied into. During a save
    ''' it is the row being written, or a clone of its original values when the row is deleted.
    ''' </summary>
    Public rowSpecialsProducts As SpecialsDataSet.SpecialsProductsRow          'Work variable
    Public rowSpecialsCompany As SpecialsDataSet.SpecialsCompanyRow          'Work variable
    Public rowSpecials As SpecialsDataSet.SpecialsRow          'Work variable
    ''' <summary>
    ''' Created by GetFillParameters. When present, Fill(SpecialsDataSet) loads only the Special
    ''' whose id is in the first parameter's Value instead of loading every row.
    ''' </summary>
    Public fillDataParameters() As SqlClient.SqlParameter      'Select ForeignKey         

    'Event Handlers
    Public Delegate Sub SpecialsCompanyUpdateEventHandler(ByVal sender As Object, ByVal e As SpecialsCompanyEventArgs)
    Public Delegate Sub SpecialsProductsUpdateEventHandler(ByVal sender As Object, ByVal e As SpecialsProductsEventArgs)
    Public Delegate Sub SpecialsUpdateEventHandler(ByVal sender As Object, ByVal e As SpecialsEventArgs)

    ''' <summary>
    ''' The Updating events fire before each statement is sent and the Updated events fire after it
    ''' runs. Both carry the working row and its statement type. The adapter never reads the event
    ''' args back, so a handler that replaces e.Row does not change what gets written.
    ''' </summary>
    Public Event SpecialsProductsUpdated As SpecialsProductsUpdateEventHandler
    Public Event SpecialsProductsUpdating As SpecialsProductsUpdateEventHandler
    Public Event SpecialsCompanyUpdated As SpecialsCompanyUpdateEventHandler
    Public Event SpecialsCompanyUpdating As SpecialsCompanyUpdateEventHandler
    Public Event SpecialsUpdated As SpecialsUpdateEventHandler
    Public Event SpecialsUpdating As SpecialsUpdateEventHandler

    ''' <summary>
    ''' Set to 1 when the last Specials lookup or scan step landed on a row and 0 otherwise.
    ''' RcdFound29 and RcdFound30 play the same role for the SpecialsProducts and SpecialsCompany
    ''' scans. The load loops stop when their counter reaches 0, and FillBySpecialID returns True
    ''' only when this one is 1.
    ''' </summary>
    Private RcdFound28 As Short
    Private RcdFound29 As Short
    Private RcdFound30 As Short
    ''' <summary>
    ''' Holds the SELECT text built by ScanStartSpecials, which varies with the paging arguments.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' True when the Specials row being saved was in the Deleted state, which makes Update call
    ''' Delete. _Gxremove26 carries the same flag for SpecialsProducts and _Gxremove23 for
    ''' SpecialsCompany.
    ''' </summary>
    Private _Gxremove As Boolean
    Private _Gxremove26 As Boolean
    Private _Gxremove23 As Boolean
    ''' <summary>
    ''' Created anew on every public call and disposed in Cleanup. It supplies the short-lived
    ''' read-only connections for lookups and the read-write connection used for the transaction.
    ''' </summary>
    Private dsDefault As DataStore
    Private resourceManager As System.Resources.ResourceManager
    ''' <summary>
    ''' Used only by GetInternalRecordCount.
    ''' </summary>
    Private connSpecialsSelect1 As ReadOnlyConnection
    Private cmSpecialsSelect1 As ReadOnlyCommand
    Private SpecialsSelect1 As IDataReader
    ''' <summary>
    ''' Read-write connection bound to the transaction. The UPDLOCK concurrency reads and every
    ''' INSERT, UPDATE and DELETE go through it, so their locks and changes are committed or rolled
    ''' back together.
    ''' </summary>
    Private connDefault As ReadWriteConnection

    ''' <summary>
    ''' Argument passed to the SpecialsProducts events. It carries the working row and the kind of
    ''' statement being run for it.
    ''' </summary>
    Public Class SpecialsProductsEventArgs
        Inherits EventArgs
        Public _statementType As StatementType
        Public _dataRow As SpecialsDataSet.SpecialsProductsRow

        Public Sub New(ByVal row As SpecialsDataSet.SpecialsProductsRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        Public Property Row() As SpecialsDataSet.SpecialsProductsRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As SpecialsDataSet.SpecialsProductsRow)
                Me._dataRow = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Argument passed to the SpecialsCompany events, with the same shape as the products version.
    ''' </summary>
    Public Class SpecialsCompanyEventArgs
        Inherits EventArgs
        Public _statementType As StatementType
        Public _dataRow As SpecialsDataSet.SpecialsCompanyRow

        Public Sub New(ByVal row As SpecialsDataSet.SpecialsCompanyRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        Public Property Row() As SpecialsDataSet.SpecialsCompanyRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As SpecialsDataSet.SpecialsCompanyRow)
                Me._dataRow = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Argument passed to the Specials events. StatementType is Insert, Update or Delete, taken
    ''' from Gx_mode or passed in explicitly.
    ''' </summary>
    Public Class SpecialsEventArgs
        Inherits EventArgs
        Public _statementType As StatementType
        Public _dataRow As SpecialsDataSet.SpecialsRow

        Public Sub New(ByVal row As SpecialsDataSet.SpecialsRow, ByVal statementType As StatementType)
            _dataRow = row
            _statementType = statementType
        End Sub

        Public ReadOnly Property StatementType() As StatementType
            Get
                Return _statementType
            End Get
        End Property

        Public Property Row() As SpecialsDataSet.SpecialsRow
            Get
                Return Me._dataRow
            End Get
            Set(ByVal Value As SpecialsDataSet.SpecialsRow)
                Me._dataRow = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Thrown by Fill(dataSet, specialID) when no Specials row has that id. The protected
    ''' serialization constructor lets the exception be rebuilt when it is serialized, for example
    ''' across application domains.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsNotFoundException
        Inherits Deklarit.DataNotFoundException

        Public Sub New()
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
    ''' Thrown by CheckExtendedTableSpecialsproducts when the row's ProductID has no matching
    ''' Product row.
    ''' </summary>
    <Serializable()> _
    Public Class ProductForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        Public Sub New()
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
    ''' Thrown when the UPDLOCK read reports that the SpecialsProducts row is locked.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsProductsDataLockedException
        Inherits Deklarit.DataLockedException

        Public Sub New()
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
    ''' Thrown when the SpecialsProducts row is gone or its SpecialPrice no longer matches the value
    ''' captured from the row's Original version.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsProductsDataChangedException
        Inherits Deklarit.DataChangedException

        Public Sub New()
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
    ''' Thrown when inserting a SpecialsProducts row reports a duplicate key.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsProductsDuplicateKeyException
        Inherits Deklarit.DuplicateKeyException

        Public Sub New()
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
    ''' Thrown by CheckExtendedTableSpecialscompany when the row's CompanyID has no matching Company
    ''' row.
    ''' </summary>
    <Serializable()> _
    Public Class CompanyForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        Public Sub New()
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
    ''' Thrown when the UPDLOCK read reports that the SpecialsCompany row is locked.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsCompanyDataLockedException
        Inherits Deklarit.DataLockedException

        Public Sub New()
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
    ''' Thrown when the SpecialsCompany key pair no longer exists. No other columns are compared, so
    ''' that is the only change detected.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsCompanyDataChangedException
        Inherits Deklarit.DataChangedException

        Public Sub New()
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
    ''' Thrown when inserting a SpecialsCompany row reports a duplicate key.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsCompanyDuplicateKeyException
        Inherits Deklarit.DuplicateKeyException

        Public Sub New()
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
    ''' Thrown when the UPDLOCK read reports that the Specials row is locked.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsDataLockedException
        Inherits Deklarit.DataLockedException

        Public Sub New()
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
    ''' Thrown when the Specials row is missing or any of its five data columns differs from the
    ''' value captured in ReadRowSpecials.
    ''' </summary>
    <Serializable()> _
    Public Class SpecialsDataChangedException
        Inherits Deklarit.DataChangedException

        Public Sub New()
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

    'Implementation Details
    Private Gx_mode As StatementType
    ''' <summary>
    ''' These hold a copy of Gx_mode while nested steps overwrite it, so the outer mode can be put
    ''' back afterwards.
    ''' </summary>
    Private sMode29 As StatementType
    Private sMode30 As StatementType
    Private sMode28 As StatementType

    ''' <summary>
    ''' SpecialPrice as it stood when the row was loaded, captured by ReadRowSpecialsproducts. The
    ''' concurrency check compares it with the value read under UPDLOCK.
    ''' </summary>
    Private _SpecialPriceOriginal As Object

    ''' <summary>
    ''' The Specials column values as loaded, captured by ReadRowSpecials.
    ''' CheckOptimisticConcurrencySpecials compares them with the database before an update or
    ''' delete.
    ''' </summary>
    Private _SpecialDescriptionOriginal As Object
    Private _SpecialStartDateOriginal As Object
    Private _SpecialEndDateOriginal As Object
    Private _SpecialAllLevelsOriginal As Object
    Private _SpecialActiveOriginal As Object

    ''' <summary>
    ''' Initialize must run before the DataStore is built, because it also resets the scan counters
    ''' and the captured originals. The SpecialsDataSet created here is a placeholder that the
    ''' public callers overwrite.
    ''' </summary>
    Private Sub InitializeMembers()

        SpecialsSet = New SpecialsDataSet()

        Initialize()

        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
    End Sub

    ''' <summary>
    ''' The caller sets this to enlist the adapter in an outside transaction. Update hands it to the
    ''' read-write connection.
    ''' </summary>
    Public Property Transaction() As IDbTransaction Implements ISpecialsDataAdapter.Transaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Always reports Passthrough. The setter discards whatever value it is given.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements ISpecialsDataAdapter.MissingMappingAction, IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore. The setter discards whatever value it is given.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements ISpecialsDataAdapter.MissingSchemaAction, IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Returns a new, empty collection on every read, so mappings added to it are not kept between
    ''' calls.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements ISpecialsDataAdapter.TableMappings, IDataAdapter.TableMappings
        Get
            TableMappings = New System.Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Does not query the database and ignores schemaType. It returns the tables the dataset
    ''' already has, in order. For a dataset with no tables, the array is declared with
    ''' upper bound -1, and an empty array comes back.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements ISpecialsDataAdapter.FillSchema, IDataAdapter.FillSchema
        Dim dataTables(dataSet.Tables.Count - 1) As DataTable

        dataSet.Tables.CopyTo(dataTables, 0)

        Return dataTables
    End Function

    ''' <summary>
    ''' Reads the "SpecialID" column and delegates to the integer overload. That overload throws
    ''' SpecialsNotFoundException when no row matches.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As SpecialsDataSet, ByVal dataRecord As IDataRecord) As Integer Implements ISpecialsDataAdapter.Fill
        Return Me.Fill(dataSet, CType(dataRecord("SpecialID"), Integer))
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As SpecialsDataSet, ByVal dataRecord As DataRow) As Integer Implements ISpecialsDataAdapter.Fill
        Return Me.Fill(dataSet, CType(dataRecord("SpecialID"), Integer))
    End Function

    'Virtual instead of Shared because of data provider model
    Public Overridable Function FillBySpecialID(ByVal dataSet As SpecialsDataSet, ByVal specialID As Integer) As Boolean
        ' Loads one Special and its company and product rows into the caller's dataset. It returns
        ' whether the Specials row was found.
        InitializeMembers()

        Me.SpecialsSet = dataSet

        ' This row holds only the key that GetByPrimaryKey queries with. It is added to the table
        ' only if the lookup finds a row.
        Me.rowSpecials = Me.SpecialsSet.Specials.NewSpecialsRow

        Me.rowSpecials.SpecialID = specialID

        Try
            LoadTableSpecials()
            ' Marks the loaded rows Unchanged. Otherwise a later Update would see them as Added
            ' and insert them again.
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        ' RcdFound28 is left at 1 by GetByPrimaryKey only when the SELECT returned a row.
        If (Me.RcdFound28 = 0) Then
            Return False
        Else
            Return True
        End If

    End Function

    'In lieu of Shared
    Public Overridable Overloads Function Fill(ByVal dataSet As SpecialsDataSet, ByVal specialID As Integer) As Integer
        ' Unlike FillBySpecialID, a missing row is an error here. When a row is found, the return
        ' value is 1.
        If Not (Me.FillBySpecialID(dataSet, specialID)) Then
            Throw New SpecialsNotFoundException(String.Format(CultureInfo.InvariantCulture, _
                                             resourceManager.GetString("inex"), _
                                              New Object() {"Specials"}))
        End If

        Return 1
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As SpecialsDataSet) As Integer
        ' A parameter array from GetFillParameters switches this call to a single-row load. Its
        ' Value is converted to text and parsed, so it must hold an integer.
        If (Not fillDataParameters Is Nothing) AndAlso (Not fillDataParameters(0).Value Is Nothing) Then
            Return Me.Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString))
        Else
            Try
                InitializeMembers()
                SpecialsSet = dataSet
                Dim rowsBefore As Integer = dataSet.Specials.Rows.Count
                ' startRow 0 with maxRows -1 makes ScanStartSpecials omit TOP, so every Specials
                ' row and its children are loaded.
                LoadChildSpecials(0, - 1)
                dataSet.AcceptChanges()
                Return dataSet.Specials.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements ISpecialsDataAdapter.Fill, IDataAdapter.Fill
        ' TryCast gives Nothing for any other DataSet type; that set gets the rows by Merge from
        ' a temporary SpecialsDataSet.
        SpecialsSet = TryCast(dataSet, SpecialsDataSet)

        If (Not SpecialsSet Is Nothing) Then
            Return Fill(SpecialsSet)
        End If

        SpecialsSet = New SpecialsDataSet

        Dim rowsLoaded As Integer = Fill(SpecialsSet)

        dataSet.Merge(SpecialsSet)

        Return rowsLoaded

    End Function

    'Virtual instead of Shared because of data provider model
    Public Overridable Function FillPage(ByVal dataSet As SpecialsDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ISpecialsDataAdapter.FillPage
        ' Loads one page of Specials ordered by SpecialID, with their child rows. For example,
        ' startRow 20 and maxRows 10 loads the 21st through 30th ids. A negative maxRows loads
        ' everything. The return value is always 0.
        InitializeMembers()

        Me.SpecialsSet = dataSet

        Try
            LoadChildSpecials(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

    'Virtual instead of Shared because of data provider model
    Public Overridable Function GetRecordCount() As Integer

        ' Returns the total number of Specials rows. It uses its own DataStore and ignores the
        ' dataset and any paging.
        InitializeMembers()

        Try
            Return GetInternalRecordCount()
        Finally
            Cleanup()
        End Try
    End Function

    ''' <summary>
    ''' Counts with NOLOCK, so the result can include rows from transactions that have not committed
    ''' yet. The reader is read at column 0 without calling Read, because FetchData leaves it on the
    ''' single result row.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer

        Dim iReturnValue As Integer = 0

        connSpecialsSelect1 = dsDefault.GetReadOnlyConnection

        cmSpecialsSelect1 = connSpecialsSelect1.GetCommand("SELECT COUNT(*) FROM [Specials] (NOLOCK) ", False)

        SpecialsSelect1 = cmSpecialsSelect1.FetchData

        ' If the reader reports Nothing for the count, the result stays 0.
        If Not SpecialsSelect1.IsDBNull(0) Then
            iReturnValue = SpecialsSelect1.GetInt32(0)
        End If

        SpecialsSelect1.Close()
        dsDefault.CloseConnection(connSpecialsSelect1)

        Return iReturnValue

    End Function

    ''' <summary>
    ''' Builds a single Int parameter named SpecialID once and returns the same array on every later
    ''' call. A caller sets its Value and then calls Fill.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements ISpecialsDataAdapter.GetFillParameters, IDataAdapter.GetFillParameters

        If Me.fillDataParameters Is Nothing Then
            Me.fillDataParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("SpecialID", SqlDbType.Int)}
        End If

        GetFillParameters = Me.fillDataParameters

    End Function

    ''' <summary>
    ''' Saves every changed Specials row, and the changed child rows of each, in one transaction.
    ''' Any exception rolls everything back and is thrown again. Child rows are visited only while
    ''' their parent Specials row is being inserted, updated or deleted. The return value is always
    ''' 0.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements ISpecialsDataAdapter.Update, IDataAdapter.Update

        Dim rowSpecials As SpecialsDataSet.SpecialsRow

        Dim ex As Exception
        Dim daRows As IEnumerator

        Dim typedSet As SpecialsDataSet = CType(dataSet, SpecialsDataSet)
        InitializeMembers()

        ' The connection is obtained with any outside transaction, so the BeginTransaction below
        ' runs on that connection.
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

        SpecialsSet = typedSet

        If Not (SpecialsSet Is Nothing) Then

            Try

                connDefault.BeginTransaction()

                Try
                    daRows = Me.SpecialsSet.Specials.GetEnumerator()
                    While (daRows.MoveNext())
                        rowSpecials = CType(daRows.Current, SpecialsDataSet.SpecialsRow)
                        Me.rowSpecials = rowSpecials

                        ' IsRowChanged decides which rows are skipped. Unchanged parents are not
                        ' sent to the database.
                        If IsRowChanged(Me.rowSpecials) Then
                            ' Must run before the branch below. It sets Gx_mode and _Gxremove,
                            ' captures the original values, and for a deleted row swaps
                            ' Me.rowSpecials for a clone whose values can still be read.
                            Me.ReadRowSpecials()

                            ' Added rows are inserted, rows flagged by _Gxremove are deleted, and
                            ' every other changed row is updated.
                            If (Me.rowSpecials.RowState = DataRowState.Added) Then
                                Me.InsertSpecials()
                            Else
                                If Me._Gxremove Then
                                    Me.Delete()
                                Else
                                    Me.UpdateSpecials()
                                End If
                            End If
                        End If
                    End While
                Finally
                    ' The table enumerator is disposed even when a row fails, before the outer
                    ' Catch rolls back.
                    If (TypeOf daRows Is IDisposable) Then
                        CType(daRows, IDisposable).Dispose()
                    End If
                End Try
                connDefault.Commit()
                ' Row states are reset after Commit, so after a successful save the dataset holds
                ' no pending changes.
                dataSet.AcceptChanges()
            Catch ex
                ' Any failure, including the lock, changed-data, duplicate-key and foreign-key
                ' exceptions, undoes every statement sent in this call.
                connDefault.Rollback()
                Throw ex

            Finally
                Cleanup()
            End Try
        Else
            ' Reached only when dataSet is Nothing. Any other non-SpecialsDataSet fails at the
            ' CType above.
            Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Adds the current working SpecialsProducts row to the dataset during a load.
    ''' </summary>
    Private Sub LoadRowSpecialsproducts()

        AddRowSpecialsproducts()

    End Sub

    ''' <summary>
    ''' Prepares the current SpecialsProducts row for saving. It derives Gx_mode from the row state,
    ''' captures the original SpecialPrice, and flags deletion.
    ''' </summary>
    Private Sub ReadRowSpecialsproducts()
        Gx_mode = deklarit.utils.Mode.FromRowState(rowSpecialsProducts.RowState)

        If rowSpecialsProducts.RowState <> DataRowState.Added Then

            Me._SpecialPriceOriginal = rowSpecialsProducts("SpecialPrice", DataRowVersion.Original)

        Else

            ' An Added row has no Original version, so the current value is taken instead. The
            ' concurrency check skips inserts anyway.
            Me._SpecialPriceOriginal = rowSpecialsProducts("SpecialPrice")

        End If

        Me._Gxremove26 = (rowSpecialsProducts.RowState = DataRowState.Deleted)

        If Me._Gxremove26 Then

            ' The current values of a deleted DataRow cannot be read, so a clone carrying the
            ' original values replaces it. This lets the key lookups and the DELETE that follow
            ' read SpecialID and ProductID.
            rowSpecialsProducts = CType(deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowSpecialsProducts), SpecialsDataSet.SpecialsProductsRow)

        End If

    End Sub

    ''' <summary>
    ''' Rejects a SpecialsProducts row whose ProductID has no Product row, then copies the product's
    ''' PLU code and description into the row. Both connection and reader are closed on either path.
    ''' </summary>
    Private Sub CheckExtendedTableSpecialsproducts()

        Dim connSpecialsCheck_14 As ReadOnlyConnection
        Dim cmSpecialsCheck_14 As ReadOnlyCommand
        Dim SpecialsCheck_14 As IDataReader
        connSpecialsCheck_14 = dsDefault.GetReadOnlyConnection
        cmSpecialsCheck_14 = connSpecialsCheck_14.GetCommand("SELECT [ProductPLUCode], [ProductDescription] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)
        If cmSpecialsCheck_14.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsCheck_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
        End If
        cmSpecialsCheck_14.SetParameter(0, rowSpecialsProducts("ProductID"))
        SpecialsCheck_14 = cmSpecialsCheck_14.FetchData
        If Not cmSpecialsCheck_14.HasMoreRows Then
            SpecialsCheck_14.Close()
            dsDefault.CloseConnection(connSpecialsCheck_14)
            Throw New ProductForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, _
                                                                resourceManager.GetString("inex"), _
                                                                New Object() {"Product"}))
        End If

        ' These columns come from Product and are not written to SpecialsProducts. They are
        ' refreshed so the saved row matches what a load would produce.
        rowSpecialsProducts("ProductPLUCode") = dsDefault.Db.GetString(SpecialsCheck_14, 0)

        rowSpecialsProducts("ProductDescription") = dsDefault.Db.GetString(SpecialsCheck_14, 1)

        SpecialsCheck_14.Close()

        dsDefault.CloseConnection(connSpecialsCheck_14)

    End Sub

    ''' <summary>
    ''' Applies to updates and deletes only. It reads the stored row under UPDLOCK inside the
    ''' transaction and compares SpecialPrice with the captured original.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencySpecialsproducts()

        Dim cmSpecialsLock_14 As ReadWriteCommand
        Dim SpecialsLock_14 As IDataReader
        If Gx_mode <> StatementType.Insert Then
            ' UPDLOCK holds the row until the transaction ends, so no other writer can change it
            ' between this check and the write that follows.
            cmSpecialsLock_14 = connDefault.GetCommand("SELECT [SpecialID], [SpecialPrice], [ProductID] FROM [SpecialsProducts] (UPDLOCK) WHERE [SpecialID] = @SpecialID AND [ProductID] = @ProductID ", False)
            If cmSpecialsLock_14.IDbCommand.Parameters.Count = 0 Then
                cmSpecialsLock_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
                cmSpecialsLock_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
            End If
            cmSpecialsLock_14.SetParameter(0, rowSpecialsProducts("SpecialID"))
            cmSpecialsLock_14.SetParameter(1, rowSpecialsProducts("ProductID"))
            SpecialsLock_14 = cmSpecialsLock_14.FetchData
            If cmSpecialsLock_14.Locked Then
                SpecialsLock_14.Close()
                Throw New SpecialsProductsDataLockedException(String.Format(CultureInfo.InvariantCulture, _
                                                                      resourceManager.GetString("lock"), _
                                                                      New Object() {"SpecialsProducts"}))
            End If
            ' A missing row counts as changed. The comparison is by decimal value: if 5.00 was
            ' loaded and another user saved 4.50, Equals is False and
            ' SpecialsProductsDataChangedException is thrown.
            If Not cmSpecialsLock_14.HasMoreRows OrElse Not _SpecialPriceOriginal.Equals(dsDefault.Db.GetDecimal(SpecialsLock_14, 1)) Then
                SpecialsLock_14.Close()
                Throw New SpecialsProductsDataChangedException(String.Format(CultureInfo.InvariantCulture, _
                                                                       resourceManager.GetString("waschg"), _
                                                                       New Object() {"SpecialsProducts"}))
            End If
            SpecialsLock_14.Close()
        End If
    End Sub 'Check Optimistic Concurrency

    ''' <summary>
    ''' The order matters. The product must exist before anything is written, and the Updating event
    ''' fires before the INSERT while the Updated event fires after it. With Gx_mode set to Insert,
    ''' the concurrency step sends no query.
    ''' </summary>
    Private Sub InsertSpecialsproducts()
        CheckExtendedTableSpecialsproducts()
        CheckOptimisticConcurrencySpecialsproducts()
        AfterConfirmSpecialsproducts()
        Dim cmSpecialsInsert_14 As ReadWriteCommand
        ' Parameters are added only when the command has none, so a command handed back with its
        ' parameters already in place does not get duplicates. SetParameter addresses them by the
        ' position in which they were added.
        cmSpecialsInsert_14 = connDefault.GetCommand("INSERT INTO [SpecialsProducts] ([SpecialID], [SpecialPrice], [ProductID]) VALUES (@SpecialID, @SpecialPrice, @ProductID)", False)
        If cmSpecialsInsert_14.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsInsert_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
            cmSpecialsInsert_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialPrice", SqlDbType.Decimal))
            cmSpecialsInsert_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
        End If
        cmSpecialsInsert_14.SetParameter(0, rowSpecialsProducts("SpecialID"))
        cmSpecialsInsert_14.SetParameter(1, rowSpecialsProducts("SpecialPrice"))
        cmSpecialsInsert_14.SetParameter(2, rowSpecialsProducts("ProductID"))
        cmSpecialsInsert_14.ExecuteStmt()
        ' A duplicate SpecialID and ProductID pair surfaces here, and the exception rolls back the
        ' whole Update.
        If cmSpecialsInsert_14.DupKey Then
            Throw New SpecialsProductsDuplicateKeyException(resourceManager.GetString("noupdate"))
        End If
        OnSpecialsProductsUpdated(New SpecialsDataAdapter.SpecialsProductsEventArgs(rowSpecialsProducts, StatementType.Insert))
        EndLevelSpecialsproducts()
    End Sub 'Insert

    ''' <summary>
    ''' Only SpecialPrice is changed. SpecialID and ProductID are the WHERE key, so if ProductID was
    ''' edited in the dataset, the concurrency check looks for the new pair and throws
    ''' SpecialsProductsDataChangedException when it does not exist.
    ''' </summary>
    Private Sub UpdateSpecialsproducts()
        CheckExtendedTableSpecialsproducts()
        CheckOptimisticConcurrencySpecialsproducts()
        AfterConfirmSpecialsproducts()
        Dim cmSpecialsUpdate_14 As ReadWriteCommand
        cmSpecialsUpdate_14 = connDefault.GetCommand("UPDATE [SpecialsProducts] SET [SpecialPrice]=@SpecialPrice " & _
" WHERE [SpecialID] = @SpecialID AND [ProductID] = @ProductID", False)
        If cmSpecialsUpdate_14.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsUpdate_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialPrice", SqlDbType.Decimal))
            cmSpecialsUpdate_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
            cmSpecialsUpdate_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
        End If
        cmSpecialsUpdate_14.SetParameter(0, rowSpecialsProducts("SpecialPrice"))
        cmSpecialsUpdate_14.SetParameter(1, rowSpecialsProducts("SpecialID"))
        cmSpecialsUpdate_14.SetParameter(2, rowSpecialsProducts("ProductID"))
        cmSpecialsUpdate_14.ExecuteStmt()
        OnSpecialsProductsUpdated(New SpecialsDataAdapter.SpecialsProductsEventArgs(rowSpecialsProducts, StatementType.Update))
        EndLevelSpecialsproducts()
    End Sub 'Update

    ''' <summary>
    ''' Runs the concurrency check first, refreshes the product columns, raises Updating, deletes by
    ''' key and raises Updated. Gx_mode is forced to Delete because the caller's mode is not relied
    ''' on.
    ''' </summary>
    Private Sub DeleteSpecialsproducts()

        Gx_mode = StatementType.Delete
        CheckOptimisticConcurrencySpecialsproducts()
        OnDeleteControlsSpecialsproducts()
        AfterConfirmSpecialsproducts()
        Dim cmSpecialsDelete_14 As ReadWriteCommand
        cmSpecialsDelete_14 = connDefault.GetCommand("DELETE FROM [SpecialsProducts] " & _
" WHERE [SpecialID] = @SpecialID AND [ProductID] = @ProductID", False)
        If cmSpecialsDelete_14.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsDelete_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
            cmSpecialsDelete_14.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
        End If
        cmSpecialsDelete_14.ErrorMask = Deklarit.Data.ErrorMask.NotFound
        cmSpecialsDelete_14.SetParameter(0, rowSpecialsProducts("SpecialID"))
        cmSpecialsDelete_14.SetParameter(1, rowSpecialsProducts("ProductID"))
        cmSpecialsDelete_14.ExecuteStmt()
        OnSpecialsProductsUpdated(New SpecialsDataAdapter.SpecialsProductsEventArgs(rowSpecialsProducts, StatementType.Delete))
        ' Marks the working clone deleted after the database row is gone.
        rowSpecialsProducts.Delete()
        sMode29 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelSpecialsproducts()
        Gx_mode = sMode29
    End Sub 'Delete

    ''' <summary>
    ''' Refreshes the product columns on a row that is about to be deleted. Unlike
    ''' CheckExtendedTableSpecialsproducts, a missing Product is not an error; the columns are
    ''' simply left as they were.
    ''' </summary>
    Private Sub OnDeleteControlsSpecialsproducts()
        Dim connSpecialsCheck_26 As ReadOnlyConnection
        Dim cmSpecialsCheck_26 As ReadOnlyCommand
        Dim SpecialsCheck_26 As IDataReader
        connSpecialsCheck_26 = dsDefault.GetReadOnlyConnection
        cmSpecialsCheck_26 = connSpecialsCheck_26.GetCommand("SELECT [ProductPLUCode], [ProductDescription] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)
        If cmSpecialsCheck_26.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsCheck_26.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
        End If
        cmSpecialsCheck_26.SetParameter(0, rowSpecialsProducts("ProductID"))
        SpecialsCheck_26 = cmSpecialsCheck_26.FetchData
        If cmSpecialsCheck_26.HasMoreRows Then
            rowSpecialsProducts("ProductPLUCode") = dsDefault.Db.GetString(SpecialsCheck_26, 0)
            rowSpecialsProducts("ProductDescription") = dsDefault.Db.GetString(SpecialsCheck_26, 1)
        End If
        SpecialsCheck_26.Close()
        dsDefault.CloseConnection(connSpecialsCheck_26)
    End Sub ' OnDeleteControls Optimistic Concurrency

    Private Sub EndLevelSpecialsproducts()
        If Not (Gx_mode = StatementType.Insert) Then
        End If

    End Sub

    ''' <summary>
    ''' Cursor state shared by the ScanStart, ScanNext and ScanEnd routines for SpecialsProducts. It
    ''' stays open across the whole load loop.
    ''' </summary>
    Private connSpecialsProductsSelect2 As ReadOnlyConnection
    Private cmSpecialsProductsSelect2 As ReadOnlyCommand
    Private SpecialsProductsSelect2 As IDataReader

    ''' <summary>
    ''' Opens the child cursor for the current Special and loads its first row, which sets
    ''' RcdFound29 for the loop in LoadDataSpecialsproducts.
    ''' </summary>
    Private Sub ScanStartSpecialsproducts()
        connSpecialsProductsSelect2 = dsDefault.GetReadOnlyConnection
        ' The INNER JOIN drops any SpecialsProducts row whose ProductID has no Product row, so
        ' such rows are never loaded.
        cmSpecialsProductsSelect2 = connSpecialsProductsSelect2.GetCommand("SELECT T1.[SpecialID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[SpecialPrice], T1.[ProductID] FROM ([SpecialsProducts] T1 (NOLOCK) INNER JOIN [Product] T2 (NOLOCK) ON T2.[ProductID] = T1.[ProductID]) WHERE T1.[SpecialID] = @SpecialID ORDER BY T1.[SpecialID], T1.[ProductID] ", False)
        If cmSpecialsProductsSelect2.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsProductsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
        End If
        ' SpecialID comes from the working child row, which CreateNewRowSpecialsproducts copied
        ' from the parent. The parent must therefore be loaded first.
        cmSpecialsProductsSelect2.SetParameter(0, rowSpecialsProducts("SpecialID"))
        SpecialsProductsSelect2 = cmSpecialsProductsSelect2.FetchData
        RcdFound29 = 0
        ScanLoadSpecialsproducts()
    End Sub

    ''' <summary>
    ''' Advances the reader and copies the new current row, leaving RcdFound29 at 0 when the reader
    ''' is exhausted.
    ''' </summary>
    Private Sub ScanNextSpecialsproducts()
        cmSpecialsProductsSelect2.HasMoreRows = SpecialsProductsSelect2.Read
        RcdFound29 = 0
        ScanLoadSpecialsproducts()
    End Sub

    ''' <summary>
    ''' Advances the reader and sets RcdFound29 without copying any column into the working row.
    ''' </summary>
    Private Sub SkipNextSpecialsproducts()
        cmSpecialsProductsSelect2.HasMoreRows = SpecialsProductsSelect2.Read
        RcdFound29 = 0
        If cmSpecialsProductsSelect2.HasMoreRows Then
            RcdFound29 = 1
        End If
    End Sub

    ''' <summary>
    ''' Reader column 0, SpecialID, is not copied because the working row already carries the
    ''' parent's id.
    ''' </summary>
    Private Sub ScanLoadSpecialsproducts()
        Gx_mode = StatementType.Select
        If cmSpecialsProductsSelect2.HasMoreRows Then
            RcdFound29 = 1
            rowSpecialsProducts("ProductPLUCode") = dsDefault.Db.GetString(SpecialsProductsSelect2, 1)
            rowSpecialsProducts("ProductDescription") = dsDefault.Db.GetString(SpecialsProductsSelect2, 2)
            rowSpecialsProducts("SpecialPrice") = dsDefault.Db.GetDecimal(SpecialsProductsSelect2, 3)
            rowSpecialsProducts("ProductID") = dsDefault.Db.GetInt32(SpecialsProductsSelect2, 4)
            rowSpecialsProducts("ProductPLUCode") = dsDefault.Db.GetString(SpecialsProductsSelect2, 1)
            rowSpecialsProducts("ProductDescription") = dsDefault.Db.GetString(SpecialsProductsSelect2, 2)
        End If
    End Sub 'LoadRow

    ''' <summary>
    ''' Must run after the load loop ends, or the reader and its connection stay open.
    ''' </summary>
    Private Sub ScanEndSpecialsproducts()
        SpecialsProductsSelect2.Close()
        dsDefault.CloseConnection(connSpecialsProductsSelect2)
    End Sub

    ''' <summary>
    ''' Raises SpecialsProductsUpdating with the current Gx_mode, so handlers see the row before its
    ''' statement is sent.
    ''' </summary>
    Private Sub AfterConfirmSpecialsproducts()
        OnSpecialsProductsUpdating(New SpecialsDataAdapter.SpecialsProductsEventArgs(rowSpecialsProducts, Gx_mode))
    End Sub 'AfterConfirm

    Private Sub AddRowSpecialsproducts()
        SpecialsSet.SpecialsProducts.AddSpecialsProductsRow(rowSpecialsProducts)
    End Sub

    ''' <summary>
    ''' Adds the current working SpecialsCompany row to the dataset during a load.
    ''' </summary>
    Private Sub LoadRowSpecialscompany()

        AddRowSpecialscompany()

    End Sub

    ''' <summary>
    ''' Derives Gx_mode from the row state and flags deletion. No original values are captured
    ''' because the company concurrency check compares only the key.
    ''' </summary>
    Private Sub ReadRowSpecialscompany()
        Gx_mode = deklarit.utils.Mode.FromRowState(rowSpecialsCompany.RowState)

        If rowSpecialsCompany.RowState <> DataRowState.Added Then

        Else

        End If

        Me._Gxremove23 = (rowSpecialsCompany.RowState = DataRowState.Deleted)

        If Me._Gxremove23 Then

            ' A deleted row's current values cannot be read, so a clone with the original key
            ' values is used for the lookup and the DELETE.
            rowSpecialsCompany = CType(deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowSpecialsCompany), SpecialsDataSet.SpecialsCompanyRow)

        End If

    End Sub

    ''' <summary>
    ''' Rejects a SpecialsCompany row whose CompanyID has no Company row, then copies CompanyName
    ''' into the row from the Company table.
    ''' </summary>
    Private Sub CheckExtendedTableSpecialscompany()

        Dim connSpecialsCheck_15 As ReadOnlyConnection
        Dim cmSpecialsCheck_15 As ReadOnlyCommand
        Dim SpecialsCheck_15 As IDataReader
        connSpecialsCheck_15 = dsDefault.GetReadOnlyConnection
        cmSpecialsCheck_15 = connSpecialsCheck_15.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
        If cmSpecialsCheck_15.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsCheck_15.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
        End If
        cmSpecialsCheck_15.SetParameter(0, rowSpecialsCompany("CompanyID"))
        SpecialsCheck_15 = cmSpecialsCheck_15.FetchData
        If Not cmSpecialsCheck_15.HasMoreRows Then
            SpecialsCheck_15.Close()
            dsDefault.CloseConnection(connSpecialsCheck_15)
            Throw New CompanyForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, _
                                                                resourceManager.GetString("inex"), _
                                                                New Object() {"Company"}))
        End If

        rowSpecialsCompany("CompanyName") = dsDefault.Db.GetString(SpecialsCheck_15, 0)

        SpecialsCheck_15.Close()

        dsDefault.CloseConnection(connSpecialsCheck_15)

    End Sub

    ''' <summary>
    ''' For updates and deletes, the row must still exist when read under UPDLOCK. With no data
    ''' columns to compare, existence is the only change detected.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencySpecialscompany()

        Dim cmSpecialsLock_15 As ReadWriteCommand
        Dim SpecialsLock_15 As IDataReader
        If Gx_mode <> StatementType.Insert Then
            cmSpecialsLock_15 = connDefault.GetCommand("SELECT [SpecialID], [CompanyID] FROM [SpecialsCompany] (UPDLOCK) WHERE [SpecialID] = @SpecialID AND [CompanyID] = @CompanyID ", False)
            If cmSpecialsLock_15.IDbCommand.Parameters.Count = 0 Then
                cmSpecialsLock_15.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
                cmSpecialsLock_15.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
            End If
            cmSpecialsLock_15.SetParameter(0, rowSpecialsCompany("SpecialID"))
            cmSpecialsLock_15.SetParameter(1, rowSpecialsCompany("CompanyID"))
            SpecialsLock_15 = cmSpecialsLock_15.FetchData
            If cmSpecialsLock_15.Locked Then
                SpecialsLock_15.Close()
                Throw New SpecialsCompanyDataLockedException(String.Format(CultureInfo.InvariantCulture, _
                                                                      resourceManager.GetString("lock"), _
                                                                      New Object() {"SpecialsCompany"}))
            End If
            If Not cmSpecialsLock_15.HasMoreRows Then
                SpecialsLock_15.Close()
                Throw New SpecialsCompanyDataChangedException(String.Format(CultureInfo.InvariantCulture, _
                                                                       resourceManager.GetString("waschg"), _
                                                                       New Object() {"SpecialsCompany"}))
            End If
            SpecialsLock_15.Close()
        End If
    End Sub 'Check Optimistic Concurrency

    ''' <summary>
    ''' Checks that the company exists, raises Updating, inserts the key pair and raises Updated. A
    ''' duplicate pair throws SpecialsCompanyDuplicateKeyException and rolls back the save.
    ''' </summary>
    Private Sub InsertSpecialscompany()

        CheckExtendedTableSpecialscompany()

        CheckOptimisticConcurrencySpecialscompany()

        AfterConfirmSpecialscompany()

        Dim cmSpecialsInsert_15 As ReadWriteCommand

        cmSpecialsInsert_15 = connDefault.GetCommand("INSERT INTO [SpecialsCompany] ([SpecialID], [CompanyID]) VALUES (@SpecialID, @CompanyID)", False)
        If cmSpecialsInsert_15.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsInsert_15.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
            cmSpecialsInsert_15.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
        End If
        cmSpecialsInsert_15.SetParameter(0, rowSpecialsCompany("SpecialID"))
        cmSpecialsInsert_15.SetParameter(1, rowSpecialsCompany("CompanyID"))
        cmSpecialsInsert_15.ExecuteStmt()

        If cmSpecialsInsert_15.DupKey Then

            Throw New SpecialsCompanyDuplicateKeyException(resourceManager.GetString("noupdate"))

        End If

        OnSpecialsCompanyUpdated(New SpecialsDataAdapter.SpecialsCompanyEventArgs(rowSpecialsCompany, StatementType.Insert))

        EndLevelSpecialscompany()

    End Sub 'Insert

    ''' <summary>
    ''' Sends no statement to the database. The only columns written to SpecialsCompany are
    ''' SpecialID and CompanyID, and both are the key. The company is still validated, the row is
    ''' locked and checked, and both events are raised.
    ''' </summary>
    Private Sub UpdateSpecialscompany()
        CheckExtendedTableSpecialscompany()
        CheckOptimisticConcurrencySpecialscompany()
        AfterConfirmSpecialscompany()
        OnSpecialsCompanyUpdated(New SpecialsDataAdapter.SpecialsCompanyEventArgs(rowSpecialsCompany, StatementType.Update))
        EndLevelSpecialscompany()
    End Sub 'Update

    ''' <summary>
    ''' Mirrors DeleteSpecialsproducts: concurrency check, refresh of CompanyName, Updating event,
    ''' DELETE by key pair, Updated event, then the working row is marked deleted.
    ''' </summary>
    Private Sub DeleteSpecialscompany()

        Gx_mode = StatementType.Delete
        CheckOptimisticConcurrencySpecialscompany()
        OnDeleteControlsSpecialscompany()
        AfterConfirmSpecialscompany()
        Dim cmSpecialsDelete_15 As ReadWriteCommand
        cmSpecialsDelete_15 = connDefault.GetCommand("DELETE FROM [SpecialsCompany] " & _
" WHERE [SpecialID] = @SpecialID AND [CompanyID] = @CompanyID", False)
        If cmSpecialsDelete_15.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsDelete_15.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
            cmSpecialsDelete_15.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
        End If
        cmSpecialsDelete_15.ErrorMask = Deklarit.Data.ErrorMask.NotFound
        cmSpecialsDelete_15.SetParameter(0, rowSpecialsCompany("SpecialID"))
        cmSpecialsDelete_15.SetParameter(1, rowSpecialsCompany("CompanyID"))
        cmSpecialsDelete_15.ExecuteStmt()
        OnSpecialsCompanyUpdated(New SpecialsDataAdapter.SpecialsCompanyEventArgs(rowSpecialsCompany, StatementType.Delete))
        rowSpecialsCompany.Delete()
        sMode30 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelSpecialscompany()
        Gx_mode = sMode30
    End Sub 'Delete

    ''' <summary>
    ''' Refreshes CompanyName before a delete. A missing Company row is not an error here.
    ''' </summary>
    Private Sub OnDeleteControlsSpecialscompany()
        Dim connSpecialsCheck_27 As ReadOnlyConnection
        Dim cmSpecialsCheck_27 As ReadOnlyCommand
        Dim SpecialsCheck_27 As IDataReader
        connSpecialsCheck_27 = dsDefault.GetReadOnlyConnection
        cmSpecialsCheck_27 = connSpecialsCheck_27.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
        If cmSpecialsCheck_27.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsCheck_27.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
        End If
        cmSpecialsCheck_27.SetParameter(0, rowSpecialsCompany("CompanyID"))
        SpecialsCheck_27 = cmSpecialsCheck_27.FetchData
        If cmSpecialsCheck_27.HasMoreRows Then
            rowSpecialsCompany("CompanyName") = dsDefault.Db.GetString(SpecialsCheck_27, 0)
        End If
        SpecialsCheck_27.Close()
        dsDefault.CloseConnection(connSpecialsCheck_27)
    End Sub ' OnDeleteControls Optimistic Concurrency

    Private Sub EndLevelSpecialscompany()
        If Not (Gx_mode = StatementType.Insert) Then
        End If

    End Sub

    Private connSpecialsCompanySelect2 As ReadOnlyConnection
    Private cmSpecialsCompanySelect2 As ReadOnlyCommand
    Private SpecialsCompanySelect2 As IDataReader

    ''' <summary>
    ''' Opens the company cursor for the current Special and loads its first row. The INNER JOIN
    ''' skips links to Company rows that no longer exist.
    ''' </summary>
    Private Sub ScanStartSpecialscompany()
        connSpecialsCompanySelect2 = dsDefault.GetReadOnlyConnection
        cmSpecialsCompanySelect2 = connSpecialsCompanySelect2.GetCommand("SELECT T1.[SpecialID], T2.[CompanyName], T1.[CompanyID] FROM ([SpecialsCompany] T1 (NOLOCK) INNER JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[SpecialID] = @SpecialID ORDER BY T1.[SpecialID], T1.[CompanyID] ", False)
        If cmSpecialsCompanySelect2.IDbCommand.Parameters.Count = 0 Then
            cmSpecialsCompanySelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
        End If
        cmSpecialsCompanySelect2.SetParameter(0, rowSpecialsCompany("SpecialID"))
        SpecialsCompanySelect2 = cmSpecialsCompanySelect2.FetchData
        RcdFound30 = 0
        ScanLoadSpecialscompany()
    End Sub

    Private Sub ScanNextSpecialscompany()
        cmSpecialsCompanySelect2.HasMoreRows = SpecialsCompanySelect2.Read
        RcdFound30 = 0
        ScanLoadSpecialscompany()
    End Sub

    Private Sub SkipNextSpecialscompany()
        cmSpecialsCompanySelect2.HasMoreRows = SpecialsCompanySelect2.Read
        RcdFound30 = 0
        If cmSpecialsCompanySelect2.HasMoreRows Then
            RcdFound30 = 1
        End If
    End Sub

    ''' <summary>
    ''' Copies the joined CompanyName and the CompanyID. SpecialID is already set from the parent by
    ''' CreateNewRowSpecialscompany.
    ''' </summary>
    Private Sub ScanLoadSpecialscompany()
        Gx_mode = StatementType.Select
        If cmSpecialsCompanySelect2.HasMoreRows Then
            RcdFound30 = 1
            rowSpecialsCompany("CompanyName") = dsDefault.Db.GetString(SpecialsCompanySelect2, 1)
            rowSpecialsCompany("CompanyID") = dsDefault.Db.GetInt32(SpecialsCompanySelect2, 2)
            rowSpecialsCompany("CompanyName") = dsDefault.Db.GetString(SpecialsCompanySelect2, 1)
        End If
    End Sub 'LoadRow

    Private Sub ScanEndSpecialscompany()
        SpecialsCompanySelect2.Close()
        dsDefault.CloseConnection(connSpecialsCompanySelect2)
    End Sub

    ''' <summary>
    ''' Raises SpecialsCompanyUpdating with the current Gx_mode before the statement for this row is
    ''' sent.
    ''' </summary>
    Private Sub AfterConfirmSpecialscompany()
        OnSpecialsCompanyUpdating(New SpecialsDataAdapter.SpecialsCompanyEventArgs(rowSpecialsCompany, Gx_mode))
    End Sub 'AfterConfirm

    Private Sub AddRowSpecialscompany()
        SpecialsSet.SpecialsCompany.AddSpecialsCompanyRow(rowSpecialsCompany)
    End Sub


#Region "SpecialsDatasetParent"

    ''' <summary>
    ''' Used by FillBySpecialID. Child rows are loaded only when the key lookup found the parent.
    ''' </summary>
    Private Sub LoadTableSpecials()

        GetByPrimaryKey()

        If RcdFound28 = 1 Then
            AddRowSpecials()

            LoadChildSpecialscompany()

            LoadChildSpecialsproducts()

        End If

    End Sub

#End Region

#Region "SpecialsDatasetChild"

    ''' <summary>
    ''' Used by the paged load. The parent is added before its children, because
    ''' CreateNewRowSpecialscompany and CreateNewRowSpecialsproducts copy their SpecialID from
    ''' rowSpecials.
    ''' </summary>
    Private Sub LoadRowSpecials()

        AddRowSpecials()

        LoadChildSpecialscompany()

        LoadChildSpecialsproducts()

    End Sub

#End Region

#Region "ReadRow"

    ''' <summary>
    ''' Prepares the current Specials row for saving. It derives Gx_mode from the row state,
    ''' normalizes the dates, captures original values for the concurrency check and flags deletion.
    ''' </summary>
    Private Sub ReadRowSpecials()
        Gx_mode = deklarit.utils.Mode.FromRowState(rowSpecials.RowState)

        If rowSpecials.RowState <> DataRowState.Deleted Then
            ' Skipped for deleted rows, whose current values cannot be read or written. The dates
            ' pass through DateTimeUtil.ResetMillisecondsObject before being written.
            rowSpecials("SpecialStartDate") = deklarit.utils.DateTimeUtil.ResetMillisecondsObject(rowSpecials("SpecialStartDate"))
            rowSpecials("SpecialEndDate") = deklarit.utils.DateTimeUtil.ResetMillisecondsObject(rowSpecials("SpecialEndDate"))
        End If

        If rowSpecials.RowState <> DataRowState.Added Then

            ' The Original version is what was loaded. CheckOptimisticConcurrencySpecials compares
            ' these values with the locked database row.
            Me._SpecialDescriptionOriginal = rowSpecials("SpecialDescription", DataRowVersion.Original)
            Me._SpecialStartDateOriginal = rowSpecials("SpecialStartDate", DataRowVersion.Original)
            Me._SpecialEndDateOriginal = rowSpecials("SpecialEndDate", DataRowVersion.Original)
            Me._SpecialAllLevelsOriginal = rowSpecials("SpecialAllLevels", DataRowVersion.Original)
            Me._SpecialActiveOriginal = rowSpecials("SpecialActive", DataRowVersion.Original)

        Else

            ' Added rows have no Original version. These values are captured but not compared,
            ' because inserts skip the concurrency check.
            Me._SpecialDescriptionOriginal = rowSpecials("SpecialDescription")
            Me._SpecialStartDateOriginal = rowSpecials("SpecialStartDate")
            Me._SpecialEndDateOriginal = rowSpecials("SpecialEndDate")
            Me._SpecialAllLevelsOriginal = rowSpecials("SpecialAllLevels")
            Me._SpecialActiveOriginal = rowSpecials("SpecialActive")

        End If

        Me._Gxremove = (rowSpecials.RowState = DataRowState.Deleted)

        If Me._Gxremove Then

            ' After this swap, Delete and the child processing read SpecialID from a clone that
            ' carries the original values.
            rowSpecials = CType(deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowSpecials), SpecialsDataSet.SpecialsRow)

        End If

    End Sub

#End Region

#Region "GetByPrimaryKey"

    ''' <summary>
    ''' Looks up one Specials row by the SpecialID already set on rowSpecials. On a hit it fills
    ''' every column and sets RcdFound28 to 1; otherwise it sets RcdFound28 to 0 and the row is left
    ''' holding only its key.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim connDefaultSelect1_13 As ReadOnlyConnection
        Dim cmDefaultSelect1_13 As ReadOnlyCommand
        Dim DefaultSelect1_13 As IDataReader
        connDefaultSelect1_13 = dsDefault.GetReadOnlyConnection
        cmDefaultSelect1_13 = connDefaultSelect1_13.GetCommand("SELECT [SpecialID], [SpecialDescription], [SpecialStartDate], [SpecialEndDate], [SpecialAllLevels], [SpecialActive] FROM [Specials] (NOLOCK) WHERE [SpecialID] = @SpecialID ", False)
        If cmDefaultSelect1_13.IDbCommand.Parameters.Count = 0 Then
            cmDefaultSelect1_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
        End If
        cmDefaultSelect1_13.SetParameter(0, rowSpecials("SpecialID"))
        DefaultSelect1_13 = cmDefaultSelect1_13.FetchData
        If cmDefaultSelect1_13.HasMoreRows Then
            RcdFound28 = 1
            rowSpecials("SpecialID") = dsDefault.Db.GetInt32(DefaultSelect1_13, 0)
            rowSpecials("SpecialDescription") = dsDefault.Db.GetString(DefaultSelect1_13, 1)
            rowSpecials("SpecialStartDate") = dsDefault.Db.GetDateTime(DefaultSelect1_13, 2)
            rowSpecials("SpecialEndDate") = dsDefault.Db.GetDateTime(DefaultSelect1_13, 3)
            rowSpecials("SpecialAllLevels") = dsDefault.Db.GetBoolean(DefaultSelect1_13, 4)
            rowSpecials("SpecialActive") = dsDefault.Db.GetBoolean(DefaultSelect1_13, 5)
            sMode28 = Gx_mode
            Gx_mode = StatementType.Select
            Gx_mode = sMode28
        Else
            RcdFound28 = 0
        End If
        DefaultSelect1_13.Close()
        dsDefault.CloseConnection(connDefaultSelect1_13)
    End Sub

#End Region

#Region "CheckOptimisticConcurrency"

    ''' <summary>
    ''' For updates and deletes, reads the Specials row under UPDLOCK inside the transaction. It
    ''' throws the locked exception if the row is held, and the changed exception if the row is gone
    ''' or any column differs from what was loaded.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencySpecials()

        Dim cmDefaultLock_13 As ReadWriteCommand

        Dim DefaultLock_13 As IDataReader

        If Gx_mode <> StatementType.Insert Then

            cmDefaultLock_13 = connDefault.GetCommand("SELECT [SpecialID], [SpecialDescription], [SpecialStartDate], [SpecialEndDate], [SpecialAllLevels], [SpecialActive] FROM [Specials] (UPDLOCK) WHERE [SpecialID] = @SpecialID ", False)
            If cmDefaultLock_13.IDbCommand.Parameters.Count = 0 Then
                cmDefaultLock_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
            End If
            cmDefaultLock_13.SetParameter(0, rowSpecials("SpecialID"))

            DefaultLock_13 = cmDefaultLock_13.FetchData

            If cmDefaultLock_13.Locked Then
                DefaultLock_13.Close()
                Throw New SpecialsDataLockedException(String.Format(CultureInfo.InvariantCulture, _
                                                                    resourceManager.GetString("lock"), _
                                                                    New Object() {"Specials"}))
            End If

            ' The text is compared with StringUtil.ObjectStringEquals, the dates with
            ' DateTimeUtil.ObjectDateTimeEquals, and the flags by boxed Boolean Equals. For
            ' example, if SpecialActive was loaded as True and another user saved False, the last
            ' test fails and the save rolls back.
            If Not cmDefaultLock_13.HasMoreRows OrElse Not StringUtil.ObjectStringEquals(Me._SpecialDescriptionOriginal, dsDefault.Db.GetString(DefaultLock_13, 1)) OrElse Not deklarit.Utils.DateTimeUtil.ObjectDateTimeEquals(Me._SpecialStartDateOriginal, dsDefault.Db.GetDateTime(DefaultLock_13, 2)) OrElse Not deklarit.Utils.DateTimeUtil.ObjectDateTimeEquals(Me._SpecialEndDateOriginal, dsDefault.Db.GetDateTime(DefaultLock_13, 3)) OrElse Not Me._SpecialAllLevelsOriginal.Equals(dsDefault.Db.GetBoolean(DefaultLock_13, 4)) OrElse Not Me._SpecialActiveOriginal.Equals(dsDefault.Db.GetBoolean(DefaultLock_13, 5)) Then
                DefaultLock_13.Close()
                Throw New SpecialsDataChangedException(String.Format(CultureInfo.InvariantCulture, _
                                                                     resourceManager.GetString("waschg"), _
                                         New Object() {"Specials"}))
            End If

            DefaultLock_13.Close()

        End If

    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' With Gx_mode set to Insert, the concurrency step sends no query. The INSERT returns the new
    ''' identity, which is written into the row before the child rows are processed.
    ''' </summary>
    Private Sub InsertSpecials()

        CheckOptimisticConcurrencySpecials()

        AfterConfirmSpecials()

        Dim DefaultIns_13 As ReadWriteCommand

        Dim SpecialsDataReader As IDataReader

        ' SpecialID is not inserted; the database generates it. The batch then selects
        ' SCOPE_IDENTITY() so the new value comes back on the same command.
        DefaultIns_13 = connDefault.GetCommand("INSERT INTO [Specials] ([SpecialDescription], [SpecialStartDate], " & _
"[SpecialEndDate], [SpecialAllLevels], [SpecialActive])" & _
" VALUES (@SpecialDescription, @SpecialStartDate, @SpecialEndDate, @SpecialAllLevels, " & _
"@SpecialActive); SELECT SCOPE_IDENTITY()", False)

        If DefaultIns_13.IDbCommand.Parameters.Count = 0 Then
            DefaultIns_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialDescription", SqlDbType.VarChar, 50))
            DefaultIns_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialStartDate", SqlDbType.DateTime))
            DefaultIns_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialEndDate", SqlDbType.DateTime))
            DefaultIns_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialAllLevels", SqlDbType.Bit))
            DefaultIns_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialActive", SqlDbType.Bit))
        End If
        DefaultIns_13.SetParameter(0, rowSpecials("SpecialDescription"))
        DefaultIns_13.SetParameterDateTimeObject(1, rowSpecials("SpecialStartDate"))
        DefaultIns_13.SetParameterDateTimeObject(2, rowSpecials("SpecialEndDate"))
        DefaultIns_13.SetParameter(3, rowSpecials("SpecialAllLevels"))
        DefaultIns_13.SetParameter(4, rowSpecials("SpecialActive"))
        SpecialsDataReader = DefaultIns_13.FetchData()
        ' SCOPE_IDENTITY() returns a numeric value, so it is read as Decimal and converted. For
        ' example, 57D becomes 57 in rowSpecials.SpecialID.
        rowSpecials.SpecialID = Convert.ToInt32(SpecialsDataReader.GetDecimal(0))
        'Check IDENTITY
        SpecialsDataReader.Close()
        If DefaultIns_13.DupKey Then
        End If

        OnSpecialsUpdated(New SpecialsDataAdapter.SpecialsEventArgs(rowSpecials, StatementType.Insert))
        ' Runs after the parent row exists in the database. Child rows are matched against the
        ' SpecialID now held in rowSpecials.
        ProcessLevelSpecials()
        EndLevelSpecials()

    End Sub 'Insert

#End Region

#Region "Update"


    ''' <summary>
    ''' Checks for concurrent changes, raises Updating, writes all five data columns by SpecialID,
    ''' raises Updated, and then saves the child rows.
    ''' </summary>
    Private Sub UpdateSpecials()

        CheckOptimisticConcurrencySpecials()

        AfterConfirmSpecials()

        Dim cmSpecialsUpdate_13 As ReadWriteCommand

        cmSpecialsUpdate_13 = connDefault.GetCommand("UPDATE [Specials] SET [SpecialDescription]=@SpecialDescription, [SpecialStartDate]=@SpecialStartDate, " & _
        "[SpecialEndDate]=@SpecialEndDate, [SpecialAllLevels]=@SpecialAllLevels, [SpecialActive]=@SpecialActive " & _
         " WHERE [SpecialID] = @SpecialID", False)

        If cmSpecialsUpdate_13.IDbCommand.Parameters.Count = 0 Then

            cmSpecialsUpdate_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialDescription", SqlDbType.VarChar, 50))
            cmSpecialsUpdate_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialStartDate", SqlDbType.DateTime))
            cmSpecialsUpdate_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialEndDate", SqlDbType.DateTime))
            cmSpecialsUpdate_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialAllLevels", SqlDbType.Bit))
            cmSpecialsUpdate_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialActive", SqlDbType.Bit))
            ' SpecialID is added last, so it sits at position 5 for the SetParameter calls below.
            ' The positions must stay in step with this order.
            cmSpecialsUpdate_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
        End If
        cmSpecialsUpdate_13.SetParameter(0, rowSpecials("SpecialDescription"))
        cmSpecialsUpdate_13.SetParameterDateTimeObject(1, rowSpecials("SpecialStartDate"))
        cmSpecialsUpdate_13.SetParameterDateTimeObject(2, rowSpecials("SpecialEndDate"))
        cmSpecialsUpdate_13.SetParameter(3, rowSpecials("SpecialAllLevels"))
        cmSpecialsUpdate_13.SetParameter(4, rowSpecials("SpecialActive"))
        cmSpecialsUpdate_13.SetParameter(5, rowSpecials("SpecialID"))

        cmSpecialsUpdate_13.ExecuteStmt()

        OnSpecialsUpdated(New SpecialsDataAdapter.SpecialsEventArgs(rowSpecials, StatementType.Update))

        ProcessLevelSpecials()

        EndLevelSpecials()

    End Sub

#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes one Special. The concurrency check runs first, then the child rows matching this
    ''' SpecialID are processed, and only after that is the Specials row removed.
    ''' </summary>
    Private Sub Delete()

        Gx_mode = StatementType.Delete

        CheckOptimisticConcurrencySpecials()

        ' Child rows are handled before the parent DELETE, so the child statements go out while
        ' the Specials row still exists.
        ProcessNestedLevelSpecialscompany()
        ProcessNestedLevelSpecialsproducts()

        AfterConfirmSpecials()

        Dim cmDefaultDel_13 As ReadWriteCommand

        cmDefaultDel_13 = connDefault.GetCommand("DELETE FROM [Specials]  WHERE [SpecialID] = @SpecialID", False)

        If cmDefaultDel_13.IDbCommand.Parameters.Count = 0 Then
            cmDefaultDel_13.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SpecialID", SqlDbType.Int))
        End If

        cmDefaultDel_13.ErrorMask = Deklarit.Data.ErrorMask.NotFound

        cmDefaultDel_13.SetParameter(0, rowSpecials("SpecialID"))

        cmDefaultDel_13.ExecuteStmt()
        OnSpecialsUpdated(New SpecialsDataAdapter.SpecialsEventArgs(rowSpecials, StatementType.Delete))
        rowSpecials.Delete()
        sMode28 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelSpecials()
        Gx_mode = sMode28
    End Sub

#End Region

#Region "ProcessNestedLevels"

    ''' <summary>
    ''' Walks every SpecialsCompany row in the dataset and saves the changed ones that belong to the
    ''' current Special. It inserts Added rows, deletes rows flagged by _Gxremove23 and updates the
    ''' rest.
    ''' </summary>
    Private Sub ProcessNestedLevelSpecialscompany()

        Dim daRows As IEnumerator
        Dim daRow As DataRow
        daRows = Me.SpecialsSet.SpecialsCompany.GetEnumerator()
        Dim belongsToSpecial As Boolean
        While (daRows.MoveNext())
            daRow = CType(daRows.Current, DataRow)
            Me.rowSpecialsCompany = CType(daRow, SpecialsDataSet.SpecialsCompanyRow)
            
            If IsRowChanged(Me.rowSpecialsCompany) Then
                If rowSpecialsCompany.RowState <> DataRowState.Deleted Then
                    ' A live row's SpecialID can be read directly.
                    belongsToSpecial = (rowSpecialsCompany.SpecialID = rowSpecials.SpecialID)
                Else
                    ' The current version of a deleted row cannot be read, so the Original
                    ' SpecialID is compared instead.
                    belongsToSpecial = rowSpecialsCompany("SpecialID", DataRowVersion.Original).Equals(rowSpecials.SpecialID)
                End If
                If (belongsToSpecial) Then
                    Me.ReadRowSpecialscompany()
                    If (Me.rowSpecialsCompany.RowState = DataRowState.Added) Then

                        ' Gx_mode is set explicitly for each child, which overwrites the parent's
                        ' mode. ProcessLevelSpecials saves and restores the parent's mode around
                        ' these calls.
                        Gx_mode = StatementType.Insert
                        Me.InsertSpecialscompany()

                    Else

                        If (Me._Gxremove23) Then

                            Gx_mode = StatementType.Delete
                            Me.DeleteSpecialscompany()
                        Else

                            Gx_mode = StatementType.Update
                            Me.UpdateSpecialscompany()
                        End If
                    End If
                End If
            End If
        End While
    End Sub ' Process Nested Tables - Updates		

    ''' <summary>
    ''' Same walk as for SpecialsCompany, applied to SpecialsProducts rows that belong to the
    ''' current Special.
    ''' </summary>
    Private Sub ProcessNestedLevelSpecialsproducts()

        Dim daRows As IEnumerator
        Dim daRow As DataRow
        daRows = Me.SpecialsSet.SpecialsProducts.GetEnumerator()
        Dim belongsToSpecial As Boolean
        While (daRows.MoveNext())
            daRow = CType(daRows.Current, DataRow)
            Me.rowSpecialsProducts = CType(daRow, SpecialsDataSet.SpecialsProductsRow)
            
            If IsRowChanged(Me.rowSpecialsProducts) Then
                If rowSpecialsProducts.RowState <> DataRowState.Deleted Then
                    belongsToSpecial = (rowSpecialsProducts.SpecialID = rowSpecials.SpecialID)
                Else
                    belongsToSpecial = rowSpecialsProducts("SpecialID", DataRowVersion.Original).Equals(rowSpecials.SpecialID)
                End If
                If (belongsToSpecial) Then
                    Me.ReadRowSpecialsproducts()
                    If (Me.rowSpecialsProducts.RowState = DataRowState.Added) Then

                        Gx_mode = StatementType.Insert
                        Me.InsertSpecialsproducts()

                    Else

                        If (Me._Gxremove26) Then

                            Gx_mode = StatementType.Delete
                            Me.DeleteSpecialsproducts()
                        Else

                            Gx_mode = StatementType.Update
                            Me.UpdateSpecialsproducts()
                        End If
                    End If
                End If
            End If
        End While
    End Sub ' Process Nested Tables - Updates		

#End Region

#Region "ProcessLevel"

    ''' <summary>
    ''' Keeps the parent's Gx_mode across the nested saves, which set their own mode for each child
    ''' row.
    ''' </summary>
    Private Sub ProcessLevelSpecials()

        sMode28 = Gx_mode
        ProcessNestedLevelSpecialscompany()
        ProcessNestedLevelSpecialsproducts()
        Gx_mode = sMode28

    End Sub

    Private Sub EndLevelSpecials()
        If Not (Gx_mode = StatementType.Insert) Then
        End If

    End Sub

#End Region

#Region "ScanRoutines"

    ''' <summary>
    ''' Cursor state for the Specials scan. It stays open from ScanStartSpecials until
    ''' ScanEndSpecials.
    ''' </summary>
    Private connSpecialsSelect4 As ReadOnlyConnection
    Private cmSpecialsSelect4 As ReadOnlyCommand
    Private SpecialsSelect4 As IDataReader

    ''' <summary>
    ''' Builds the paged SELECT, opens it and loads the first row into rowSpecials, which sets
    ''' RcdFound28.
    ''' </summary>
    Private Sub ScanStartSpecials(ByVal startRow As Integer, ByVal maxRows As Integer)

        connSpecialsSelect4 = dsDefault.GetReadOnlyConnection()

        ' A negative maxRows takes the last branch and ignores startRow. A maxRows of 0 with
        ' startRow 0 produces TOP 0, which returns no rows.
        If (maxRows >= 0) Then
            If (startRow = 0) Then
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  [SpecialID], [SpecialDescription], [SpecialStartDate], [SpecialEndDate], [SpecialAllLevels], [SpecialActive]" & _
                " FROM [Specials] (NOLOCK) ORDER BY [SpecialID]"
            Else
                ' Skips the first startRow ids and takes the next maxRows, all ordered by
                ' SpecialID. For example, startRow 20 and maxRows 10 excludes the 20 lowest ids
                ' and returns the next 10.
                scmdbuf = "SELECT [SpecialID], [SpecialDescription], [SpecialStartDate], [SpecialEndDate], [SpecialAllLevels], [SpecialActive]" & _
                " FROM [Specials] (NOLOCK) WHERE [SpecialID] IN ( SELECT TOP " + maxRows.ToString() + " [SpecialID] " & _
                " FROM [Specials] (NOLOCK) WHERE [SpecialID] NOT IN ( SELECT TOP " + startRow.ToString() + " [SpecialID] " & _
                " FROM [Specials] (NOLOCK) ORDER BY [SpecialID])" & _
                " ORDER BY [SpecialID])" & _
                " ORDER BY [SpecialID]"
            End If
        Else
            scmdbuf = "SELECT [SpecialID], [SpecialDescription], [SpecialStartDate], [SpecialEndDate], [SpecialAllLevels], [SpecialActive]" & _
                " FROM [Specials] (NOLOCK)" & _
                " ORDER BY [SpecialID] "
        End If
        cmSpecialsSelect4 = connSpecialsSelect4.GetCommand(scmdbuf, False)
        SpecialsSelect4 = cmSpecialsSelect4.FetchData
        RcdFound28 = 0
        ScanLoadSpecials()

    End Sub

    ''' <summary>
    ''' Advances the reader and copies the next row, leaving RcdFound28 at 0 when the scan is
    ''' exhausted.
    ''' </summary>
    Private Sub ScanNextSpecials()
        cmSpecialsSelect4.HasMoreRows = SpecialsSelect4.Read
        RcdFound28 = 0
        ScanLoadSpecials()
    End Sub

    ''' <summary>
    ''' Copies the current reader row into rowSpecials only while the reader has rows, and sets
    ''' RcdFound28 to match.
    ''' </summary>
    Private Sub ScanLoadSpecials()
        Gx_mode = StatementType.Select
        If cmSpecialsSelect4.HasMoreRows Then
            RcdFound28 = 1
            rowSpecials("SpecialID") = dsDefault.Db.GetInt32(SpecialsSelect4, 0)
            rowSpecials("SpecialDescription") = dsDefault.Db.GetString(SpecialsSelect4, 1)
            rowSpecials("SpecialStartDate") = dsDefault.Db.GetDateTime(SpecialsSelect4, 2)
            rowSpecials("SpecialEndDate") = dsDefault.Db.GetDateTime(SpecialsSelect4, 3)
            rowSpecials("SpecialAllLevels") = dsDefault.Db.GetBoolean(SpecialsSelect4, 4)
            rowSpecials("SpecialActive") = dsDefault.Db.GetBoolean(SpecialsSelect4, 5)

        End If

    End Sub 'LoadRow

    ''' <summary>
    ''' Closes the Specials reader and its connection. It runs once, after the load loop.
    ''' </summary>
    Private Sub ScanEndSpecials()

        SpecialsSelect4.Close()
        dsDefault.CloseConnection(connSpecialsSelect4)

    End Sub

    ''' <summary>
    ''' Raises SpecialsUpdating with the current Gx_mode, before the Specials statement is sent.
    ''' </summary>
    Private Sub AfterConfirmSpecials()
        OnSpecialsUpdating(New SpecialsDataAdapter.SpecialsEventArgs(rowSpecials, Gx_mode))
    End Sub 'AfterConfirm

#End Region

#Region "LoadChildRows"
    ''' <summary>
    ''' Gives the scan a detached row to fill. It joins the table only when LoadRowSpecials adds it.
    ''' </summary>
    Private Sub CreateNewRowSpecials()
        rowSpecials = SpecialsSet.Specials.NewSpecialsRow()
    End Sub

    ''' <summary>
    ''' The working row must exist before ScanStartSpecials, because the first scan result is copied
    ''' straight into it.
    ''' </summary>
    Private Sub LoadChildSpecials(ByVal startRow As Integer, ByVal maxRows As Integer)

        'pk not in the where clause
        CreateNewRowSpecials()

        ScanStartSpecials(startRow, maxRows)

        LoadDataSpecials(maxRows)

    End Sub

    ''' <summary>
    ''' Loads up to maxRows Specials rows with their children. A negative maxRows never equals
    ''' nRows, so the loop runs until the scan ends; for example, maxRows 3 stops after the third
    ''' row.
    ''' </summary>
    Private Sub LoadDataSpecials(ByVal maxRows As Integer)

        Dim nRows As Integer

        ' BeginLoadData turns off notifications, index maintenance and constraints on all three
        ' tables while loading. EndLoadData turns them back on, and constraint violations surface
        ' there.
        SpecialsSet.SpecialsProducts.BeginLoadData()
        SpecialsSet.SpecialsCompany.BeginLoadData()
        SpecialsSet.Specials.BeginLoadData()

        nRows = 0

        If Not (RcdFound28 = 0) Then
            ScanLoadSpecials()
            While ((RcdFound28 <> 0) AndAlso (nRows <> maxRows))
                nRows = nRows + 1
                LoadRowSpecials()
                ' A fresh row is created after each add so the next scan step does not overwrite
                ' the row just added. The last fresh row is never added.
                CreateNewRowSpecials()

                ScanNextSpecials()
            End While
        End If
        ScanEndSpecials()

        SpecialsSet.SpecialsProducts.EndLoadData()
        SpecialsSet.SpecialsCompany.EndLoadData()
        SpecialsSet.Specials.EndLoadData()


    End Sub

#End Region

#Region "LoadChildRowsByFK"

    ''' <summary>
    ''' The child row takes its SpecialID from the current parent. ScanStartSpecialscompany queries
    ''' by that value.
    ''' </summary>
    Private Sub CreateNewRowSpecialscompany()
        rowSpecialsCompany = SpecialsSet.SpecialsCompany.NewSpecialsCompanyRow()
        rowSpecialsCompany.SpecialID = rowSpecials.SpecialID
    End Sub
    Private Sub LoadChildSpecialscompany()

        CreateNewRowSpecialscompany()

        ScanStartSpecialscompany()

        LoadDataSpecialscompany()

    End Sub

    ''' <summary>
    ''' RcdFound30 was set by the first ScanLoadSpecialscompany call. Each pass adds the current
    ''' row, prepares a fresh one and advances the cursor.
    ''' </summary>
    Private Sub LoadDataSpecialscompany()

        While (RcdFound30 <> 0)
            LoadRowSpecialscompany()
            CreateNewRowSpecialscompany()

            ScanNextSpecialscompany()
        End While

        ScanEndSpecialscompany()


    End Sub

#End Region

#Region "LoadChildRowsByFK"

    ''' <summary>
    ''' The child row takes its SpecialID from the current parent. ScanStartSpecialsproducts queries
    ''' by that value.
    ''' </summary>
    Private Sub CreateNewRowSpecialsproducts()
        rowSpecialsProducts = SpecialsSet.SpecialsProducts.NewSpecialsProductsRow()
        rowSpecialsProducts.SpecialID = rowSpecials.SpecialID
    End Sub
    Private Sub LoadChildSpecialsproducts()

        CreateNewRowSpecialsproducts()

        ScanStartSpecialsproducts()

        LoadDataSpecialsproducts()

    End Sub

    ''' <summary>
    ''' Same loop as for companies, driven by RcdFound29. The cursor is closed once the last row has
    ''' been read.
    ''' </summary>
    Private Sub LoadDataSpecialsproducts()

        While (RcdFound29 <> 0)
            LoadRowSpecialsproducts()
            CreateNewRowSpecialsproducts()

            ScanNextSpecialsproducts()
        End While

        ScanEndSpecialsproducts()


    End Sub

#End Region

#Region "Add Rows"

    Private Sub AddRowSpecials()

        SpecialsSet.Specials.AddSpecialsRow(rowSpecials)

    End Sub


#End Region

#Region "Events"

    ''' <summary>
    ''' RaiseEvent does nothing when no handler is attached, so the save runs the same way with or
    ''' without listeners.
    ''' </summary>
    Private Sub OnSpecialsProductsUpdated(ByVal e As SpecialsDataAdapter.SpecialsProductsEventArgs)
        RaiseEvent SpecialsProductsUpdated(Me, e)
    End Sub

    Private Sub OnSpecialsProductsUpdating(ByVal e As SpecialsDataAdapter.SpecialsProductsEventArgs)
        RaiseEvent SpecialsProductsUpdating(Me, e)
    End Sub

    Private Sub OnSpecialsCompanyUpdated(ByVal e As SpecialsDataAdapter.SpecialsCompanyEventArgs)
        RaiseEvent SpecialsCompanyUpdated(Me, e)
    End Sub

    Private Sub OnSpecialsCompanyUpdating(ByVal e As SpecialsDataAdapter.SpecialsCompanyEventArgs)
        RaiseEvent SpecialsCompanyUpdating(Me, e)
    End Sub

    Private Sub OnSpecialsUpdated(ByVal e As SpecialsDataAdapter.SpecialsEventArgs)
        RaiseEvent SpecialsUpdated(Me, e)
    End Sub

    Private Sub OnSpecialsUpdating(ByVal e As SpecialsDataAdapter.SpecialsEventArgs)
        RaiseEvent SpecialsUpdating(Me, e)
    End Sub

#End Region

    ''' <summary>
    ''' Disposes the DataStore built by InitializeMembers. Public methods call it in Finally blocks
    ''' so the store is released even when loading or saving throws.
    ''' </summary>
    Protected Sub Cleanup()

        dsDefault.Dispose()

    End Sub

    ''' <summary>
    ''' Resets the working state shared by the private methods, so nothing from a previous call
    ''' leaks into the next one.
    ''' </summary>
    Private Sub Initialize()

        resourceManager = Deklarit.Utils.ResourceManager.Instance

        Me.RcdFound28 = 0
        Me._Gxremove = False
        ' A plain New Object equals only itself. Until ReadRow captures real values, a comparison
        ' against one of these placeholders reports a difference.
        Me._SpecialPriceOriginal = New Object
        Me._Gxremove26 = False
        Me.RcdFound29 = 0
        Me._Gxremove23 = False
        Me.RcdFound30 = 0
        Me._SpecialDescriptionOriginal = New Object
        Me._SpecialStartDateOriginal = New Object
        Me._SpecialEndDateOriginal = New Object
        Me._SpecialAllLevelsOriginal = New Object
        Me._SpecialActiveOriginal = New Object
        Me.scmdbuf = ""
        If ((Transaction Is Nothing)) Then
            ' Picks up a transaction placed in the thread's "_Deklarit_Transaction" named data
            ' slot when none was set on the adapter.
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If


    End Sub

End Class

''' <summary>
''' What callers reach on SpecialsDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ISpecialsDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Property MissingMappingAction() As System.Data.MissingMappingAction
  Overloads Property MissingSchemaAction() As System.Data.MissingSchemaAction
  Overloads ReadOnly Property TableMappings() As System.Data.ITableMappingCollection
  Overloads Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable()
  Overloads Function Fill(ByVal dataSet As SpecialsDataSet, ByVal dataRecord As IDataRecord) As Integer
  Overloads Function Fill(ByVal dataSet As SpecialsDataSet, ByVal dataRecord As DataRow) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As SpecialsDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function GetFillParameters() As IDataParameter()
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
