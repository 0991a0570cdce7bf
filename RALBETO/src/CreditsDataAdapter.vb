Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Resources
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Runtime.Serialization

''' <summary>Represents a data access class for the <see cref="CreditsDataSet">CreditsDataSet</see>.</summary>

Public Class CreditsDataAdapter
	Inherits System.MarshalByRefObject
	Implements System.Data.IDataAdapter
	Implements Global.RALBETO.ICreditsDataAdapter

    ''' <summary>
    ''' Typed dataset that every fill and save works on; the public fill and update methods replace
    ''' it with the caller's dataset, so it is shared state between the public entry points and
    ''' every private load and save step.
    ''' </summary>
    Public CreditsSet As CreditsDataSet
    ''' <summary>
    ''' Backs the Transaction property; Initialize fills it from the thread's named data slot when
    ''' nothing was set, and Update passes it on when it opens the read-write connection.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Current line row; the scan methods fill it, the save methods read it, and
    ''' ProcessNestedLevelCreditslines reassigns it for each changed line, so only one line is in
    ''' flight at a time.
    ''' </summary>
    Public rowCreditsLines As CreditsDataSet.CreditsLinesRow
    ''' <summary>
    ''' Current credit row; the Fill overloads seed it with the key or filter value the SQL
    ''' parameter is read from, and the scan and save methods then overwrite or read its columns.
    ''' </summary>
    Public rowCredits As CreditsDataSet.CreditsRow
    ''' <summary>
    ''' Parameter array built by GetFillParameters; when it exists, Fill(CreditsDataSet) reads the
    ''' first element's Value as a CreditID and loads that single credit instead of all credits.
    ''' </summary>
    Public fillDataParameters As System.Data.SqlClient.SqlParameter()
    ''' <summary>
    ''' Set to 1 when the last credit read produced a row and to 0 otherwise; FillByCreditID's
    ''' result and the LoadDataCredits loop both depend on it.
    ''' </summary>
    Dim RcdFound48 As Short
    ''' <summary>
    ''' Same flag for the line reader; LoadDataCreditslines keeps adding lines while it is non-zero.
    ''' </summary>
    Dim RcdFound49 As Short
    ''' <summary>
    ''' SQL text for the credit scans, rebuilt on each scan from the paging arguments before the
    ''' command is created.
    ''' </summary>
    Dim scmdbuf As String
    ''' <summary>
    ''' True while the credit row being saved was marked deleted; Update uses it to pick Delete over
    ''' UpdateCredits.
    ''' </summary>
    Dim _Gxremove As Boolean
    ''' <summary>
    ''' Same flag for the current line row; ProcessNestedLevelCreditslines uses it to pick
    ''' DeleteCreditslines.
    ''' </summary>
    Dim _Gxremove31 As Boolean
    ''' <summary>
    ''' Holds the result of the first half of a concurrency comparison, so the second half can be
    ''' ORed with it before deciding whether to throw.
    ''' </summary>
    Dim _Condition As Boolean
        ''' <summary>
        ''' Data store created afresh by every InitializeMembers call and disposed by Cleanup, so
        ''' connections never outlive a single public call.
        ''' </summary>
        Private dsDefault As DataStore
        Private resourceManager As System.Resources.ResourceManager
        ''' <summary>
        ''' The Select1 connection, command and reader serve only the two filtered COUNT queries.
        ''' </summary>
        Private connCreditsSelect1 As ReadOnlyConnection
        Private cmCreditsSelect1 As ReadOnlyCommand
        Private CreditsSelect1 As IDataReader
        ''' <summary>
        ''' The Select2 set serves only the unfiltered COUNT query in GetInternalRecordCount.
        ''' </summary>
        Private connCreditsSelect2 As ReadOnlyConnection
        Private cmCreditsSelect2 As ReadOnlyCommand
        Private CreditsSelect2 As IDataReader
        ''' <summary>
        ''' Read-write connection opened in Update; the concurrency checks and every INSERT, UPDATE
        ''' and DELETE run on it, so they share the transaction begun there.
        ''' </summary>
        Private connDefault As ReadWriteConnection
        ''' <summary>
        ''' The line reader stays open across ScanStartCreditslines, ScanNextCreditslines and
        ''' ScanEndCreditslines, so these fields carry it between the calls.
        ''' </summary>
        Private connCreditsLinesSelect2 As ReadOnlyConnection
        Private cmCreditsLinesSelect2 As ReadOnlyCommand
        Private CreditsLinesSelect2 As IDataReader
        ''' <summary>
        ''' The Select5 reader is shared by the full, by-order and by-approver credit scans;
        ''' ScanNextCredits and ScanEndCredits work on whichever of them opened it last.
        ''' </summary>
        Private connCreditsSelect5 As ReadOnlyConnection
        Private cmCreditsSelect5 As ReadOnlyCommand
        Private CreditsSelect5 As IDataReader
        ''' <summary>
        ''' Statement type of the row being processed; the concurrency checks skip Insert, and the
        ''' Updating events report this value, so each save method sets or restores it before those
        ''' calls.
        ''' </summary>
        Dim Gx_mode As System.Data.StatementType
        ''' <summary>
        ''' Saves Gx_mode while DeleteCreditslines temporarily forces Delete for its end-level step.
        ''' </summary>
        Dim sMode49 As System.Data.StatementType
        ''' <summary>
        ''' Saves the credit-level Gx_mode around steps that overwrite it, namely line processing
        ''' and the Orders lookup in GetByPrimaryKey.
        ''' </summary>
        Dim sMode48 As System.Data.StatementType
        ''' <summary>
        ''' The m__...Original fields hold the values a row had when it was read, captured by
        ''' ReadRowCreditslines and ReadRowCredits and compared against the database row by the
        ''' concurrency checks.
        ''' </summary>
        Dim m__RequestedQuantityOriginal As System.Object
        Dim m__RequestedItemPriceOriginal As System.Object
        Dim m__AcceptedQuantityOriginal As System.Object
        Dim m__AcceptedItemPriceOriginal As System.Object
        Dim m__NotesOriginal As System.Object
        Dim m__CreditLineApprovedOriginal As System.Object
        Dim m__ProductIDOriginal As System.Object
        ''' <summary>
        ''' Original values of the credit columns, compared field by field in
        ''' CheckOptimisticConcurrencyCredits.
        ''' </summary>
        Dim m__RequestedDateOriginal As System.Object
        Dim m__CustomerReferenceOriginal As System.Object
        Dim m__ImportedOriginal As System.Object
        Dim m__CommentOriginal As System.Object
        Dim m__CreditApprovedOriginal As System.Object
        Dim m__OrderIDOriginal As System.Object
        Dim m__ApprovedByIDOriginal As System.Object

