Option Strict On
Option Explicit On 

Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data.SqlClient
Imports System.Resources
Imports System.Globalization
Imports System.Threading
''' <summary>
''' Dataadapter with paging functionality for DailyCall datasets. It provides a Fill
''' overload method that allows you to specify the first row and the number of rows to retrieve.
''' </summary>
Public Class DailyCallDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements IDailyCallDataAdapter
    'declaration section
    Dim DailyCallSet As DailyCallDataSet
    ''' <summary>
    ''' Transaction the fill queries run inside. It is set through the Transaction property, or, if
    ''' still Nothing when Initialize runs, taken from the thread's "_Deklarit_Transaction" data
    ''' slot.
    ''' </summary>
    Dim daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Fill parameter array, created on the first call to GetFillParameters. The
    ''' Fill(DailyCallDataSet) and FillPage(DailyCallDataSet, ...) overloads read element 0 and
    ''' throw ArgumentException while it is Nothing.
    ''' </summary>
    Dim fillDataParameters() As SqlParameter

    ''' <summary>
    ''' Scratch row built field by field in executePrivate, then handed to AddRowCompanycontact,
    ''' which adds it to the data set.
    ''' </summary>
    Dim rowCompanyContact As DailyCallDataSet.CompanyContactRow

    'member variables for each parameter
    Private m_dailyCall As Int32

    'declaration of sql command and sql string
    Private m_RecordCount As Int32

    Private m_CompanyContactID As Int32
    Private m_CompanyID As Int32

    ''' <summary>
    ''' SQL text being assembled. Each query rebuilds it from scratch, so it only ever holds the
    ''' last statement run.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' Weekday condition appended after the fixed active and not-completed conditions; it is empty
    ''' when the filter value is outside 2 to 6.
    ''' </summary>
    Private sWhereString As String
    ''' <summary>
    ''' Full WHERE clause used by executePrivate. It always starts with the inactive and completed
    ''' tests, so it is never empty.
    ''' </summary>
    Private sDynWhereString As String
    ''' <summary>
    ''' The order clauses stay empty in this adapter, so no ORDER BY is added to any query.
    ''' </summary>
    Private sDynOrderString As String
    Private sDynRevOrderString As String
    ''' <summary>
    ''' Joins the paging subquery condition to sDynWhereString. Since that string is never empty, it
    ''' is always " AND " here.
    ''' </summary>
    Private sWhereSep As String
    ''' <summary>
    ''' Each IsNull flag is set by the matching dsDefault.Db getter for the current reader row. It
    ''' decides whether the data set column gets DBNull or the value field that sits beside it.
    ''' </summary>
    Dim m__CompanyNameIsNull As Boolean
    Dim m__CompanyContactIDIsNull As Boolean
    Dim m__CompanyContactFirstNameIsNull As Boolean
    Dim m__CompanyContactLastNameIsNull As Boolean
    Dim m__CompanyContactNoIsNull As Boolean
    Dim m__CompanyContactMondayIsNull As Boolean
    Dim m_CompanyContactMonday As Boolean
    Dim m__CompanyContactTuesdayIsNull As Boolean
    Dim m_CompanyContactTuesday As Boolean
    Dim m__CompanyContactWednesdayIsNull As Boolean
    Dim m_CompanyContactWednesday As Boolean
    Dim m__CompanyContactThursdayIsNull As Boolean
    Dim m_CompanyContactThursday As Boolean
    Dim m__CompanyContactFridayIsNull As Boolean
    Dim m_CompanyContactFriday As Boolean
    Dim m__CompanyContactCallTimeIsNull As Boolean
    Dim m__CompanyContactInactiveIsNull As Boolean
    Dim m_CompanyContactInactive As Boolean
    Dim m__CompanyContactCompletedIsNull As Boolean
    Dim m_CompanyContactCompleted As Boolean
    Dim m__CompanyIDIsNull As Boolean
    Dim m_CompanyName As String
    Dim m_CompanyContactFirstName As String
    Dim m_CompanyContactLastName As String
    Dim m_CompanyContactNo As String
    Dim m_CompanyContactCallTime As String
    ''' <summary>
    ''' One data store per adapter instance, built from Configuration.ConnectionString when the
    ''' object is created. Cleanup disposes it at the end of each fill.
    ''' </summary>
    Dim dsDefault As New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
    Private resourceManager As System.Resources.ResourceManager

    'Define connection for SELECT
    Private connCompanyContactSelect1 As ReadOnlyConnection
    ''' <summary>
    ''' Connection, command and reader set 1 serves the count query; set 2 serves executePrivate.
    ''' Each set is opened and closed within a single method call.
    ''' </summary>
    Private cmCompanyContactSelect1 As ReadOnlyCommand
    Private CompanyContactSelect1 As IDataReader
    Private connCompanyContactSelect2 As ReadOnlyConnection
    Private cmCompanyContactSelect2 As ReadOnlyCommand
    Private CompanyContactSelect2 As IDataReader
    ''' <summary>
    ''' Set transaction for fillDataAdapter.
    ''' The transaction should be set before the Select...Fill statement is issued. 
    ''' It makes the Fill part of the transaction.  
    ''' No support for adding updateDataAdapter to same transaction scope. 
    ''' </summary>
    Public Property Transaction() As IDbTransaction Implements IDailyCallDataAdapter.Transaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As System.Data.IDbTransaction)
            ' Set this before Fill or FillPage so the select joins the transaction; executePrivate
            ' reads it when choosing its connection.
            daCurrentTransaction = Value
        End Set
    End Property
    '****************************************************
    '* Property MissingMappingAction
    '****************************************************
    ''' <summary>
    ''' Not supported for filling; only supported for updates.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            ' Always Passthrough; the setter discards its value.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    '****************************************************
    '* Property MissingSchemaAction
    '****************************************************
    ''' <summary>
    ''' Not supported for filling; only supported for updates.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            ' Always Ignore; the setter discards its value.
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    '****************************************************
    '* Property TableMappings
    '****************************************************
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            ' Returns a new empty collection on every call, so mappings added to it are neither
            ' kept nor used.
            'Does not support table mapping.
            Return New System.Data.Common.DataTableMappingCollection
        End Get
    End Property

    '****************************************************
    '* FillSchema
    '****************************************************
    ''' <summary>
    ''' Not supported for filling; only supported for updates.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim schemaTable() As DataTable = New DataTable(dataSet.Tables.Count - 1) {}
        dataSet.Tables.CopyTo(schemaTable, 0)
        Return schemaTable
    End Function


    ''' <summary>
    ''' Disconnected updates over DataSets not supported. Use DataReader instead. 
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update
        ' Always throws; this adapter only reads.
        Throw New InvalidOperationException
    End Function

    ''' <summary>
    ''' Creates one Int parameter named "DailyCall" on the first call and returns the same array
    ''' afterwards. A caller sets its Value here, and the Fill(DailyCallDataSet) and
    ''' FillPage(DailyCallDataSet, ...) overloads pick it up.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim dailyCallParameter As New SqlParameter("DailyCall", SqlDbType.Int)
            fillDataParameters = New SqlParameter() {dailyCallParameter}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Loads all matching rows. Initialize must run before m_dailyCall is assigned, because
    ''' Initialize resets the filter to 0.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DailyCallDataSet, ByVal dailyCall As Int32) As Int32 Implements IDailyCallDataAdapter.Fill
        DailyCallSet = dataSet
        Initialize()
        m_dailyCall = dailyCall

        Dim rowsBefore As Integer = dataSet.CompanyContact.Rows.Count
        Try
            ' startRow 0 with maxRows -1 means no TOP clause and no row limit in the read loop.
            executePrivate(0, -1)
        Finally
            ' Runs even when the query throws, so the data store is disposed on every path.
            Cleanup()
        End Try
        ' Returns the rows loaded; GetRecordCount gives the number of matching rows.
        Return dataSet.CompanyContact.Rows.Count - rowsBefore
    End Function
    

    ''' <summary>
    ''' Works like Fill but loads at most maxRows rows after skipping startRow rows; executePrivate
    ''' builds the page query.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As DailyCallDataSet, ByVal dailyCall As Int32, ByVal startRow As Int32, ByVal maxRows As Int32) As Int32 Implements IDailyCallDataAdapter.FillPage
        DailyCallSet = dataSet
        Initialize()
        m_dailyCall = dailyCall

        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function
    

    ''' <summary>
    ''' Returns the record count for the given query.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal dailyCall As Int32) As Int32 Implements IDailyCallDataAdapter.GetRecordCount
        Return GetInternalRecordCount(dailyCall)
    End Function

    ''' <summary>
    ''' Counts with the same join and filters as executePrivate, so the result matches the rows an
    ''' unpaged Fill would load for the same dailyCall. It does not call Initialize and does not use
    ''' the adapter's transaction.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal dailyCall As Int32) As Int32
        scmdbuf = "SELECT COUNT(*) FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])"
        scmdbuf += " WHERE (T1.[CompanyContactInactive] = 0)"
        scmdbuf += " and (T1.[CompanyContactCompleted] = 0)"
        sWhereString = ""

        ' The five tests exclude each other because each compares one value. For example,
        ' dailyCall = 4 adds only the Wednesday condition, while 0, 1 or 7 add nothing and count
        ' every active, not-completed contact.
        If dailyCall = 2 Then
            sWhereString += " and (T1.[CompanyContactMonday] = 1)"
        End If

        If dailyCall = 3 Then
            sWhereString += " and (T1.[CompanyContactTuesday] = 1)"
        End If

        If dailyCall = 4 Then
            sWhereString += " and (T1.[CompanyContactWednesday] = 1)"
        End If

        If dailyCall = 5 Then
            sWhereString += " and (T1.[CompanyContactThursday] = 1)"
        End If

        If dailyCall = 6 Then
            sWhereString += " and (T1.[CompanyContactFriday] = 1)"
        End If

        scmdbuf += sWhereString
        scmdbuf += ""

        connCompanyContactSelect1 = dsDefault.GetReadOnlyConnection()
        CompanyContactSelect1 = Nothing
        Try
            cmCompanyContactSelect1 = connCompanyContactSelect1.GetCommand(scmdbuf, False)
            cmCompanyContactSelect1.ErrorMask = ErrorMask.DB_ERR
            ' The reader returned here carries the single COUNT(*) value in column 0.
            CompanyContactSelect1 = cmCompanyContactSelect1.FetchData()

            ' A DBNull count is treated as 0.
            If CompanyContactSelect1.IsDBNull(0) Then
                m_RecordCount = 0
            Else
                m_RecordCount = CompanyContactSelect1.GetInt32(0)
            End If
        Finally
            If CompanyContactSelect1 IsNot Nothing Then CompanyContactSelect1.Close()
            dsDefault.CloseConnection(connCompanyContactSelect1)
        End Try
        Return m_RecordCount
    End Function


    ''' <summary>
    ''' Fills the given dataset with the DailyCall rows.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer
        ' A typed DailyCallDataSet is filled in place. Any other DataSet gets a temporary typed
        ' set that is filled and then merged into it, so the caller's set receives the
        ' CompanyContact table through Merge.
        DailyCallSet = TryCast(dataSet, DailyCallDataSet)
        If (DailyCallSet Is Nothing) Then
            DailyCallSet = New DailyCallDataSet()
            Dim rowsLoaded As Integer = Fill(DailyCallSet)
            dataSet.Merge(DailyCallSet)
            Return rowsLoaded
        Else
            Return Fill(DailyCallSet)
        End If
    End Function

    ''' <summary>
    ''' Explicit interface bodies send both interface Fill calls to the public Fill(DataSet) above.
    ''' </summary>
    Private Function IDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill
        Return Me.Fill(dataSet)
    End Function

    Private Function IDailyCallDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IDailyCallDataAdapter.Fill
        Return Me.Fill(dataSet)
    End Function

    ''' <summary>
    ''' Gets the next page of DailyCall datasets from the DB.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDailyCallDataAdapter.FillPage
        ' Same in-place or merge handling as Fill(DataSet), with the page bounds passed through.
        DailyCallSet = TryCast(dataSet, DailyCallDataSet)
        If (DailyCallSet Is Nothing) Then
            DailyCallSet = New DailyCallDataSet()
            FillPage(DailyCallSet, startRow, maxRows)
            dataSet.Merge(DailyCallSet)
            Return 0
        Else
            Return FillPage(DailyCallSet, startRow, maxRows)
        End If
    End Function

    ''' <summary>
    ''' Fills the given dataset with the rows selected by the fill parameters.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DailyCallDataSet) As Integer Implements IDailyCallDataAdapter.Fill
        ' Requires GetFillParameters to have been called and its parameter's Value set. That Value
        ' is converted to text and parsed as Int32, so a non-numeric Value makes Int32.Parse throw
        ' FormatException.
        If fillDataParameters IsNot Nothing Then
            Return Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString()))
        Else
            Throw New ArgumentException()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Gets the next page of DailyCall datasets from the DB. The rows returned in the 
    ''' page are those rows that would be returned starting from row (startRow+1) 
    ''' when the query is executed.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As DailyCallDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDailyCallDataAdapter.FillPage
        ' Same precondition on the fill parameter as Fill(DailyCallDataSet).
        If fillDataParameters IsNot Nothing Then
            FillPage(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString()), startRow, maxRows)
        Else
            Throw New ArgumentException()
        End If
        Return 0
    End Function

    '**************************************************************************************************
    ' Private routine to fill dataset by executing a dynamic SQL statement
    ' startRow: 0 based counter indicating the first row
    ' maxRows: number of rows to be returned, -1 for all rows
    '**************************************************************************************************
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        ' Builds the filter in the same order as GetInternalRecordCount: the fixed active and
        ' not-completed tests, then at most one weekday test chosen by m_dailyCall.
        sDynWhereString = ""

        sDynWhereString += " WHERE (T1.[CompanyContactInactive] = 0)"
        sDynWhereString += " and (T1.[CompanyContactCompleted] = 0)"
        sWhereString = ""

        If m_dailyCall = 2 Then
            sWhereString += " and (T1.[CompanyContactMonday] = 1)"
        End If

        If m_dailyCall = 3 Then
            sWhereString += " and (T1.[CompanyContactTuesday] = 1)"
        End If

        If m_dailyCall = 4 Then
            sWhereString += " and (T1.[CompanyContactWednesday] = 1)"
        End If

        If m_dailyCall = 5 Then
            sWhereString += " and (T1.[CompanyContactThursday] = 1)"
        End If

        If m_dailyCall = 6 Then
            sWhereString += " and (T1.[CompanyContactFriday] = 1)"
        End If

        sDynWhereString += sWhereString
        sDynOrderString = ""
        sDynRevOrderString = ""
        sDynOrderString += ""
        sDynRevOrderString += ""
        sWhereSep = ""
        ' Compares the trimmed WHERE text with an empty string. Because the fixed conditions
        ' always add text, the separator always ends up as " AND ".
        If String.Compare(sDynWhereString.TrimEnd(" "c), "".TrimEnd(" "c), False, CultureInfo.CurrentCulture) <> 0 Then
            sWhereSep = " AND "
        Else
            sWhereSep = " WHERE "
        End If

        ' Three query shapes are possible. A negative maxRows loads everything, startRow 0 uses a
        ' plain TOP, and any other startRow uses a nested TOP / NOT IN query to skip rows.
        If (maxRows >= 0) Then
            If (startRow = 0) Then
                ' First page: TOP maxRows over the filtered join, so maxRows 0 gives an empty
                ' result.
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyContactMonday], T1.[CompanyContactTuesday], T1.[CompanyContactWednesday], T1.[CompanyContactThursday], T1.[CompanyContactFriday], T1.[CompanyContactCallTime], T1.[CompanyContactInactive], T1.[CompanyContactCompleted], T1.[CompanyID] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString

            Else
                ' Later pages use three nested queries. The innermost takes the first startRow
                ' IDs, the middle one takes the next maxRows IDs not among them, and the outer one
                ' loads full rows for those IDs. Example: startRow 20 and maxRows 10 keep the TOP
                ' 10 filtered IDs that are not in the TOP 20 filtered IDs.
                scmdbuf = "SELECT T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyContactMonday], T1.[CompanyContactTuesday], T1.[CompanyContactWednesday], T1.[CompanyContactThursday], T1.[CompanyContactFriday], T1.[CompanyContactCallTime], T1.[CompanyContactInactive], T1.[CompanyContactCompleted], T1.[CompanyID] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[CompanyContactID] IN ( SELECT TOP " & maxRows.ToString & " T1.[CompanyContactID] " & " FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sWhereSep & "T1.[CompanyContactID] NOT IN ( SELECT TOP " & startRow.ToString & " T1.[CompanyContactID] " & " FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString & ")" & sDynOrderString & ")" & sDynOrderString
            End If
        Else
            scmdbuf = "SELECT T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyContactMonday], T1.[CompanyContactTuesday], T1.[CompanyContactWednesday], T1.[CompanyContactThursday], T1.[CompanyContactFriday], T1.[CompanyContactCallTime], T1.[CompanyContactInactive], T1.[CompanyContactCompleted], T1.[CompanyID] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString
        End If
        ' With a transaction set, the select runs on that transaction's connection, so it sees the
        ' transaction's uncommitted work. Otherwise a separate read-only connection is opened.
        If daCurrentTransaction IsNot Nothing Then
            connCompanyContactSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connCompanyContactSelect2 = dsDefault.GetReadOnlyConnection()
        End If
        cmCompanyContactSelect2 = connCompanyContactSelect2.GetCommand(scmdbuf, False)
        cmCompanyContactSelect2.ErrorMask = ErrorMask.DB_ERR
        ' The loop below reads the current row before calling Read. It therefore relies on
        ' FetchData having placed the reader on the first row and set HasMoreRows.
        CompanyContactSelect2 = cmCompanyContactSelect2.FetchData()

        Dim i As Int32
        i = 0
        ' Stops at the end of the data or after maxRows rows. With maxRows -1, i never equals it,
        ' so every row is read; a page is capped here as well as by TOP.
        While (cmCompanyContactSelect2.HasMoreRows AndAlso i <> maxRows)
            ' Column indexes 0 to 13 follow the order of the SELECT list, so changing that list
            ' means renumbering these reads.
            m_CompanyName = dsDefault.Db.GetString(Me.CompanyContactSelect2, 0, Me.m__CompanyNameIsNull)
            m_CompanyContactID = dsDefault.Db.GetInt32(Me.CompanyContactSelect2, 1, Me.m__CompanyContactIDIsNull)
            m_CompanyContactFirstName = dsDefault.Db.GetString(Me.CompanyContactSelect2, 2, Me.m__CompanyContactFirstNameIsNull)
            m_CompanyContactLastName = dsDefault.Db.GetString(Me.CompanyContactSelect2, 3, Me.m__CompanyContactLastNameIsNull)
            m_CompanyContactNo = dsDefault.Db.GetString(Me.CompanyContactSelect2, 4, Me.m__CompanyContactNoIsNull)
            m_CompanyContactMonday = dsDefault.Db.GetBoolean(Me.CompanyContactSelect2, 5, Me.m__CompanyContactMondayIsNull)
            m_CompanyContactTuesday = dsDefault.Db.GetBoolean(Me.CompanyContactSelect2, 6, Me.m__CompanyContactTuesdayIsNull)
            m_CompanyContactWednesday = dsDefault.Db.GetBoolean(Me.CompanyContactSelect2, 7, Me.m__CompanyContactWednesdayIsNull)
            m_CompanyContactThursday = dsDefault.Db.GetBoolean(Me.CompanyContactSelect2, 8, Me.m__CompanyContactThursdayIsNull)
            m_CompanyContactFriday = dsDefault.Db.GetBoolean(Me.CompanyContactSelect2, 9, Me.m__CompanyContactFridayIsNull)
            m_CompanyContactCallTime = dsDefault.Db.GetString(Me.CompanyContactSelect2, 10, Me.m__CompanyContactCallTimeIsNull)
            m_CompanyContactInactive = dsDefault.Db.GetBoolean(Me.CompanyContactSelect2, 11, Me.m__CompanyContactInactiveIsNull)
            m_CompanyContactCompleted = dsDefault.Db.GetBoolean(Me.CompanyContactSelect2, 12, Me.m__CompanyContactCompletedIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(Me.CompanyContactSelect2, 13, Me.m__CompanyIDIsNull)

            m_CompanyName = dsDefault.Db.GetString(Me.CompanyContactSelect2, 0, Me.m__CompanyNameIsNull)
            ' New row from the typed table. Each column gets DBNull when its IsNull flag is set,
            ' and the value just read otherwise.
            rowCompanyContact = DailyCallSet.CompanyContact.NewCompanyContactRow()
            rowCompanyContact.Item("CompanyName") = IIf(Me.m__CompanyNameIsNull, DBNull.Value, m_CompanyName)
            rowCompanyContact.Item("CompanyContactID") = IIf(Me.m__CompanyContactIDIsNull, DBNull.Value, m_CompanyContactID)
            rowCompanyContact.Item("CompanyContactFirstName") = IIf(Me.m__CompanyContactFirstNameIsNull, DBNull.Value, m_CompanyContactFirstName)
            rowCompanyContact.Item("CompanyContactLastName") = IIf(Me.m__CompanyContactLastNameIsNull, DBNull.Value, m_CompanyContactLastName)
            rowCompanyContact.Item("CompanyContactNo") = IIf(Me.m__CompanyContactNoIsNull, DBNull.Value, m_CompanyContactNo)
            rowCompanyContact.Item("CompanyContactMonday") = IIf(Me.m__CompanyContactMondayIsNull, DBNull.Value, m_CompanyContactMonday)
            rowCompanyContact.Item("CompanyContactTuesday") = IIf(Me.m__CompanyContactTuesdayIsNull, DBNull.Value, m_CompanyContactTuesday)
            rowCompanyContact.Item("CompanyContactWednesday") = IIf(Me.m__CompanyContactWednesdayIsNull, DBNull.Value, m_CompanyContactWednesday)
            rowCompanyContact.Item("CompanyContactThursday") = IIf(Me.m__CompanyContactThursdayIsNull, DBNull.Value, m_CompanyContactThursday)
            rowCompanyContact.Item("CompanyContactFriday") = IIf(Me.m__CompanyContactFridayIsNull, DBNull.Value, m_CompanyContactFriday)
            rowCompanyContact.Item("CompanyContactCallTime") = IIf(Me.m__CompanyContactCallTimeIsNull, DBNull.Value, m_CompanyContactCallTime)
            rowCompanyContact.Item("CompanyContactInactive") = IIf(Me.m__CompanyContactInactiveIsNull, DBNull.Value, m_CompanyContactInactive)
            rowCompanyContact.Item("CompanyContactCompleted") = IIf(Me.m__CompanyContactCompletedIsNull, DBNull.Value, m_CompanyContactCompleted)
            AddRowCompanycontact()
            i = i + 1
            ' Advancing the reader and storing the result in HasMoreRows is what drives the loop
            ' condition.
            cmCompanyContactSelect2.HasMoreRows = CompanyContactSelect2.Read()
        End While
        ' The reader and connection are released here, after the loop has finished.
        CompanyContactSelect2.Close()
        dsDefault.CloseConnection(connCompanyContactSelect2)

        ' Disposes the data store; Fill and FillPage also call Cleanup in their Finally blocks.
        Cleanup()
    End Sub

    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    Private Sub AddRowCompanycontact()
        DailyCallSet.CompanyContact.AddCompanyContactRow(rowCompanyContact)
        ' AcceptChanges marks the loaded row as Unchanged, so the data set does not report it as a
        ' pending insert.
        rowCompanyContact.AcceptChanges()
    End Sub

    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance

        ' Resets every query and row field to its default so nothing carries over from an earlier
        ' fill. Callers assign m_dailyCall only after this.
        Me.m_dailyCall = 0
        Me.scmdbuf = ""
        Me.sWhereString = ""
        Me.m_RecordCount = 0
        Me.sDynWhereString = ""
        Me.sDynOrderString = ""
        Me.sDynRevOrderString = ""
        Me.sWhereSep = ""
        Me.m__CompanyNameIsNull = False
        Me.m_CompanyName = ""
        Me.m__CompanyContactIDIsNull = False
        Me.m_CompanyContactID = 0
        Me.m__CompanyContactFirstNameIsNull = False
        Me.m_CompanyContactFirstName = ""
        Me.m__CompanyContactLastNameIsNull = False
        Me.m_CompanyContactLastName = ""
        Me.m__CompanyContactNoIsNull = False
        Me.m_CompanyContactNo = ""
        Me.m__CompanyContactMondayIsNull = False
        Me.m_CompanyContactMonday = False
        Me.m__CompanyContactTuesdayIsNull = False
        Me.m_CompanyContactTuesday = False
        Me.m__CompanyContactWednesdayIsNull = False
        Me.m_CompanyContactWednesday = False
        Me.m__CompanyContactThursdayIsNull = False
        Me.m_CompanyContactThursday = False
        Me.m__CompanyContactFridayIsNull = False
        Me.m_CompanyContactFriday = False
        Me.m__CompanyContactCallTimeIsNull = False
        Me.m_CompanyContactCallTime = ""
        Me.m__CompanyContactInactiveIsNull = False
        Me.m_CompanyContactInactive = False
        Me.m__CompanyContactCompletedIsNull = False
        Me.m_CompanyContactCompleted = False
        Me.m__CompanyIDIsNull = False
        Me.m_CompanyID = 0
        ' An explicitly set transaction takes priority. Otherwise the thread-local
        ' "_Deklarit_Transaction" slot supplies one, which may also be Nothing.
        If Me.Transaction Is Nothing Then
            Me.Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If        
    End Sub

End Class

''' <summary>
''' What callers reach on DailyCallDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IDailyCallDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function Fill(ByVal dataSet As DailyCallDataSet, ByVal dailyCall As Int32) As Int32
  Overloads Function FillPage(ByVal dataSet As DailyCallDataSet, ByVal dailyCall As Int32, ByVal startRow As Int32, ByVal maxRows As Int32) As Int32
  Function GetRecordCount(ByVal dailyCall As Int32) As Int32
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DailyCallDataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As DailyCallDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