#Region " Constructor "
	''' <summary>
	''' Does no set-up of its own; the data store, resources and dataset are created lazily by
	''' InitializeMembers at the start of each public fill, count or update.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
#End Region

    Private Sub InitializeMembers()
        ' A placeholder dataset; the public methods that call this replace it with the caller's
        ' dataset right afterwards.
        CreditsSet = New CreditsDataSet()

        Initialize()

        ' A new DataStore is built on every call, using the configured connection string and a SQL
        ' Server handler, and Cleanup disposes it at the end of the public operation.
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    End Sub

#Region " Transaction Support "
    ''' <summary>Gets or sets the transaction in which this <see cref="CreditsDataAdapter">CreditsDataAdapter</see> object participates.</summary>
    ''' <value>The active <see cref="IDbTransaction">IDbTransaction</see> if any.</value>
    Public Property Transaction() As IDbTransaction
        Get
            ' The getter returns whatever was last set, or the value Initialize picked up from the
            ' thread slot.
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property
#End Region

#Region " IDataAdapter Members "

    ''' <summary>
    ''' Mapping options are fixed: the getter always returns Passthrough and the setter discards its
    ''' value.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

	Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		Get
			' The getter always returns Ignore; assigning a value has no effect.
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As System.Data.MissingSchemaAction)
		End Set
	End Property

    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            ' A new empty collection is built on every call, so mappings a caller adds to the
            ' returned object are not kept.
            Dim mappings As New System.Data.Common.DataTableMappingCollection
            Return mappings
        End Get
    End Property

	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
		Dim ret(dataSet.Tables.Count - 1) As DataTable
		dataSet.Tables.CopyTo(ret, 0)

		Return ret
	End Function
    Public Overridable Function Fill(ByVal dataSet As RALBETO.CreditsDataSet, ByVal dataRecord As IDataRecord) As Integer
        ' Reads the CreditID column of the record, converts it with CInt and loads that single
        ' credit; a missing credit raises CreditsNotFoundException through Fill(dataSet,
        ' creditID).
        Return Fill(dataSet, CInt(dataRecord("CreditID")))
    End Function

    Public Overridable Function Fill(ByVal dataSet As RALBETO.CreditsDataSet, ByVal dataRecord As DataRow) As Integer
        ' Same as the IDataRecord overload, but the key is taken from a DataRow's CreditID column.
        Return Fill(dataSet, CInt(dataRecord("CreditID")))
    End Function


	Public Overridable Function FillByCreditID(ByVal dataSet As CreditsDataSet, ByVal creditID As Integer) As Boolean
        ' InitializeMembers must run first, because it creates the data store and resource manager
        ' that the load and the Cleanup in the Finally block use.
        InitializeMembers()

		Me.CreditsSet = dataSet

        ' A new detached row carries only the requested key; GetByPrimaryKey reads the key from it
        ' and then fills the remaining columns in place.
        rowCredits = CreditsSet.Credits.NewCreditsRow
        rowCredits.CreditID = creditID

        Try
            ' Load the table
            LoadTableCredits()

            ' AcceptChanges makes the rows just loaded Unchanged, so a later Update does not see
            ' them as inserts.
            dataSet.AcceptChanges()
        Finally
            ' Runs even when loading throws, so the data store is disposed in both cases.
            Cleanup()
        End Try

        ' Returns True when GetByPrimaryKey found a row; in that case the credit and all its lines
        ' were added to the dataset, and otherwise nothing was added.
        Return (RcdFound48 <> 0)
	End Function

    Public Overridable Function Fill(ByVal dataSet As CreditsDataSet, ByVal creditID As Integer) As Integer

        If Not FillByCreditID(dataSet, creditID) Then
            ' The message comes from the resource key "inex", formatted with the table name
            ' "Credits".
            Throw New CreditsNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Credits"))
        End If

        ' Returns 1, the one credit loaded.
        Return 1

    End Function

	Public Overridable Function Fill(ByVal dataSet As CreditsDataSet) As Integer
        If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
            ' Uses the value of the first fill parameter as the key; for example, a parameter
            ' value of 42 loads credit 42 and raises CreditsNotFoundException if it is absent.
            Dim creditID As Integer = Integer.Parse(fillDataParameters(0).Value.ToString)
            Return Fill(dataSet, creditID)
        End If

		' Init
        Try
            ' With no fill parameters, every credit is loaded, together with its lines.
            InitializeMembers()

            ' Store the dataset
            Me.CreditsSet = dataSet

            ' Load child table(s)	
            Dim rowsBefore As Integer = dataSet.Credits.Rows.Count
            LoadChildCredits(0, -1)

            dataSet.AcceptChanges()
            Return dataSet.Credits.Rows.Count - rowsBefore
        Finally
            Cleanup()
        End Try

		Return 0 ' Warnings
	End Function
    ''' <summary>
    ''' Loads every credit whose ApprovedByID matches the argument, with each credit's lines, in
    ''' CreditID order.
    ''' </summary>
    Public Overridable Function FillByApprovedByID(ByVal dataSet As RALBETO.CreditsDataSet, ByVal approvedByID As Integer) As Integer
        ' Init
        InitializeMembers()

        ' Store the dataset
        Me.CreditsSet = dataSet

        ' The seed row carries only ApprovedByID, which ScanByApprovedByID reads as the SQL
        ' parameter; loading then overwrites the row's columns with the first credit found.
        rowCredits = CreditsSet.Credits.NewCreditsRow
        rowCredits.ApprovedByID = approvedByID

        Try
            ' Load the table
            LoadByApprovedByID(0, -1)

            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0    ' Warnings
    End Function

    ''' <summary>
    ''' Paged form of FillByApprovedByID: it skips the first startRow matching credits and loads at
    ''' most maxRows of them; for example, startRow 20 and maxRows 10 load the 21st to 30th credits
    ''' by CreditID.
    ''' </summary>
    Public Overridable Function FillPageByApprovedByID(ByVal dataSet As RALBETO.CreditsDataSet, ByVal approvedByID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ' Init
        InitializeMembers()

        ' Store the dataset
        Me.CreditsSet = dataSet

        rowCredits = CreditsSet.Credits.NewCreditsRow
        rowCredits.ApprovedByID = approvedByID

        Try
            ' Load the table
            LoadByApprovedByID(startRow, maxRows)

            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0    ' Warnings
    End Function

    ''' <summary>
    ''' Counts credits by approver straight from Credits, without the Orders join the fill queries
    ''' use, so a credit whose OrderID has no Orders row is counted here but never loaded by
    ''' FillPageByApprovedByID.
    ''' </summary>
    Public Overridable Function GetRecordCountByApprovedByID(ByVal approvedByID As Integer) As Integer
        InitializeMembers()

        Try
            Return GetInternalRecordCountByApprovedByID(approvedByID)
        Finally
            Cleanup()
        End Try
    End Function
    Private Function GetInternalRecordCountByApprovedByID(ByVal approvedByID As Integer) As Integer
        Dim recordCount As Integer

        ' Uses a read-only connection of its own, which is closed before the method returns.
        connCreditsSelect1 = dsDefault.GetReadOnlyConnection

        cmCreditsSelect1 = connCreditsSelect1.GetCommand("SELECT COUNT(*) FROM [Credits] (NOLOCK) " & _
                       "WHERE [ApprovedByID] = @ApprovedByID ", False)

        ' Parameters are added only when the command has none, so a command that already carries
        ' them does not get duplicates; SetParameter then fills them by position.
        If cmCreditsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmCreditsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ApprovedByID", System.Data.SqlDbType.Int))
        End If

        cmCreditsSelect1.SetParameter(0, approvedByID)

        CreditsSelect1 = cmCreditsSelect1.FetchData()

        ' A NULL scalar is mapped to 0 before the reader is closed.
        If CreditsSelect1.IsDBNull(0) Then
            recordCount = 0
        Else
            recordCount = CreditsSelect1.GetInt32(0)
        End If

        CreditsSelect1.Close()

        dsDefault.CloseConnection(connCreditsSelect1)

        Return recordCount
    End Function

    ''' <summary>
    ''' Loads every credit that belongs to the given OrderID, with its lines, ordered by CreditID.
    ''' </summary>
    Public Overridable Function FillByOrderID(ByVal dataSet As RALBETO.CreditsDataSet, ByVal orderID As Integer) As Integer
        ' Init
        InitializeMembers()

        ' Store the dataset
        Me.CreditsSet = dataSet

        ' Seeds rowCredits with OrderID only; ScanByOrderID reads it as the @OrderID value.
        rowCredits = CreditsSet.Credits.NewCreditsRow
        rowCredits.OrderID = orderID

        Try
            ' Load the table
            LoadByOrderID(0, -1)

            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0    ' Warnings
    End Function

    ''' <summary>
    ''' Paged form of FillByOrderID; a negative maxRows loads all matching credits and ignores
    ''' startRow.
    ''' </summary>
    Public Overridable Function FillPageByOrderID(ByVal dataSet As RALBETO.CreditsDataSet, ByVal orderID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ' Init
        InitializeMembers()

        ' Store the dataset
        Me.CreditsSet = dataSet

        rowCredits = CreditsSet.Credits.NewCreditsRow
        rowCredits.OrderID = orderID

        Try
            ' Load the table
            LoadByOrderID(startRow, maxRows)

            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0    ' Warnings
    End Function

    ''' <summary>
    ''' Like the fill methods, the count path calls Cleanup; the connection is closed inside
    ''' GetInternalRecordCountByOrderID.
    ''' </summary>
    Public Overridable Function GetRecordCountByOrderID(ByVal orderID As Integer) As Integer
        InitializeMembers()

        Try
            Return GetInternalRecordCountByOrderID(orderID)
        Finally
            Cleanup()
        End Try
    End Function
    ''' <summary>
    ''' The same COUNT pattern as the approver count, filtered on OrderID and likewise without the
    ''' Orders join.
    ''' </summary>
    Private Function GetInternalRecordCountByOrderID(ByVal orderID As Integer) As Integer
        Dim recordCount As Integer

        connCreditsSelect1 = dsDefault.GetReadOnlyConnection

        cmCreditsSelect1 = connCreditsSelect1.GetCommand("SELECT COUNT(*) FROM [Credits] (NOLOCK) " & _
                       "WHERE [OrderID] = @OrderID ", False)

        If cmCreditsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmCreditsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", System.Data.SqlDbType.Int))
        End If

        cmCreditsSelect1.SetParameter(0, orderID)

        CreditsSelect1 = cmCreditsSelect1.FetchData()

        If CreditsSelect1.IsDBNull(0) Then
            recordCount = 0
        Else
            recordCount = CreditsSelect1.GetInt32(0)
        End If

        CreditsSelect1.Close()

        dsDefault.CloseConnection(connCreditsSelect1)

        Return recordCount
    End Function

	Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, ICreditsDataAdapter.Fill
		' A typed dataset is assigned to the typed field and then filled with all credits
		' through Fill(CreditsDataSet).
		Me.CreditsSet = TryCast(dataSet, CreditsDataSet)
		If (Not CreditsSet Is Nothing) Then
			Return Fill(CreditsSet)
		Else
			' This branch fills a new typed dataset and merges its tables into the argument.
			CreditsSet = New CreditsDataSet
			Dim rowsLoaded As Integer = Fill(CreditsSet)
			dataSet.Merge(CreditsSet)
			Return rowsLoaded
		End If
	End Function

    ''' <summary>
    ''' Loads one page of all credits in CreditID order; startRow is the number of credits to skip
    ''' and maxRows the page size, or all credits when maxRows is negative.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As CreditsDataSet, _
                                    ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        ' Init
        InitializeMembers()

        ' Store the dataset
        Me.CreditsSet = dataSet

        Try
            ' Load child table(s)	
            LoadChildCredits(startRow, maxRows)

            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0	' Warnings

    End Function

    ''' <summary>
    ''' Counts every Credits row with NOLOCK and no Orders join, so the total can exceed what the
    ''' FillPage pages can reach.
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
        Dim recordCount As Integer

        connCreditsSelect2 = dsDefault.GetReadOnlyConnection

        ' This command takes no parameters, so unlike the filtered counts it needs no parameter
        ' set-up.
        cmCreditsSelect2 = connCreditsSelect2.GetCommand("SELECT COUNT(*) FROM [Credits] (NOLOCK) ", False)

        CreditsSelect2 = cmCreditsSelect2.FetchData()

        If CreditsSelect2.IsDBNull(0) Then
            recordCount = 0
        Else
            recordCount = CreditsSelect2.GetInt32(0)
        End If

        CreditsSelect2.Close()

        dsDefault.CloseConnection(connCreditsSelect2)

        Return recordCount
    End Function

    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        ' The parameter array is built once with a single Int parameter named CreditID, and later
        ' calls return the same array, so a value set on it is seen by Fill(CreditsDataSet).
        If fillDataParameters Is Nothing Then
            Dim param0 As New SqlParameter("CreditID", SqlDbType.Int)
            Me.fillDataParameters = New SqlParameter() {param0}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Saves every changed credit in the dataset, together with the changed lines of that credit,
    ''' inside one transaction; any exception rolls everything back and is rethrown.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update, ICreditsDataAdapter.Update
        Dim typedSet As CreditsDataSet = CType(dataSet, CreditsDataSet)
        ' Init
        InitializeMembers()

        ' The connection is obtained with the current transaction, which is either the one set
        ' through Transaction or the one found in the thread slot.
        connDefault = dsDefault.GetReadWriteConnection(daCurrentTransaction)

        CreditsSet = typedSet

        If Not CreditsSet Is Nothing Then


            ' The local loop variable shadows the field, so the field is set explicitly on each
            ' pass, because every save helper reads the field.
            Dim rowCredits As CreditsDataSet.CreditsRow
            Try
                connDefault.BeginTransaction()

                ' Iterate rows
                For Each rowCredits In Me.CreditsSet.Credits
                    Me.rowCredits = rowCredits
                    ' Unchanged credits are skipped, and so are their lines, because lines are
                    ' only written from inside a credit's own insert, update or delete.
                    If Helpers.IsRowChanged(Me.rowCredits) Then

                        ' ReadRowCredits must run before the branch: it captures the original
                        ' values for the concurrency check and sets _Gxremove, which picks Delete.
                        ReadRowCredits()
                        If rowCredits.RowState = DataRowState.Added Then
                            ' Added rows are inserted; other changed rows are deleted when
                            ' _Gxremove is set and updated otherwise.
                            InsertCredits()
                        Else
                            If _Gxremove Then
                                Delete()
                            Else
                                UpdateCredits()
                            End If
                        End If
                    End If
                Next

                connDefault.Commit()
                ' AcceptChanges runs after the commit, so after success the dataset holds the
                ' identity values assigned on insert and no longer holds the deleted rows.
                dataSet.AcceptChanges()
            Catch e As Exception
                ' Any failure, including a concurrency, lock, duplicate-key or foreign-key
                ' exception, rolls back the whole batch, so a save is all or nothing across
                ' credits and lines.
                connDefault.Rollback()

                Throw e
            Finally
                Cleanup()
            End Try
        Else
            ' A Nothing dataset is rejected with an ArgumentException; the message comes from the
            ' resource key "nulldset".
            Cleanup()
            Throw New System.ArgumentException(resourceManager.GetString("nulldset"))
        End If
        Return 0	' Warnings

    End Function
#End Region
    Private Sub LoadRowCreditslines()

        ' Adds the line row filled by the last scan step to the dataset's CreditsLines table.
        AddRowCreditslines()

    End Sub
    Private Sub ReadRowCreditslines()

        ' Sets the mode from the row state before the originals are captured;
        ' ProcessNestedLevelCreditslines then sets Gx_mode again explicitly for the branch it
        ' takes.
        Gx_mode = Mode.FromRowState(rowCreditsLines.RowState)
        If Not (rowCreditsLines.RowState = DataRowState.Added) Then
            ' For rows that already existed, the Original version holds the values read from the
            ' database, and the concurrency check compares the stored row against them.
            m__RequestedQuantityOriginal = rowCreditsLines("RequestedQuantity", DataRowVersion.Original)
            m__RequestedItemPriceOriginal = rowCreditsLines("RequestedItemPrice", DataRowVersion.Original)
            m__AcceptedQuantityOriginal = rowCreditsLines("AcceptedQuantity", DataRowVersion.Original)
            m__AcceptedItemPriceOriginal = rowCreditsLines("AcceptedItemPrice", DataRowVersion.Original)
            m__NotesOriginal = rowCreditsLines("Notes", DataRowVersion.Original)
            m__CreditLineApprovedOriginal = rowCreditsLines("CreditLineApproved", DataRowVersion.Original)
            m__ProductIDOriginal = rowCreditsLines("ProductID", DataRowVersion.Original)
        Else
            ' An added row has no Original version, so its current values are stored instead; they
            ' are not compared, because the concurrency check skips Insert.
            m__RequestedQuantityOriginal = rowCreditsLines("RequestedQuantity")
            m__RequestedItemPriceOriginal = rowCreditsLines("RequestedItemPrice")
            m__AcceptedQuantityOriginal = rowCreditsLines("AcceptedQuantity")
            m__AcceptedItemPriceOriginal = rowCreditsLines("AcceptedItemPrice")
            m__NotesOriginal = rowCreditsLines("Notes")
            m__CreditLineApprovedOriginal = rowCreditsLines("CreditLineApproved")
            m__ProductIDOriginal = rowCreditsLines("ProductID")
        End If
        _Gxremove31 = (rowCreditsLines.RowState = DataRowState.Deleted)
        If _Gxremove31 Then
            ' A deleted row's Current values cannot be read in ADO.NET, so it is replaced by a
            ' copy of its original values that the delete SQL and the events can read.
            rowCreditsLines = DataSetUtil.CloneOriginalDataRow(rowCreditsLines)
        End If

    End Sub
    ''' <summary>
    ''' Called only after the database reports a foreign-key error on a line: an unknown ProductID
    ''' raises ProductForeignKeyNotFoundException; when the product exists, the generic
    ''' ForeignKeyNotFoundException is raised instead.
    ''' </summary>
    Private Sub CheckIntegrityErrorsCreditslines()

        Dim dsDefault As Deklarit.Data.DataStore = Me.dsDefault
        Dim connDefault As Deklarit.Data.ReadOnlyConnection
        Dim cmDefault As Deklarit.Data.ReadOnlyCommand
        Dim RDRcheck As IDataReader
        ' The check uses a separate read-only connection from the store, not the transaction's
        ' read-write connection, and closes it on both paths.
        connDefault = dsDefault.GetReadOnlyConnection


        cmDefault = connDefault.GetCommand("SELECT [ProductID] FROM [Product] (NOLOCK) " & _
                        "WHERE [ProductID] = @ProductID ", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
        End If

        cmDefault.SetParameter(0, rowCreditsLines("ProductID"))

        RDRcheck = cmDefault.FetchData()

        If Not cmDefault.HasMoreRows Then
            RDRcheck.Close()
            dsDefault.CloseConnection(connDefault)

            ' The message is built from the resource key "inex" and the table name "Product".
            Throw New ProductForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Product"))
        End If

        RDRcheck.Close()
        dsDefault.CloseConnection(connDefault)

        ' Reached only when the product exists, so the error is reported as a generic foreign-key
        ' failure with the message from the resource key "refinterror".
        Throw New ForeignKeyNotFoundException(resourceManager.GetString("refinterror"))

    End Sub
    ''' <summary>
    ''' Re-reads the stored line under UPDLOCK on the transaction connection and compares it with
    ''' the captured originals; any difference or a missing row throws
    ''' CreditsLinesDataChangedException.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyCreditslines()
        Dim cmDefault As ReadWriteCommand
        Dim datareader As IDataReader

        ' Inserted rows have no stored version to compare against, so the check is skipped for
        ' them.
        If Not (Gx_mode = StatementType.Insert) Then

            cmDefault = connDefault.GetCommand("SELECT [CreditID], [CreditLineID], [RequestedQuantity], [RequestedItemPrice], [AcceptedQuantity], [AcceptedItemPrice], [Notes], [CreditLineApproved], [ProductID] " & _
                            "FROM [CreditsLines] (UPDLOCK) " & _
                            "WHERE [CreditID] = @CreditID AND [CreditLineID] = @CreditLineID ", False)

            If cmDefault.IDbCommand.Parameters.Count = 0 Then
                cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
                cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditLineID", SqlDbType.Int))
            End If

            cmDefault.SetParameter(0, rowCreditsLines("CreditID"))
            cmDefault.SetParameter(1, rowCreditsLines("CreditLineID"))

            datareader = cmDefault.FetchData

            ' If the command reports the row as locked, the reader is closed and
            ' CreditsLinesDataLockedException is thrown before any comparison.
            If cmDefault.Locked Then
                datareader.Close()
                Throw New CreditsLinesDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "CreditsLines"))
            End If

            _Condition = False
            ' A missing row makes HasMoreRows False and sets _Condition; for example, a stored
            ' Notes value of "b" against a captured "a" fails ObjectStringEquals and has the same
            ' effect.
            If Not (cmDefault.HasMoreRows AndAlso _
            (m__RequestedQuantityOriginal.Equals(dsDefault.Db.GetDecimal(datareader, 2))) AndAlso _
            (m__RequestedItemPriceOriginal.Equals(dsDefault.Db.GetDecimal(datareader, 3))) AndAlso _
            (m__AcceptedQuantityOriginal.Equals(dsDefault.Db.GetDecimal(datareader, 4))) AndAlso _
            (m__AcceptedItemPriceOriginal.Equals(dsDefault.Db.GetDecimal(datareader, 5))) AndAlso _
            StringUtil.ObjectStringEquals(m__NotesOriginal, dsDefault.Db.GetString(datareader, 6)) _
            ) Then
                _Condition = True
            End If
            ' The comparison is split across two Ifs, but any mismatch in either group, or a
            ' missing row, leads to the same exception.
            If _Condition OrElse Not ( _
            (m__CreditLineApprovedOriginal.Equals(dsDefault.Db.GetBoolean(datareader, 7))) AndAlso _
            (m__ProductIDOriginal.Equals(dsDefault.Db.GetInt32(datareader, 8))) _
            ) Then
                datareader.Close()
                Throw New CreditsLinesDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "CreditsLines"))
            End If

            datareader.Close()
        End If
    End Sub

    ''' <summary>
    ''' The order is fixed: concurrency check, then the Updating event, then the INSERT, and the
    ''' Updated event only after the statement succeeded.
    ''' </summary>
    Private Sub InsertCreditslines()
        CheckOptimisticConcurrencyCreditslines()
        AfterConfirmCreditslines()

        ' CreditLineID is written explicitly from the row, because lines are keyed by CreditID and
        ' CreditLineID together and are not given identity values here.
        Dim cmDefault As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [CreditsLines] ([CreditID], [CreditLineID], [RequestedQuantity], [RequestedItemPrice], [AcceptedQuantity], [AcceptedItemPrice], [Notes], [CreditLineApproved], [ProductID]) VALUES (@CreditID, @CreditLineID, @RequestedQuantity, @RequestedItemPrice, @AcceptedQuantity, @AcceptedItemPrice, @Notes, @CreditLineApproved, @ProductID)", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditLineID", SqlDbType.Int))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@RequestedQuantity", SqlDbType.Decimal))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@RequestedItemPrice", SqlDbType.Decimal))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@AcceptedQuantity", SqlDbType.Decimal))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@AcceptedItemPrice", SqlDbType.Decimal))
            ' Notes is sent as VarChar(200); the same size is used in the UPDATE below.
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 200))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditLineApproved", SqlDbType.Bit))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
        End If

        cmDefault.ErrorMask = Deklarit.Data.ErrorMask.SqlError
        ' Parameters are set by position, so the order of SetParameter calls must match the order
        ' in which the parameters were added.
        cmDefault.SetParameter(0, rowCreditsLines("CreditID"))
        cmDefault.SetParameter(1, rowCreditsLines("CreditLineID"))
        cmDefault.SetParameter(2, rowCreditsLines("RequestedQuantity"))
        cmDefault.SetParameter(3, rowCreditsLines("RequestedItemPrice"))
        cmDefault.SetParameter(4, rowCreditsLines("AcceptedQuantity"))
        cmDefault.SetParameter(5, rowCreditsLines("AcceptedItemPrice"))
        cmDefault.SetParameter(6, rowCreditsLines("Notes"))
        cmDefault.SetParameter(7, rowCreditsLines("CreditLineApproved"))
        cmDefault.SetParameter(8, rowCreditsLines("ProductID"))
        cmDefault.ExecuteStmt()

        ' A duplicate CreditID and CreditLineID pair throws CreditsLinesDuplicateKeyException with
        ' the message from the resource key "noupdate", and Update rolls back.
        If cmDefault.DupKey Then
            Throw New CreditsLinesDuplicateKeyException(resourceManager.GetString("noupdate"))
        End If

        ' A foreign-key failure is turned into a specific exception by
        ' CheckIntegrityErrorsCreditslines, which throws in every case.
        If cmDefault.ForeignKeyError Then
            CheckIntegrityErrorsCreditslines()
        End If

        OnCreditsLinesUpdated(New CreditsLinesEventArgs(rowCreditsLines, StatementType.Insert))

        EndLevelCreditslines()

    End Sub
    ''' <summary>
    ''' Updates the line's data columns, keyed on CreditID and CreditLineID; the key columns
    ''' themselves are never changed.
    ''' </summary>
    Private Sub UpdateCreditslines()
        CheckOptimisticConcurrencyCreditslines()
        AfterConfirmCreditslines()

        Dim cmDefault As ReadWriteCommand = connDefault.GetCommand("UPDATE [CreditsLines] SET [RequestedQuantity]=@RequestedQuantity, [RequestedItemPrice]=@RequestedItemPrice, [AcceptedQuantity]=@AcceptedQuantity, [AcceptedItemPrice]=@AcceptedItemPrice, [Notes]=@Notes, [CreditLineApproved]=@CreditLineApproved, [ProductID]=@ProductID " & _
            " WHERE [CreditID] = @CreditID AND [CreditLineID] = @CreditLineID", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@RequestedQuantity", SqlDbType.Decimal))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@RequestedItemPrice", SqlDbType.Decimal))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@AcceptedQuantity", SqlDbType.Decimal))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@AcceptedItemPrice", SqlDbType.Decimal))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@Notes", SqlDbType.VarChar, 200))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditLineApproved", SqlDbType.Bit))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
            ' Here the key parameters come last, matching their position in the WHERE clause;
            ' SetParameter indexes 7 and 8 fill them.
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditLineID", SqlDbType.Int))
        End If

        cmDefault.ErrorMask = Deklarit.Data.ErrorMask.SqlError

        cmDefault.SetParameter(0, rowCreditsLines("RequestedQuantity"))
        cmDefault.SetParameter(1, rowCreditsLines("RequestedItemPrice"))
        cmDefault.SetParameter(2, rowCreditsLines("AcceptedQuantity"))
        cmDefault.SetParameter(3, rowCreditsLines("AcceptedItemPrice"))
        cmDefault.SetParameter(4, rowCreditsLines("Notes"))
        cmDefault.SetParameter(5, rowCreditsLines("CreditLineApproved"))
        cmDefault.SetParameter(6, rowCreditsLines("ProductID"))
        cmDefault.SetParameter(7, rowCreditsLines("CreditID"))
        cmDefault.SetParameter(8, rowCreditsLines("CreditLineID"))
        cmDefault.ExecuteStmt()


        ' The UPDATE checks foreign-key errors but not duplicate keys, since it does not change
        ' the key.
        If cmDefault.ForeignKeyError Then
            CheckIntegrityErrorsCreditslines()
        End If

        OnCreditsLinesUpdated(New CreditsLinesEventArgs(rowCreditsLines, StatementType.Update))

        EndLevelCreditslines()

    End Sub
    ''' <summary>
    ''' Deletes one line, using the values of the copy made in ReadRowCreditslines; the concurrency
    ''' check runs first, since Gx_mode is Delete and not Insert.
    ''' </summary>
    Private Sub DeleteCreditslines()

        Gx_mode = StatementType.Delete
        CheckOptimisticConcurrencyCreditslines()
        AfterConfirmCreditslines()


        Dim cmDefault As ReadWriteCommand
        cmDefault = connDefault.GetCommand("DELETE FROM [CreditsLines] " & _
            " WHERE [CreditID] = @CreditID AND [CreditLineID] = @CreditLineID", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditLineID", SqlDbType.Int))
        End If


        cmDefault.ErrorMask = Deklarit.Data.ErrorMask.SqlError
        cmDefault.SetParameter(0, rowCreditsLines("CreditID"))
        cmDefault.SetParameter(1, rowCreditsLines("CreditLineID"))
        cmDefault.ExecuteStmt()


        ' The Updated event gets the row before it is marked deleted, so handlers can still read
        ' its values.
        OnCreditsLinesUpdated(New CreditsLinesEventArgs(rowCreditsLines, StatementType.Delete))

        ' Marks the copied row deleted; the row in the caller's dataset is removed by the
        ' AcceptChanges at the end of Update.
        rowCreditsLines.Delete()

        ' Gx_mode is forced to Delete for the end-level step and then put back, so the caller's
        ' loop sees the mode it had before.
        sMode49 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelCreditslines()
        Gx_mode = sMode49

    End Sub
    Private Sub EndLevelCreditslines()

        If Not (Gx_mode = StatementType.Insert) Then

        End If

    End Sub
    ''' <summary>
    ''' Opens the line reader for a single credit, taking the CreditID from rowCreditsLines, which
    ''' CreateNewRowCreditslines has copied from the parent; lines come back in CreditLineID order.
    ''' </summary>
    Private Sub ScanStartCreditslines()
        connCreditsLinesSelect2 = dsDefault.GetReadOnlyConnection

        cmCreditsLinesSelect2 = connCreditsLinesSelect2.GetCommand("SELECT [CreditID], [CreditLineID], [RequestedQuantity], [RequestedItemPrice], [AcceptedQuantity], [AcceptedItemPrice], [Notes], [CreditLineApproved], [ProductID] FROM [CreditsLines] (NOLOCK) " & _
                         "WHERE [CreditID] = @CreditID " & _
                        "ORDER BY [CreditID], [CreditLineID] ", False)

        If cmCreditsLinesSelect2.IDbCommand.Parameters.Count = 0 Then
            cmCreditsLinesSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
        End If

        cmCreditsLinesSelect2.SetParameter(0, rowCreditsLines("CreditID"))

        CreditsLinesSelect2 = cmCreditsLinesSelect2.FetchData()
        ' ScanLoadCreditslines sets RcdFound49 to 1 when a first row is available.
        RcdFound49 = 0

        ScanLoadCreditslines()

    End Sub
    Private Sub ScanNextCreditslines()

        ' Advances the reader and records whether a row was returned; ScanLoadCreditslines then
        ' copies that row into the fresh rowCreditsLines.
        cmCreditsLinesSelect2.HasMoreRows = CreditsLinesSelect2.Read()
        RcdFound49 = 0

        ScanLoadCreditslines()

    End Sub
    Private Sub SkipNextCreditslines()

        cmCreditsLinesSelect2.HasMoreRows = CreditsLinesSelect2.Read()
        RcdFound49 = 0
        If cmCreditsLinesSelect2.HasMoreRows Then
            RcdFound49 = 1
        End If

    End Sub
    Private Sub ScanLoadCreditslines()
        ' Loading is done in Select mode.
        Gx_mode = StatementType.Select

        If cmCreditsLinesSelect2.HasMoreRows Then
            RcdFound49 = 1
            ' CreditID is not copied from the reader; the row already holds the parent's CreditID
            ' from CreateNewRowCreditslines.
            rowCreditsLines("CreditLineID") = dsDefault.Db.GetInt32(CreditsLinesSelect2, 1)
            rowCreditsLines("RequestedQuantity") = dsDefault.Db.GetDecimal(CreditsLinesSelect2, 2)
            rowCreditsLines("RequestedItemPrice") = dsDefault.Db.GetDecimal(CreditsLinesSelect2, 3)
            rowCreditsLines("AcceptedQuantity") = dsDefault.Db.GetDecimal(CreditsLinesSelect2, 4)
            rowCreditsLines("AcceptedItemPrice") = dsDefault.Db.GetDecimal(CreditsLinesSelect2, 5)
            rowCreditsLines("Notes") = dsDefault.Db.GetString(CreditsLinesSelect2, 6)
            rowCreditsLines("CreditLineApproved") = dsDefault.Db.GetBoolean(CreditsLinesSelect2, 7)
            rowCreditsLines("ProductID") = dsDefault.Db.GetInt32(CreditsLinesSelect2, 8)

        End If

    End Sub
    Private Sub ScanEndCreditslines()
        ' Closes the line reader and its connection; LoadDataCreditslines calls this once the
        ' reader has no more rows.
        CreditsLinesSelect2.Close()
        dsDefault.CloseConnection(connCreditsLinesSelect2)

    End Sub
    Private Sub AfterConfirmCreditslines()
        ' Raised before each line statement with the row and mode; an exception thrown by a
        ' handler reaches Update's Catch and rolls back the transaction.
        OnCreditsLinesUpdating(New CreditsLinesEventArgs(rowCreditsLines, Gx_mode))
    End Sub
    Private Sub AddRowCreditslines()

        ' The row must not already belong to the table; each scanned line gets a new row from
        ' CreateNewRowCreditslines before the next read.
        CreditsSet.CreditsLines.AddCreditsLinesRow(rowCreditsLines)

    End Sub
    Private Sub LoadTableCredits()

        ' Adds the credit, and then its lines, only when the key lookup found it, so a missing key
        ' leaves the dataset untouched.
        GetByPrimaryKey()
        If (RcdFound48 = 1) Then

            AddRowCredits()

            LoadChildCreditslines()

        End If


    End Sub
    Private Sub LoadRowCredits()


        ' The parent row is added before its lines are loaded, and CreateNewRowCreditslines copies
        ' its CreditID into each line row.
        AddRowCredits()

        LoadChildCreditslines()

    End Sub
    Private Sub ReadRowCredits()
        ' Gx_mode is taken from the row state; for Added rows it is expected to be Insert, which
        ' the concurrency check tests.
        Gx_mode = Mode.FromRowState(rowCredits.RowState)
        If Not (rowCredits.RowState = DataRowState.Deleted) Then
            ' RequestedDate passes through DateTimeUtil.ResetTimeObject before the originals are
            ' captured and the SQL parameters are set; deleted rows are skipped because their
            ' current values cannot be written.
            rowCredits("RequestedDate") = DateTimeUtil.ResetTimeObject(rowCredits("RequestedDate"))
        End If
        If Not (rowCredits.RowState = DataRowState.Added) Then
            ' These originals feed CheckOptimisticConcurrencyCredits; the date is compared with
            ' ObjectDateEquals and text with ObjectStringEquals, the rest with Equals.
            m__RequestedDateOriginal = rowCredits("RequestedDate", DataRowVersion.Original)
            m__CustomerReferenceOriginal = rowCredits("CustomerReference", DataRowVersion.Original)
            m__ImportedOriginal = rowCredits("Imported", DataRowVersion.Original)
            m__CommentOriginal = rowCredits("Comment", DataRowVersion.Original)
            m__CreditApprovedOriginal = rowCredits("CreditApproved", DataRowVersion.Original)
            m__OrderIDOriginal = rowCredits("OrderID", DataRowVersion.Original)
            m__ApprovedByIDOriginal = rowCredits("ApprovedByID", DataRowVersion.Original)
        Else
            m__RequestedDateOriginal = rowCredits("RequestedDate")
            m__CustomerReferenceOriginal = rowCredits("CustomerReference")
            m__ImportedOriginal = rowCredits("Imported")
            m__CommentOriginal = rowCredits("Comment")
            m__CreditApprovedOriginal = rowCredits("CreditApproved")
            m__OrderIDOriginal = rowCredits("OrderID")
            m__ApprovedByIDOriginal = rowCredits("ApprovedByID")
        End If
        _Gxremove = (rowCredits.RowState = DataRowState.Deleted)
        If _Gxremove Then
            ' As with lines, a deleted credit is replaced by a copy of its original values so that
            ' its key and OrderID can still be read during Delete.
            rowCredits = DataSetUtil.CloneOriginalDataRow(rowCredits)
        End If

    End Sub
    ''' <summary>
    ''' Copies CompanyID and CreditReasonID from the credit's order into rowCredits; if the order is
    ''' missing, both columns keep whatever they held.
    ''' </summary>
    Private Sub LoadCredits()

        Dim dsDefault As Deklarit.Data.DataStore = Me.dsDefault
        Dim connDefault As Deklarit.Data.ReadOnlyConnection
        Dim cmDefault As Deklarit.Data.ReadOnlyCommand
        Dim RDRcheck As IDataReader
        connDefault = dsDefault.GetReadOnlyConnection


        ' The same Orders lookup is repeated in CheckExtendedTableCredits, which requires the
        ' order to exist, and in OnDeleteControlsCredits, which does not.
        cmDefault = connDefault.GetCommand("SELECT [CompanyID], [CreditReasonID] FROM [Orders] (NOLOCK) " & _
                        "WHERE [OrderID] = @OrderID ", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmDefault.SetParameter(0, rowCredits("OrderID"))

        RDRcheck = cmDefault.FetchData()

        If cmDefault.HasMoreRows Then

            rowCredits("CompanyID") = dsDefault.Db.GetInt32(RDRcheck, 0)
            rowCredits("CreditReasonID") = dsDefault.Db.GetInt32(RDRcheck, 1)
        End If

        RDRcheck.Close()
        dsDefault.CloseConnection(connDefault)
    End Sub
    ''' <summary>
    ''' Runs before every credit insert and update: OrderID must name an existing order, or
    ''' OrdersForeignKeyNotFoundException is thrown before any write, and the order's CompanyID and
    ''' CreditReasonID are copied onto the row.
    ''' </summary>
    Private Sub CheckExtendedTableCredits()

        Dim dsDefault As Deklarit.Data.DataStore = Me.dsDefault
        Dim connDefault As Deklarit.Data.ReadOnlyConnection
        Dim cmDefault As Deklarit.Data.ReadOnlyCommand
        Dim RDRcheck As IDataReader
        connDefault = dsDefault.GetReadOnlyConnection


        cmDefault = connDefault.GetCommand("SELECT [CompanyID], [CreditReasonID] FROM [Orders] (NOLOCK) " & _
                        "WHERE [OrderID] = @OrderID ", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmDefault.SetParameter(0, rowCredits("OrderID"))

        RDRcheck = cmDefault.FetchData()

        If Not cmDefault.HasMoreRows Then
            RDRcheck.Close()
            dsDefault.CloseConnection(connDefault)

            Throw New OrdersForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Orders"))
        End If

        rowCredits("CompanyID") = dsDefault.Db.GetInt32(RDRcheck, 0)
        rowCredits("CreditReasonID") = dsDefault.Db.GetInt32(RDRcheck, 1)
        RDRcheck.Close()
        dsDefault.CloseConnection(connDefault)
    End Sub
    ''' <summary>
    ''' Called only after the database reports a foreign-key error on a credit: an ApprovedByID with
    ''' no Employee row raises EmployeeForeignKeyNotFoundException, and otherwise the generic
    ''' ForeignKeyNotFoundException is raised.
    ''' </summary>
    Private Sub CheckIntegrityErrorsCredits()

        Dim dsDefault As Deklarit.Data.DataStore = Me.dsDefault
        Dim connDefault As Deklarit.Data.ReadOnlyConnection
        Dim cmDefault As Deklarit.Data.ReadOnlyCommand
        Dim RDRcheck As IDataReader
        connDefault = dsDefault.GetReadOnlyConnection


        ' ApprovedByID is checked against Employee.EmployeeID, aliased so the column reads as
        ' ApprovedByID.
        cmDefault = connDefault.GetCommand("SELECT [EmployeeID] AS ApprovedByID FROM [Employee] (NOLOCK) " & _
                        "WHERE [EmployeeID] = @ApprovedByID ", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ApprovedByID", SqlDbType.Int))
        End If

        cmDefault.SetParameter(0, rowCredits("ApprovedByID"))

        RDRcheck = cmDefault.FetchData()

        If Not cmDefault.HasMoreRows Then
            RDRcheck.Close()
            dsDefault.CloseConnection(connDefault)

            Throw New EmployeeForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Employee"))
        End If

        RDRcheck.Close()
        dsDefault.CloseConnection(connDefault)

        Throw New ForeignKeyNotFoundException(resourceManager.GetString("refinterror"))

    End Sub
    ''' <summary>
    ''' Reads one credit by the CreditID held in rowCredits and sets RcdFound48 to 1 or 0; on a hit
    ''' it also fills the two columns taken from Orders.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim cmDefault As ReadOnlyCommand
        Dim datareader As IDataReader
        Dim dsDefault As Deklarit.Data.DataStore = Me.dsDefault
        Dim connDefault As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection

        cmDefault = connDefault.GetCommand("SELECT [CreditID], [RequestedDate], [CustomerReference], [Imported], [Comment], [CreditApproved], [OrderID], [ApprovedByID] AS ApprovedByID " & _
                        "FROM [Credits] (NOLOCK) " & _
                        "WHERE [CreditID] = @CreditID ", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
        End If

        ' The key is taken from the seed row that FillByCreditID built.
        cmDefault.SetParameter(0, rowCredits("CreditID"))

        datareader = cmDefault.FetchData()
        If cmDefault.HasMoreRows Then
            RcdFound48 = 1
            rowCredits("CreditID") = dsDefault.Db.GetInt32(datareader, 0)
            rowCredits("RequestedDate") = dsDefault.Db.GetDateTime(datareader, 1)
            rowCredits("CustomerReference") = dsDefault.Db.GetString(datareader, 2)
            rowCredits("Imported") = dsDefault.Db.GetBoolean(datareader, 3)
            rowCredits("Comment") = dsDefault.Db.GetString(datareader, 4)
            rowCredits("CreditApproved") = dsDefault.Db.GetBoolean(datareader, 5)
            rowCredits("OrderID") = dsDefault.Db.GetInt32(datareader, 6)
            rowCredits("ApprovedByID") = dsDefault.Db.GetInt32(datareader, 7)
            ' LoadCredits runs with Gx_mode set to Select, and the earlier mode is restored
            ' afterwards.
            sMode48 = Gx_mode
            Gx_mode = StatementType.Select
            LoadCredits()
            Gx_mode = sMode48

        Else
            RcdFound48 = 0
        End If

        datareader.Close()
        dsDefault.CloseConnection(connDefault)
    End Sub
    ''' <summary>
    ''' Re-reads the stored credit under UPDLOCK on the transaction connection, so the row stays
    ''' locked against other writers until commit or rollback, and then compares every data column
    ''' with the captured originals.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyCredits()
        Dim cmDefault As ReadWriteCommand
        Dim datareader As IDataReader

        If Not (Gx_mode = StatementType.Insert) Then

            cmDefault = connDefault.GetCommand("SELECT [CreditID], [RequestedDate], [CustomerReference], [Imported], [Comment], [CreditApproved], [OrderID], [ApprovedByID] AS ApprovedByID " & _
                            "FROM [Credits] (UPDLOCK) " & _
                            "WHERE [CreditID] = @CreditID ", False)

            If cmDefault.IDbCommand.Parameters.Count = 0 Then
                cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
            End If

            cmDefault.SetParameter(0, rowCredits("CreditID"))

            datareader = cmDefault.FetchData

            If cmDefault.Locked Then
                datareader.Close()
                Throw New CreditsDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Credits"))
            End If

            _Condition = False
            ' Any mismatch or a missing row throws CreditsDataChangedException; for example, a
            ' stored Comment of "x" against a captured "y" fails ObjectStringEquals.
            If Not (cmDefault.HasMoreRows AndAlso _
            DateTimeUtil.ObjectDateEquals(m__RequestedDateOriginal, dsDefault.Db.GetDateTime(datareader, 1)) AndAlso _
            StringUtil.ObjectStringEquals(m__CustomerReferenceOriginal, dsDefault.Db.GetString(datareader, 2)) AndAlso _
            (m__ImportedOriginal.Equals(dsDefault.Db.GetBoolean(datareader, 3))) AndAlso _
            StringUtil.ObjectStringEquals(m__CommentOriginal, dsDefault.Db.GetString(datareader, 4)) AndAlso _
            (m__CreditApprovedOriginal.Equals(dsDefault.Db.GetBoolean(datareader, 5))) _
            ) Then
                _Condition = True
            End If
            If _Condition OrElse Not ( _
            (m__OrderIDOriginal.Equals(dsDefault.Db.GetInt32(datareader, 6))) AndAlso _
            (m__ApprovedByIDOriginal.Equals(dsDefault.Db.GetInt32(datareader, 7))) _
            ) Then
                datareader.Close()
                Throw New CreditsDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Credits"))
            End If

            datareader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Insert order: the order must exist, the concurrency check (skipped for inserts), the
    ''' Updating event, the INSERT, then the changed lines of this credit, then the end-level step.
    ''' </summary>
    Private Sub InsertCredits()
        CheckExtendedTableCredits()
        CheckOptimisticConcurrencyCredits()
        AfterConfirmCredits()


        ' CreditID is left out of the column list; the batch ends with SELECT SCOPE_IDENTITY(),
        ' which returns the identity value the insert generated.
        Dim cmDefault As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [Credits] ([RequestedDate], [CustomerReference], [Imported], [Comment], [CreditApproved], [OrderID], [ApprovedByID]) VALUES (@RequestedDate, @CustomerReference, @Imported, @Comment, @CreditApproved, @OrderID, @ApprovedByID); SELECT SCOPE_IDENTITY()", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@RequestedDate", SqlDbType.DateTime))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CustomerReference", SqlDbType.VarChar, 20))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@Imported", SqlDbType.Bit))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@Comment", SqlDbType.VarChar, 500))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditApproved", SqlDbType.Bit))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ApprovedByID", SqlDbType.Int))
        End If

        Dim RDRCurVal As IDataReader
        cmDefault.ErrorMask = Deklarit.Data.ErrorMask.SqlError
        ' RequestedDate goes through SetParameterDateObject, unlike the other columns.
        cmDefault.SetParameterDateObject(0, rowCredits("RequestedDate"))
        cmDefault.SetParameter(1, rowCredits("CustomerReference"))
        cmDefault.SetParameter(2, rowCredits("Imported"))
        cmDefault.SetParameter(3, rowCredits("Comment"))
        cmDefault.SetParameter(4, rowCredits("CreditApproved"))
        cmDefault.SetParameter(5, rowCredits("OrderID"))
        cmDefault.SetParameter(6, rowCredits("ApprovedByID"))

        ' FetchData is used instead of ExecuteStmt so that the SCOPE_IDENTITY value can be read
        ' from the reader.
        RDRCurVal = cmDefault.FetchData

        If Not cmDefault.ForeignKeyError AndAlso Not cmDefault.DupKey Then
            ' SCOPE_IDENTITY returns a decimal, which is converted; for example, 1042D gives
            ' CreditID 1042. The row must hold the new key before ProcessLevelCredits matches
            ' lines against it.
            rowCredits.CreditID = Convert.ToInt32(RDRCurVal.GetDecimal(0)) ' Get inserted value

            RDRCurVal.Close()

        End If

        If cmDefault.DupKey Then

        End If

        If cmDefault.ForeignKeyError Then
            ' Turns the database's foreign-key error into a specific exception;
            ' CheckIntegrityErrorsCredits throws on every path.
            CheckIntegrityErrorsCredits()
        End If

        ' The Updated event fires after the credit row is written but before its lines are
        ' written.
        OnCreditsUpdated(New CreditsEventArgs(rowCredits, StatementType.Insert))

        ' Lines are written after the parent exists, so inserted lines can refer to the new
        ' CreditID.
        ProcessLevelCredits()
        EndLevelCredits()
    End Sub
    ''' <summary>
    ''' Same sequence as InsertCredits, but the concurrency check runs, because Gx_mode is not
    ''' Insert for a modified row.
    ''' </summary>
    Private Sub UpdateCredits()
        CheckExtendedTableCredits()
        CheckOptimisticConcurrencyCredits()
        AfterConfirmCredits()


        ' All data columns are rewritten from the row, whether or not they changed, keyed on
        ' CreditID.
        Dim cmDefault As ReadWriteCommand = connDefault.GetCommand("UPDATE [Credits] SET [RequestedDate]=@RequestedDate, [CustomerReference]=@CustomerReference, [Imported]=@Imported, [Comment]=@Comment, [CreditApproved]=@CreditApproved, [OrderID]=@OrderID, [ApprovedByID]=@ApprovedByID " & _
            " WHERE [CreditID] = @CreditID", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@RequestedDate", SqlDbType.DateTime))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CustomerReference", SqlDbType.VarChar, 20))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@Imported", SqlDbType.Bit))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@Comment", SqlDbType.VarChar, 500))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditApproved", SqlDbType.Bit))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ApprovedByID", SqlDbType.Int))
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
        End If

        cmDefault.ErrorMask = Deklarit.Data.ErrorMask.SqlError
        cmDefault.SetParameterDateObject(0, rowCredits("RequestedDate"))
        cmDefault.SetParameter(1, rowCredits("CustomerReference"))
        cmDefault.SetParameter(2, rowCredits("Imported"))
        cmDefault.SetParameter(3, rowCredits("Comment"))
        cmDefault.SetParameter(4, rowCredits("CreditApproved"))
        cmDefault.SetParameter(5, rowCredits("OrderID"))
        cmDefault.SetParameter(6, rowCredits("ApprovedByID"))
        ' CreditID is the last parameter, matching its position in the WHERE clause.
        cmDefault.SetParameter(7, rowCredits("CreditID"))
        cmDefault.ExecuteStmt()


        If cmDefault.ForeignKeyError Then
            CheckIntegrityErrorsCredits()
        End If

        OnCreditsUpdated(New CreditsEventArgs(rowCredits, StatementType.Update))

        ProcessLevelCredits()
        EndLevelCredits()
    End Sub
    ''' <summary>
    ''' Deletes a credit after its changed lines: the concurrency check, then the Orders columns,
    ''' then the line saves, then the Updating event, and the DELETE last.
    ''' </summary>
    Private Sub Delete()


        Gx_mode = StatementType.Delete
        CheckOptimisticConcurrencyCredits()
        ' Refreshes CompanyID and CreditReasonID from the order before the events are raised; a
        ' missing order is tolerated here.
        OnDeleteControlsCredits()
        ' Only lines already marked changed in the dataset are processed here; lines left
        ' unchanged in the dataset are not deleted by this code.
        ProcessNestedLevelCreditslines()
        AfterConfirmCredits()

        Dim cmDefault As ReadWriteCommand
        cmDefault = connDefault.GetCommand("DELETE FROM [Credits] " & _
            " WHERE [CreditID] = @CreditID", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditID", SqlDbType.Int))
        End If

        cmDefault.ErrorMask = Deklarit.Data.ErrorMask.SqlError
        cmDefault.SetParameter(0, rowCredits("CreditID"))
        cmDefault.ExecuteStmt()


        ' As for lines, the Updated event gets the row before it is marked deleted.
        OnCreditsUpdated(New CreditsEventArgs(rowCredits, StatementType.Delete))

        rowCredits.Delete()

        ' Mode is saved and restored around the end-level step, as in DeleteCreditslines.
        sMode48 = Gx_mode
        Gx_mode = StatementType.Delete
        EndLevelCredits()
        Gx_mode = sMode48
    End Sub
    ''' <summary>
    ''' Same lookup as LoadCredits; used on the delete path, where the order may already be missing.
    ''' </summary>
    Private Sub OnDeleteControlsCredits()

        Dim dsDefault As Deklarit.Data.DataStore = Me.dsDefault
        Dim connDefault As Deklarit.Data.ReadOnlyConnection
        Dim cmDefault As Deklarit.Data.ReadOnlyCommand
        Dim RDRcheck As IDataReader
        connDefault = dsDefault.GetReadOnlyConnection


        cmDefault = connDefault.GetCommand("SELECT [CompanyID], [CreditReasonID] FROM [Orders] (NOLOCK) " & _
                        "WHERE [OrderID] = @OrderID ", False)

        If cmDefault.IDbCommand.Parameters.Count = 0 Then
            cmDefault.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmDefault.SetParameter(0, rowCredits("OrderID"))

        RDRcheck = cmDefault.FetchData()

        If cmDefault.HasMoreRows Then

            rowCredits("CompanyID") = dsDefault.Db.GetInt32(RDRcheck, 0)
            rowCredits("CreditReasonID") = dsDefault.Db.GetInt32(RDRcheck, 1)
        End If

        RDRcheck.Close()
        dsDefault.CloseConnection(connDefault)
    End Sub


    ''' <summary>
    ''' Walks every line in the dataset and saves the changed lines of the current credit only, so
    ''' it runs once per changed credit.
    ''' </summary>
    Private Sub ProcessNestedLevelCreditslines()
		Dim row As DataRow
		For Each row In CreditsSet.CreditsLines
		    ' Sets the field, because ReadRowCreditslines and the save methods read it.
		    rowCreditsLines = CType(row, CreditsDataSet.CreditsLinesRow)

		    If Helpers.IsRowChanged(rowCreditsLines) Then


				' Deleted lines cannot expose their Current CreditID, so their Original one is
				' compared; for example, a deleted line whose original CreditID was 7 is processed
				' when the parent's CreditID is 7.
				If If(Not (rowCreditsLines.RowState = DataRowState.Deleted), rowCreditsLines.CreditID = rowCredits.CreditID, rowCreditsLines("CreditID", DataRowVersion.Original).Equals(rowCredits.CreditID)) Then
                    ' Captures the originals, and _Gxremove31 for deleted rows, before the branch
                    ' decides insert, delete or update.
                    ReadRowCreditslines()
                    If rowCreditsLines.RowState = DataRowState.Added Then
                        ' The mode is set explicitly for each branch, so the concurrency check and
                        ' the Updating event see the right statement type.
                        Gx_mode = StatementType.Insert
                        InsertCreditslines()
                    Else
                        If _Gxremove31 Then
                            Gx_mode = StatementType.Delete
                            DeleteCreditslines()
                        Else
                            Gx_mode = StatementType.Update
                            UpdateCreditslines()
                        End If
                    End If
            	End If

			End If

		Next

	End Sub
    Private Sub ProcessLevelCredits()

        ' Line processing overwrites Gx_mode, so the credit's own mode is saved and restored for
        ' EndLevelCredits.
        sMode48 = Gx_mode
        ProcessNestedLevelCreditslines()
        Gx_mode = sMode48

    End Sub
    Private Sub EndLevelCredits()

        If Not (Gx_mode = StatementType.Insert) Then
        End If

    End Sub
    ''' <summary>
    ''' Builds the approver query from the paging arguments: a negative maxRows loads all rows,
    ''' startRow 0 uses TOP maxRows, and otherwise a NOT IN subquery skips the first startRow
    ''' CreditIDs.
    ''' </summary>
    Private Sub ScanByApprovedByID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connCreditsSelect5 = dsDefault.GetReadOnlyConnection
        If (maxRows >= 0) Then
            If (startRow = 0) Then
                ' Example: maxRows 10 and startRow 0 give TOP 10 ordered by CreditID. The inner
                ' join to Orders leaves out credits whose order is missing.
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                            "WHERE T1.[ApprovedByID] = @ApprovedByID " & _
                            "ORDER BY T1.[CreditID]"
            Else

                ' Example: startRow 20 and maxRows 10 exclude the first 20 CreditIDs, take the
                ' next 10 in order, and return those rows sorted by CreditID.
                scmdbuf = "SELECT T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID])" & _
                            " WHERE T1.[CreditID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[CreditID]  FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                      "WHERE T1.[ApprovedByID] = @ApprovedByID AND T1.[CreditID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[CreditID]  FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                      "WHERE T1.[ApprovedByID] = @ApprovedByID ORDER BY T1.[CreditID]) ORDER BY T1.[CreditID]) ORDER BY T1.[CreditID]"

            End If
        Else
            scmdbuf = "SELECT T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                        "WHERE T1.[ApprovedByID] = @ApprovedByID " & _
                        "ORDER BY T1.[CreditID] "
        End If
        ' The values put into the SQL text are integers turned into strings; the approver value
        ' itself goes in as a parameter.
        cmCreditsSelect5 = connCreditsSelect5.GetCommand(scmdbuf, False)
        If (cmCreditsSelect5.IDbCommand.Parameters.Count = 0) Then
            cmCreditsSelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ApprovedByID", SqlDbType.Int))
        End If

        ' The approver value is read from the seed row that FillByApprovedByID or
        ' FillPageByApprovedByID built.
        cmCreditsSelect5.SetParameter(0, rowCredits("ApprovedByID"))

        CreditsSelect5 = cmCreditsSelect5.FetchData()
        ' ScanLoadCredits raises RcdFound48 to 1 if the reader has a first row.
        RcdFound48 = 0

        ScanLoadCredits()

    End Sub
    ''' <summary>
    ''' Same paging scheme as ScanByApprovedByID, filtered on OrderID.
    ''' </summary>
    Private Sub ScanByOrderID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connCreditsSelect5 = dsDefault.GetReadOnlyConnection
        If (maxRows >= 0) Then
            If (startRow = 0) Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                            "WHERE T1.[OrderID] = @OrderID " & _
                            "ORDER BY T1.[CreditID]"
            Else

                scmdbuf = "SELECT T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID])" & _
                            " WHERE T1.[CreditID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[CreditID]  FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                      "WHERE T1.[OrderID] = @OrderID AND T1.[CreditID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[CreditID]  FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                      "WHERE T1.[OrderID] = @OrderID ORDER BY T1.[CreditID]) ORDER BY T1.[CreditID]) ORDER BY T1.[CreditID]"

            End If
        Else
            scmdbuf = "SELECT T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                        "WHERE T1.[OrderID] = @OrderID " & _
                        "ORDER BY T1.[CreditID] "
        End If
        cmCreditsSelect5 = connCreditsSelect5.GetCommand(scmdbuf, False)
        If (cmCreditsSelect5.IDbCommand.Parameters.Count = 0) Then
            cmCreditsSelect5.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmCreditsSelect5.SetParameter(0, rowCredits("OrderID"))

        CreditsSelect5 = cmCreditsSelect5.FetchData()
        RcdFound48 = 0

        ScanLoadCredits()

    End Sub
    ''' <summary>
    ''' Unfiltered version of the paged scan; the NOT IN subquery has no WHERE clause, so it skips
    ''' the first startRow credits of the whole joined set.
    ''' </summary>
    Private Sub ScanStartCredits(ByVal startRow As Integer, ByVal maxRows As Integer)
        connCreditsSelect5 = dsDefault.GetReadOnlyConnection

        If (maxRows >= 0) Then
            If (startRow = 0) Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID " & _
                            "FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                            "ORDER BY T1.[CreditID]"

            Else

                scmdbuf = "SELECT T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID])" & _
                            " WHERE T1.[CreditID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[CreditID]  FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                      "WHERE T1.[CreditID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[CreditID]  FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                      "ORDER BY T1.[CreditID]) ORDER BY T1.[CreditID]) ORDER BY T1.[CreditID]"

            End If
        Else
            scmdbuf = "SELECT T1.[CreditID], T1.[RequestedDate], T1.[CustomerReference], T1.[Imported], T1.[Comment], T1.[CreditApproved], T1.[OrderID], T2.[CompanyID], T2.[CreditReasonID], T1.[ApprovedByID] AS ApprovedByID FROM ([Credits] T1 (NOLOCK) INNER JOIN [Orders] T2 (NOLOCK) ON T2.[OrderID] = T1.[OrderID]) " & _
                        "ORDER BY T1.[CreditID] "
        End If

        ' There is no filter, so no parameter is added.
        cmCreditsSelect5 = connCreditsSelect5.GetCommand(scmdbuf, False)

        CreditsSelect5 = cmCreditsSelect5.FetchData()
        RcdFound48 = 0

        ScanLoadCredits()
    End Sub
    ''' <summary>
    ''' Moves the shared Select5 reader forward and loads the next credit, if any, into the row
    ''' CreateNewRowCredits has just made.
    ''' </summary>
    Private Sub ScanNextCredits()

        cmCreditsSelect5.HasMoreRows = CreditsSelect5.Read()
        RcdFound48 = 0

        ScanLoadCredits()

    End Sub
    ''' <summary>
    ''' Copies the current reader row into rowCredits, Orders columns included; it does nothing
    ''' beyond setting Select mode when the reader has no row, leaving RcdFound48 at 0.
    ''' </summary>
    Private Sub ScanLoadCredits()
        Gx_mode = StatementType.Select

        If cmCreditsSelect5.HasMoreRows Then
            RcdFound48 = 1
            ' Column positions follow the SELECT list, where CompanyID and CreditReasonID come
            ' from the Orders join at positions 7 and 8, before ApprovedByID at 9.
            rowCredits("CreditID") = dsDefault.Db.GetInt32(CreditsSelect5, 0)
            rowCredits("RequestedDate") = dsDefault.Db.GetDateTime(CreditsSelect5, 1)
            rowCredits("CustomerReference") = dsDefault.Db.GetString(CreditsSelect5, 2)
            rowCredits("Imported") = dsDefault.Db.GetBoolean(CreditsSelect5, 3)
            rowCredits("Comment") = dsDefault.Db.GetString(CreditsSelect5, 4)
            rowCredits("CreditApproved") = dsDefault.Db.GetBoolean(CreditsSelect5, 5)
            rowCredits("OrderID") = dsDefault.Db.GetInt32(CreditsSelect5, 6)
            rowCredits("CompanyID") = dsDefault.Db.GetInt32(CreditsSelect5, 7)
            rowCredits("CreditReasonID") = dsDefault.Db.GetInt32(CreditsSelect5, 8)
            rowCredits("ApprovedByID") = dsDefault.Db.GetInt32(CreditsSelect5, 9)
            rowCredits("CompanyID") = dsDefault.Db.GetInt32(CreditsSelect5, 7)
            rowCredits("CreditReasonID") = dsDefault.Db.GetInt32(CreditsSelect5, 8)

        End If

    End Sub
    ''' <summary>
    ''' Closes the credit reader and its connection; LoadDataCredits calls it after the loop,
    ''' whether or not any row was read.
    ''' </summary>
    Private Sub ScanEndCredits()
        CreditsSelect5.Close()
        dsDefault.CloseConnection(connCreditsSelect5)

    End Sub
    Private Sub AfterConfirmCredits()
        ' Raised before the credit statement runs; an exception from a handler aborts and rolls
        ' back the whole Update.
        OnCreditsUpdating(New CreditsEventArgs(rowCredits, Gx_mode))
    End Sub
    Private Sub CreateNewRowCredits()
        ' A fresh detached row is needed for every scanned credit, because each loaded row is
        ' added to the table.
        rowCredits = Me.CreditsSet.Credits.NewCreditsRow()
    End Sub
    Private Sub LoadChildCredits(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' Start scan
        CreateNewRowCredits()
        ' The scan writes the first result into the row made just before it.
        ScanStartCredits(startRow, maxRows)

        ' Load data
        LoadDataCredits(maxRows)

    End Sub
    ''' <summary>
    ''' Adds scanned credits, each with its lines, until the reader runs out or maxRows credits are
    ''' added; BeginLoadData on both tables suspends notifications and constraints while loading.
    ''' </summary>
    Private Sub LoadDataCredits(ByVal maxRows As Integer)
        Dim count As Integer = 0

        Me.CreditsSet.CreditsLines.BeginLoadData()
        Me.CreditsSet.Credits.BeginLoadData()

        If Not (RcdFound48 = 0) Then
            ' The scan start already loaded the first row; this call copies the same reader row
            ' again, so nothing is skipped.
            ScanLoadCredits()
            ' count never equals a negative maxRows, so -1 loads every row; with maxRows 10 the
            ' loop stops after the tenth credit.
            Do While ((Not (RcdFound48 = 0)) AndAlso ((count) <> (maxRows)))
                count = count + 1

                LoadRowCredits()

                ' A new row must be created before ScanNextCredits, or the next result would
                ' overwrite the row just added.
                CreateNewRowCredits()
                ScanNextCredits()
            Loop
        End If

        ScanEndCredits()

        ' EndLoadData re-enables constraints, so a constraint broken by the loaded rows would
        ' surface here.
        Me.CreditsSet.CreditsLines.EndLoadData()
        Me.CreditsSet.Credits.EndLoadData()

    End Sub
    ''' <summary>
    ''' Relies on rowCredits already holding OrderID, since ScanByOrderID reads it as the parameter.
    ''' </summary>
    Private Sub LoadByOrderID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ' Start load rows
        ScanByOrderID(startRow, maxRows)

        ' Load data
        LoadDataCredits(maxRows)
    End Sub
    Private Sub LoadByApprovedByID(ByVal startRow As Integer, ByVal maxRows As Integer)
        ' Start load rows
        ScanByApprovedByID(startRow, maxRows)

        ' Load data
        LoadDataCredits(maxRows)
    End Sub
    Private Sub CreateNewRowCreditslines()
        rowCreditsLines = Me.CreditsSet.CreditsLines.NewCreditsLinesRow()
        ' Copies the parent key, because the line scan reads CreditID from this row as its
        ' parameter and does not set it from the reader.
        rowCreditsLines.CreditID = rowCredits.CreditID

    End Sub
    Private Sub LoadChildCreditslines()

        ' Start scan
        CreateNewRowCreditslines()
        ' Each credit opens and closes its own line reader, so loading N credits runs N line
        ' queries.
        ScanStartCreditslines()

        ' Load data
        LoadDataCreditslines()

    End Sub
    Private Sub LoadDataCreditslines()
        ' Adds the current line, then creates a new row and reads the next one;
        ' ScanEndCreditslines closes the reader when RcdFound49 drops to 0.
        Do While Not (RcdFound49 = 0)
            LoadRowCreditslines()

            CreateNewRowCreditslines()
            ScanNextCreditslines()
        Loop

        ScanEndCreditslines()


    End Sub
    Private Sub AddRowCredits()

        ' Adds rowCredits to the caller's Credits table.
        CreditsSet.Credits.AddCreditsRow(rowCredits)

    End Sub
#Region " CreditsLinesUpdated Event "
        ''' <summary>
        ''' CreditsLinesUpdated is raised after each line INSERT, UPDATE or DELETE succeeds, and
        ''' CreditsLinesUpdating is raised before it; both run inside the open transaction.
        ''' </summary>
        Public Event CreditsLinesUpdated As CreditsLinesUpdateEventHandler
        Private Sub OnCreditsLinesUpdated(ByVal e As CreditsLinesEventArgs)
            RaiseEvent CreditsLinesUpdated(Me, e)
        End Sub
        Public Event CreditsLinesUpdating As CreditsLinesUpdateEventHandler
        Private Sub OnCreditsLinesUpdating(ByVal e As CreditsLinesEventArgs)
            RaiseEvent CreditsLinesUpdating(Me, e)
        End Sub
#End Region


#Region " CreditsUpdated Event "
        ''' <summary>
        ''' The credit events follow the same pattern: Updating before the credit statement, Updated
        ''' after it and before its lines are written.
        ''' </summary>
        Public Event CreditsUpdated As CreditsUpdateEventHandler
        Private Sub OnCreditsUpdated(ByVal e As CreditsEventArgs)
            RaiseEvent CreditsUpdated(Me, e)
        End Sub
        Public Event CreditsUpdating As CreditsUpdateEventHandler
        Private Sub OnCreditsUpdating(ByVal e As CreditsEventArgs)
            RaiseEvent CreditsUpdating(Me, e)
        End Sub
#End Region

    Protected Sub Cleanup()
        ' Disposing the store releases the connections of the current call; the next public call
        ' creates a new store in InitializeMembers.
        dsDefault.Dispose()
    End Sub

#Region " Initialization "
    Private Sub Initialize()
        ' The resource manager supplies the exception messages used throughout, looked up by keys
        ' such as "inex", "lock" and "waschg".
        resourceManager = Deklarit.Utils.ResourceManager.Instance

        RcdFound48 = 0
        _Gxremove = False
        ' Each original-value field starts as a fresh Object, which equals only itself, so a
        ' comparison made without a prior ReadRow call cannot pass.
        m__RequestedQuantityOriginal = New System.Object()
        m__RequestedItemPriceOriginal = New System.Object()
        m__AcceptedQuantityOriginal = New System.Object()
        m__AcceptedItemPriceOriginal = New System.Object()
        m__NotesOriginal = New System.Object()
        m__CreditLineApprovedOriginal = New System.Object()
        m__ProductIDOriginal = New System.Object()
        _Gxremove31 = False
        _Condition = False
        RcdFound49 = 0
        m__RequestedDateOriginal = New System.Object()
        m__CustomerReferenceOriginal = New System.Object()
        m__ImportedOriginal = New System.Object()
        m__CommentOriginal = New System.Object()
        m__CreditApprovedOriginal = New System.Object()
        m__OrderIDOriginal = New System.Object()
        m__ApprovedByIDOriginal = New System.Object()
        scmdbuf = ""

        ' When no transaction was set, one stored in the thread's "_Deklarit_Transaction" named
        ' data slot is used, which lets code on the same thread share a transaction with this
        ' adapter.
        If (Me.Transaction Is Nothing) Then
            Me.Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub
#End Region


    ' ***************************************************************************
    '  
    '   Event Argument Classes
    '  
    ' ***************************************************************************
#Region " CreditsLines Event Argument Class "
    ''' <summary>Provides data for the CreditsLinesUpdated event.</summary>
    Public class CreditsLinesEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' The public fields and the properties below read and write the same values.
        ''' </summary>
        Public _statementType As StatementType
        Public _dataRow As CreditsDataSet.CreditsLinesRow

        ''' <summary>Creates a new <see cref="CreditsDataAdapter.CreditsLinesEventArgs">CreditsLinesEventArgs</see> object.</summary>
        Public Sub New(row As CreditsDataSet.CreditsLinesRow, statementType As StatementType)
            ' Stores the row and the statement type given by the save method that raises the
            ' event.
            MyBase.New
            _dataRow = row
            _statementType = statementType
        End Sub


        ''' <summary>Returns the type of the SQL statement that was executed.</summary>
        Public ReadOnly Property StatementType As StatementType
            Get
                ' Insert, Update or Delete, as set by the save method that raised the event.
                Return _statementType
            End Get
        End Property


    ''' <summary>Returns or sets the row that is to be updated.</summary>
      Public Property Row As CreditsDataSet.CreditsLinesRow
          Get
              ' For a delete this is the copy of the original values made in ReadRowCreditslines,
              ' not the row in the caller's dataset.
              Return _dataRow
          End Get
          Set
              ' The setter only replaces the reference held by these arguments; the adapter goes
              ' on using its own rowCreditsLines field.
              _dataRow = Value
          End Set
      End Property
    End Class
#End Region
#Region " Credits Event Argument Class "
    ''' <summary>Provides data for the CreditsUpdated event.</summary>
    Public class CreditsEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Same shape as CreditsLinesEventArgs, carrying a credit row.
        ''' </summary>
        Public _statementType As StatementType
        Public _dataRow As CreditsDataSet.CreditsRow

        ''' <summary>Creates a new <see cref="CreditsDataAdapter.CreditsEventArgs">CreditsEventArgs</see> object.</summary>
        Public Sub New(row As CreditsDataSet.CreditsRow, statementType As StatementType)
            MyBase.New
            ' For an insert, the Updated event sees the row after the identity value has been
            ' written into CreditID.
            _dataRow = row
            _statementType = statementType
        End Sub


        ''' <summary>Returns the type of the SQL statement that was executed.</summary>
        Public ReadOnly Property StatementType As StatementType
            Get
                ' The mode reported is Gx_mode at the time the event is raised.
                Return _statementType
            End Get
        End Property


    ''' <summary>Returns or sets the row that is to be updated.</summary>
      Public Property Row As CreditsDataSet.CreditsRow
          Get
              ' For a delete this is the copy of the original values made in ReadRowCredits.
              Return _dataRow
          End Get
          Set
              ' As for lines, setting the row does not change which row the adapter saves.
              _dataRow = Value
          End Set
      End Property
    End Class
#End Region

    ' ***************************************************************************
    '  
    '   Event Delegates
    '  
    ' ***************************************************************************
    Public Delegate Sub CreditsLinesUpdateEventHandler(sender As Object, e As CreditsLinesEventArgs)
    ''' <summary>
    ''' Both delegates take the adapter as sender and the matching event arguments.
    ''' </summary>
    Public Delegate Sub CreditsUpdateEventHandler(sender As Object, e As CreditsEventArgs)


#Region " CreditsNotFoundException "

    ''' <summary>
    ''' The exception that is thrown when a record is requested that cannot be found in the database.
    ''' </summary>
    <Serializable()> _
    Public class CreditsNotFoundException
        Inherits Deklarit.DataNotFoundException

        ''' <summary>
        ''' The same four constructors are repeated in each exception class: parameterless, message,
        ''' message with inner exception, and the serialization constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Fill(dataSet, creditID) throws this with the formatted "inex" message when no credit has
        ''' the key.
        ''' </summary>
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' The serialization constructor is required so that the Serializable exception can be
        ''' rebuilt when deserialized.
        ''' </summary>
        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region


#Region " ProductForeignKeyNotFoundException "
        
    ''' <summary>
    ''' The exception that is thrown when a record in the database cannot be found
    ''' inspite of the foreign key relationship.
    ''' </summary>
    <Serializable()> _
    Public class ProductForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        ''' <summary>
        ''' Thrown by CheckIntegrityErrorsCreditslines when a line's ProductID has no Product row.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region
#Region " ForeignKeyNotFoundException "
        
    ''' <summary>
    ''' The exception that is thrown when a record in the database cannot be found
    ''' inspite of the foreign key relationship.
    ''' </summary>
    <Serializable()> _
    Public class ForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        ''' <summary>
        ''' Nested in this adapter, so it is a separate type from
        ''' Deklarit.ForeignKeyNotFoundException, which it inherits from; both integrity checks
        ''' throw it when the looked-up parent exists.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region


#Region " CreditsLinesDataLockedException "
        
    ''' <summary>
    ''' The exception that is thrown when a record in the database is locked.
    ''' </summary>
    <Serializable()> _
    Public class CreditsLinesDataLockedException
        Inherits Deklarit.DataLockedException

        ''' <summary>
        ''' Thrown when the UPDLOCK read of a line reports the row as locked.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region
#Region " CreditsLinesDataChangedException "
        
    ''' <summary>
    ''' The exception that is thrown when data in the database was changed inspite of the
    ''' optimistic concurrency control.
    ''' </summary>
    <Serializable()> _
    Public class CreditsLinesDataChangedException
        Inherits Deklarit.DataChangedException

        ''' <summary>
        ''' Thrown when the stored line is missing or differs from the values captured when it was
        ''' read.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region

#Region " CreditsLinesDuplicateKeyException "

    ''' <summary>
    ''' The exception that is thrown when an attempt is made
    ''' to insert a duplicate key.
    ''' </summary>
    <Serializable()> _
    Public class CreditsLinesDuplicateKeyException
        Inherits Deklarit.DuplicateKeyException

        ''' <summary>
        ''' Thrown only by InsertCreditslines, when the line's key pair already exists.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub


    End Class
#End Region
#Region " OrdersForeignKeyNotFoundException "
        
    ''' <summary>
    ''' The exception that is thrown when a record in the database cannot be found
    ''' inspite of the foreign key relationship.
    ''' </summary>
    <Serializable()> _
    Public class OrdersForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        ''' <summary>
        ''' Thrown by CheckExtendedTableCredits before a credit insert or update whose OrderID has
        ''' no Orders row.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region
#Region " EmployeeForeignKeyNotFoundException "
        
    ''' <summary>
    ''' The exception that is thrown when a record in the database cannot be found
    ''' inspite of the foreign key relationship.
    ''' </summary>
    <Serializable()> _
    Public class EmployeeForeignKeyNotFoundException
        Inherits Deklarit.ForeignKeyNotFoundException

        ''' <summary>
        ''' Thrown after a credit foreign-key error when ApprovedByID has no Employee row.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region


#Region " CreditsDataLockedException "
        
    ''' <summary>
    ''' The exception that is thrown when a record in the database is locked.
    ''' </summary>
    <Serializable()> _
    Public class CreditsDataLockedException
        Inherits Deklarit.DataLockedException

        ''' <summary>
        ''' Thrown when the UPDLOCK read of a credit reports the row as locked.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region
#Region " CreditsDataChangedException "
        
    ''' <summary>
    ''' The exception that is thrown when data in the database was changed inspite of the
    ''' optimistic concurrency control.
    ''' </summary>
    <Serializable()> _
    Public class CreditsDataChangedException
        Inherits Deklarit.DataChangedException

        ''' <summary>
        ''' Thrown when the stored credit is missing or any of its data columns differs from the
        ''' captured originals.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub

        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub

        ''' <summary>
        ''' Like the others, this exception keeps the serialization constructor so it can cross
        ''' serialization boundaries.
        ''' </summary>
        Protected Sub New(info As SerializationInfo,  context As StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
#End Region

End Class

''' <summary>
''' What callers reach on CreditsDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface ICreditsDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Overloads Function Update(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
