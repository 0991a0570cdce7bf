' Loads employee rows, joined to their position names, into the typed EmployeeViewDataSet. The
' rows are filtered by first name, last name and position substrings, plus optional inactive and
' master flags. Each public fill entry point stores the filter in fields; executePrivate then
' builds the SQL text, opens a read-only connection (or one bound to the current transaction),
' copies each record into a new Employee row and adds it. The Fill and FillPage overloads without
' filter arguments take their filter from the array GetFillParameters creates, so that array must
' be obtained and its values set first. GetRecordCount runs a COUNT(*) with the same WHERE clause,
' and Update throws because writes are not supported.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports Deklarit.Data
Imports Deklarit.Utils


Public Class EmployeeViewDataAdapter
Inherits MarshalByRefObject
Implements System.Data.IDataAdapter
Implements IEmployeeViewDataAdapter

''' <summary>
''' Target dataset of the current fill; each Fill or FillPage sets it before executePrivate appends
''' rows to its Employee table.
''' </summary>
Private  EmployeeViewSet As EmployeeViewDataSet
''' <summary>
''' When set, executePrivate runs its query on this transaction's connection; Initialize fills it
''' from the thread slot only while it is still Nothing.
''' </summary>
Private daCurrentTransaction As IDbTransaction

''' <summary>
''' Built on first use by GetFillParameters and read back by position, 0 to 4, by the Fill and
''' FillPage overloads that take no filter arguments.
''' </summary>
Private fillDataParameters() As SqlParameter
Private rowEmployee As EmployeeViewDataSet.EmployeeRow
Private m_RecordCount As Int32
Private m_EmployeeID As Int32
Private m_EmployeePositionID As Int32
Private scmdbuf As String
Private sWhereString As String
Private sDynWhereString As String
Private sDynOrderString As String
Private sDynRevOrderString As String
Private sWhereSep As String
Private m_blnInactive As Boolean
Private m_blnMaster As Boolean
''' <summary>
''' Each ...IsNull flag is set by the Db.Get* call for its column and decides whether the matching
''' row column gets DBNull instead of the fetched value.
''' </summary>
Private m__EmployeeIDIsNull As Boolean
Private m__EmployeeFirstNameIsNull As Boolean
Private m__EmployeeLastNameIsNull As Boolean
Private m__EmployeePhoneIsNull As Boolean
Private m__EmployeePositionIDIsNull As Boolean
Private m__EmployeePositionIsNull As Boolean
Private m__EmployeeNoteIsNull As Boolean
Private m__EmployeeInactiveIsNull As Boolean
Private m_EmployeeInactive As Boolean
Private m__EmployeeDomainUserIsNull As Boolean
Private m__EmployeeMasterIsNull As Boolean
Private m_EmployeeMaster As Boolean
Private m_strFirstName As String
Private m_strLastName As String
Private m_strEmployeePosition As String
Private m_EmployeeFirstName As String
Private m_EmployeeLastName As String
Private m_EmployeePhone As String
Private m_EmployeePosition As String
Private m_EmployeeNote As String
Private m_EmployeeDomainUser As String
''' <summary>
''' Used by both the count query and executePrivate; Cleanup disposes it after each fill.
''' </summary>
Private dsDefault As DataStore = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
Private resourceManager As System.Resources.ResourceManager
''' <summary>
''' Connection, command and reader for the COUNT query; the ...Select2 trio below serves the row
''' query.
''' </summary>
Private connEmployeeSelect1 As ReadOnlyConnection
Private cmEmployeeSelect1 As ReadOnlyCommand
Private EmployeeSelect1 As IDataReader
Private connEmployeeSelect2 As ReadOnlyConnection
Private cmEmployeeSelect2 As ReadOnlyCommand
Private EmployeeSelect2 As IDataReader


Public Property Transaction() As IDbTransaction
Get
    Return daCurrentTransaction
End Get
Set(value As IDbTransaction )
    daCurrentTransaction = value
End Set
End Property


Public Property MissingMappingAction() As MissingMappingAction _
Implements System.Data.IDataAdapter.MissingMappingAction

Get
        ' Fixed value: the setter discards whatever is assigned, and MissingSchemaAction below
        ' behaves the same way with Ignore.
        Return MissingMappingAction.Passthrough
End Get
Set(Value As MissingMappingAction)

End Set

End Property


Public Property MissingSchemaAction() As MissingSchemaAction _
Implements System.Data.IDataAdapter.MissingSchemaAction

Get
        Return MissingSchemaAction.Ignore
End Get
Set(Value As MissingSchemaAction)

End Set

End Property


Public ReadOnly Property TableMappings() As ITableMappingCollection _
Implements System.Data.IDataAdapter.TableMappings

Get
        ' Returns a fresh empty collection on every read, so mappings a caller adds to it are not
        ' kept.
        Dim dataTableMappings As New System.Data.Common.DataTableMappingCollection
        Return dataTableMappings
End Get

End Property


Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) _
As DataTable() Implements System.Data.IDataAdapter.FillSchema

' Returns the tables the dataset already has; schemaType is not consulted and nothing is read from
' the database.
Dim oDataTable(  dataSet.Tables.Count - 1 ) As DataTable
dataSet.Tables.CopyTo(oDataTable , 0)
Return oDataTable

End Function

Public Overridable Function Update( ByVal dataSet As DataSet) _
As Int32 Implements System.Data.IDataAdapter.Update

' The adapter only reads, so any attempt to push changes back throws.
Throw New InvalidOperationException()
End Function


Public Overridable Function GetFillParameters() As IDataParameter() _
Implements System.Data.IDataAdapter.GetFillParameters

' Created once per adapter; later calls return the same array, so values a caller sets on it
' persist for later parameterless fills.
If fillDataParameters Is Nothing Then

    Dim parameterstrFirst As New SqlClient.SqlParameter("strFirstName", SqlDbType.VarChar )
    Dim parameterstrLast As New SqlClient.SqlParameter("strLastName", SqlDbType.VarChar )
    Dim parameterstrEmp As New SqlClient.SqlParameter("strEmployeePosition", SqlDbType.VarChar )
    Dim parameterblnIna As New SqlClient.SqlParameter("blnInactive", SqlDbType.Bit)
    Dim parameterblnMas As New SqlClient.SqlParameter("blnMaster", SqlDbType.Bit)
    fillDataParameters = new SqlClient.SqlParameter(){parameterstrFirst,parameterstrLast,parameterstrEmp,parameterblnIna,parameterblnMas}

End If

Return fillDataParameters

End Function


Public Overridable Function Fill(ByVal dataSet As EmployeeViewDataSet, ByVal strFirstName As String, _
ByVal strLastName As String, ByVal strEmployeePosition As String, ByVal blnInactive As Boolean, _
ByVal blnMaster As Boolean) As Int32 Implements IEmployeeViewDataAdapter.Fill

Me.EmployeeViewSet = dataSet
' Initialize clears the filter fields, so the arguments must be stored after this call, not
' before.
Initialize()
m_strFirstName = strFirstName
m_strLastName = strLastName
m_strEmployeePosition = strEmployeePosition
m_blnInactive = blnInactive
m_blnMaster = blnMaster
' The return value is the number of rows this call added: with 3 rows already present and 5
' fetched, 8 - 3 = 5.
Dim rowsBefore As Integer = dataSet.Employee.Rows.Count
Try
    ' startRow 0 with maxRows -1 loads the whole result: executePrivate takes the unlimited SELECT
    ' branch, and its row counter never equals -1.
    executePrivate( 0, -1 )
Finally
    Cleanup()
end try
Return dataSet.Employee.Rows.Count - rowsBefore
End Function

Public Overridable Function FillPage(ByVal dataSet As EmployeeViewDataSet, ByVal strFirstName As String, _
    ByVal strLastName As String, ByVal strEmployeePosition As String, ByVal blnInactive As Boolean, _
    ByVal blnMaster As Boolean, ByVal startRow As Integer, ByVal maxRows As Integer) As Int32 Implements IEmployeeViewDataAdapter.FillPage
    Me.EmployeeViewSet = dataSet
    Initialize()
    m_strFirstName = strFirstName
    m_strLastName = strLastName
    m_strEmployeePosition = strEmployeePosition
    m_blnInactive = blnInactive
    m_blnMaster = blnMaster
    Try
        executePrivate(startRow, maxRows)
    Finally
        Cleanup()
    End Try
    ' The number of loaded rows is not reported here; callers that need a total use
    ' GetRecordCount.
    Return 0
End Function


Public Overridable Function GetRecordCount(ByVal strFirstName As String, _
ByVal strLastName As String, ByVal strEmployeePosition As String, _
ByVal blnInactive As Boolean, ByVal blnMaster As Boolean) As Integer

Return GetInternalRecordCount( strFirstName, strLastName, strEmployeePosition, blnInactive, blnMaster)

End Function


Private Function GetInternalRecordCount(ByVal strFirstName As String, _
ByVal strLastName As String, ByVal strEmployeePosition As String, _
ByVal blnInactive As Boolean, ByVal blnMaster As Boolean) As Integer

' Uses the same join and filter as executePrivate, so the count matches what an unpaged Fill would
' load.
scmdbuf = "SELECT COUNT(*) FROM (" & "[Employee] T1 INNER JOIN [EmployeePosition] T2 ON T2.[EmployeePositionID] = T1.[EmployeePositionID]" & ")"

' Quotes are doubled, trailing blanks are trimmed, and the text is padded with % to 50 characters.
' For example, "O'Neil" becomes O''Neil followed by 43 %, and an empty string becomes 50 %, which
' matches any non-null name.
scmdbuf = scmdbuf + " WHERE (T1.[EmployeeFirstName] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strFirstName, "'", "''")),50,"%") + "' + '%')"
scmdbuf = scmdbuf + " and (T1.[EmployeeLastName] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strLastName, "'", "''")),50,"%") + "' + '%')"
scmdbuf = scmdbuf + " and (T2.[EmployeePosition] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strEmployeePosition, "'", "''")),50,"%") + "' + '%')"
sWhereString = ""
' The flags can only narrow the result: False adds no condition, so inactive and master employees
' are included, not excluded.
If  blnInactive Then
    sWhereString = sWhereString & " and (T1.[EmployeeInactive] = 1)"
End If
If  blnMaster Then
    sWhereString = sWhereString & " and (T1.[EmployeeMaster] = 1)"
End If
scmdbuf = scmdbuf + sWhereString
scmdbuf = scmdbuf & ""
EmployeeSelect1 = Nothing
connEmployeeSelect1 = dsDefault.GetReadOnlyConnection()
Try
cmEmployeeSelect1 = connEmployeeSelect1.GetCommand(scmdbuf, False)
cmEmployeeSelect1.ErrorMask = ErrorMask.InvalidOperation
EmployeeSelect1 = cmEmployeeSelect1.FetchData()
' COUNT(*) normally returns a value; a DBNull is treated as zero.
If  EmployeeSelect1.IsDBNull(0) Then
    m_RecordCount = 0
Else
    m_RecordCount = EmployeeSelect1.GetInt32(0)
End If
Finally
If EmployeeSelect1 IsNot Nothing Then
    EmployeeSelect1.Close()
End If
dsDefault.CloseConnection(connEmployeeSelect1)
End Try
Return m_RecordCount

End Function


Public Overridable Function Fill(ByVal dataSet As DataSet) As Int32 Implements IEmployeeViewDataAdapter.Fill, System.Data.IDataAdapter.Fill

' A typed dataset is filled directly. Any other DataSet gets a temporary typed one, filled from
' the stored parameters and merged in; the returned count is the count for that temporary set.
Me.EmployeeViewSet = TryCast(dataSet, EmployeeViewDataSet)
    If Not (  Me.EmployeeViewSet Is Nothing )  Then
    Return Fill(Me.EmployeeViewSet)
Else
    Me.EmployeeViewSet = new EmployeeViewDataSet()
    Dim rowsLoaded As Integer = Fill(Me.EmployeeViewSet)
    dataSet.Merge(Me.EmployeeViewSet)
    Return rowsLoaded
End If
End Function

Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Int32
    Me.EmployeeViewSet = TryCast(dataSet, EmployeeViewDataSet)
    If Not (Me.EmployeeViewSet Is Nothing) Then
        Return FillPage(Me.EmployeeViewSet, startRow, maxRows)
    Else
        Me.EmployeeViewSet = New EmployeeViewDataSet()
        FillPage(Me.EmployeeViewSet, startRow, maxRows)
        dataSet.Merge(Me.EmployeeViewSet)
        Return 0
    End If
End Function

Public Overridable Function Fill(ByVal dataSet As EmployeeViewDataSet) As Int32

' Requires GetFillParameters to have been called and every Value set: the three strings are read
' via ToString, and the two bits are parsed as True/False text by Boolean.Parse.
If fillDataParameters IsNot Nothing   Then
    Return Fill(dataSet, fillDataParameters(0).Value.ToString(), fillDataParameters(1).Value.ToString(), fillDataParameters(2).Value.ToString(), Boolean.Parse(fillDataParameters(3).Value.ToString()), Boolean.Parse(fillDataParameters(4).Value.ToString()) )
Else
        Throw New System.ArgumentException()
End If
    Return 0
End Function

Public Overridable Function FillPage(ByVal dataSet As EmployeeViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Int32
    If fillDataParameters IsNot Nothing Then
        FillPage(dataSet, fillDataParameters(0).Value.ToString(), fillDataParameters(1).Value.ToString(), fillDataParameters(2).Value.ToString(), Boolean.Parse(fillDataParameters(3).Value.ToString()), Boolean.Parse(fillDataParameters(4).Value.ToString()), startRow,maxRows)
    Else
        Throw New System.ArgumentException()
    End If
    Return 0
End Function

''' <summary>
''' Builds the query from the filter fields, then streams records into EmployeeViewSet.Employee. A
''' maxRows of -1 means no limit; otherwise at most maxRows rows are added, starting after the first
''' startRow matches.
''' </summary>
Public Overloads Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

sDynWhereString = ""
sDynWhereString += " WHERE (T1.[EmployeeFirstName] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strFirstName, "'", "''")),50,"%") + "' + '%')"
sDynWhereString += " and (T1.[EmployeeLastName] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strLastName, "'", "''")),50,"%") + "' + '%')"
sDynWhereString += " and (T2.[EmployeePosition] like '%' + '" + StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strEmployeePosition, "'", "''")),50,"%") + "' + '%')"
sWhereString = ""
If  m_blnInactive Then
    sWhereString = sWhereString & " and (T1.[EmployeeInactive] = 1)"
End If
If  m_blnMaster Then
    sWhereString = sWhereString & " and (T1.[EmployeeMaster] = 1)"
End If
sDynWhereString += sWhereString
sDynOrderString = ""
sDynRevOrderString = ""
' The order strings stay empty, so no branch emits an ORDER BY.
sDynOrderString = sDynOrderString + ""
sDynRevOrderString = sDynRevOrderString & ""
sWhereSep = ""
' sDynWhereString always begins with a WHERE clause at this point, so the comparison is non-zero
' and the separator becomes AND.
If String.Compare(sDynWhereString.TrimEnd(" "c), "".TrimEnd(" "c), False, System.Globalization.CultureInfo.CurrentCulture) <> 0 Then
    sWhereSep = " AND "
Else
    sWhereSep = " WHERE "
End If
If  maxRows >=  0 Then
    ' The first page needs only a plain TOP n.
    If  startRow =  0 Then
        scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[EmployeeID], T1.[EmployeeFirstName]" & _
         ", T1.[EmployeeLastName], T1.[EmployeePhone], T1.[EmployeePositionID], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeInactive]" & _
         ", T1.[EmployeeDomainUser], T1.[EmployeeMaster] FROM (" + "[Employee] T1 INNER JOIN [EmployeePosition] T2 ON T2.[EmployeePositionID] = T1.[EmployeePositionID]" & ")" & sDynWhereString & sDynOrderString
    Else
            ' Later pages take the TOP maxRows IDs among filtered rows whose ID is not among the
            ' first startRow filtered IDs. For example, startRow 20 and maxRows 10 yields the 21st
            ' to 30th matches in the order the server returns them.
            scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeFirstName]" & _
        ", T1.[EmployeeLastName], T1.[EmployeePhone], T1.[EmployeePositionID], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeInactive]" & _
        ", T1.[EmployeeDomainUser], T1.[EmployeeMaster] FROM (" + "[Employee] T1 INNER JOIN [EmployeePosition] T2 ON T2.[EmployeePositionID] = T1.[EmployeePositionID]" & ") WHERE T1.[EmployeeID] IN ( " + "SELECT TOP " + maxRows.ToString & " T1.[EmployeeID] " & " FROM (" + "[Employee] T1 INNER JOIN [EmployeePosition] T2 ON T2.[EmployeePositionID] = T1.[EmployeePositionID]" & ")" & sDynWhereString & sWhereSep & "T1.[EmployeeID] NOT IN ( " + "SELECT TOP " + startRow.ToString & " T1.[EmployeeID] " & " FROM (" + "[Employee] T1 INNER JOIN [EmployeePosition] T2 ON T2.[EmployeePositionID] = T1.[EmployeePositionID]" & ")" & sDynWhereString & sDynOrderString & ")" + sDynOrderString & ")" + sDynOrderString
    End If
Else
    scmdbuf = "SELECT T1.[EmployeeID], T1.[EmployeeFirstName]" & _
     ", T1.[EmployeeLastName], T1.[EmployeePhone], T1.[EmployeePositionID], T2.[EmployeePosition], T1.[EmployeeNote], T1.[EmployeeInactive]" & _
     ", T1.[EmployeeDomainUser], T1.[EmployeeMaster] FROM (" + "[Employee] T1 INNER JOIN [EmployeePosition] T2 ON T2.[EmployeePositionID] = T1.[EmployeePositionID]" & ")" & sDynWhereString & sDynOrderString
End If
' Uses the transaction's own connection when one is set, so the query runs inside it; otherwise it
' opens a fresh read-only connection.
If  Not (  daCurrentTransaction Is Nothing )   Then
    connEmployeeSelect2 = dsDefault.GetReadOnlyExternalConnection( daCurrentTransaction.Connection, daCurrentTransaction )
Else
    connEmployeeSelect2 = dsDefault.GetReadOnlyConnection()
End If
cmEmployeeSelect2 = connEmployeeSelect2.GetCommand(scmdbuf, False)
cmEmployeeSelect2.ErrorMask = ErrorMask.InvalidOperation
EmployeeSelect2 = cmEmployeeSelect2.FetchData()
Dim CurrentRecords As Integer
CurrentRecords = 0
' Stops when the reader is exhausted or maxRows rows have been added; with maxRows -1, only
' exhaustion stops it.
Do While  cmEmployeeSelect2.HasMoreRows  AndAlso  CurrentRecords <> maxRows 
    m_EmployeeID = dsDefault.Db.GetInt32( EmployeeSelect2, 0, m__EmployeeIDIsNull )
    m_EmployeeFirstName = dsDefault.Db.GetString( EmployeeSelect2, 1, m__EmployeeFirstNameIsNull )
    m_EmployeeLastName = dsDefault.Db.GetString( EmployeeSelect2, 2, m__EmployeeLastNameIsNull )
    m_EmployeePhone = dsDefault.Db.GetString( EmployeeSelect2, 3, m__EmployeePhoneIsNull )
    m_EmployeePositionID = dsDefault.Db.GetInt32( EmployeeSelect2, 4, m__EmployeePositionIDIsNull )
    m_EmployeePosition = dsDefault.Db.GetString( EmployeeSelect2, 5, m__EmployeePositionIsNull )
    m_EmployeeNote = dsDefault.Db.GetString( EmployeeSelect2, 6, m__EmployeeNoteIsNull )
    m_EmployeeInactive = dsDefault.Db.GetBoolean( EmployeeSelect2, 7, m__EmployeeInactiveIsNull )
    m_EmployeeDomainUser = dsDefault.Db.GetString( EmployeeSelect2, 8, m__EmployeeDomainUserIsNull )
    m_EmployeeMaster = dsDefault.Db.GetBoolean( EmployeeSelect2, 9, m__EmployeeMasterIsNull )
    m_EmployeePosition = dsDefault.Db.GetString( EmployeeSelect2, 5, m__EmployeePositionIsNull )
    rowEmployee = EMployeeViewSet.Employee.NewEmployeeRow()
    ' IIf evaluates both branches but returns only one; the flag from the Db.Get* call selects
    ' DBNull for null columns.
    rowEmployee("EmployeeID") = IIf(  m__EmployeeIDIsNull , Convert.DBNull  , m_EmployeeID )
    rowEmployee("EmployeeFirstName") = IIf(  m__EmployeeFirstNameIsNull , Convert.DBNull  , m_EmployeeFirstName )
    rowEmployee("EmployeeLastName") = IIf(  m__EmployeeLastNameIsNull , Convert.DBNull  , m_EmployeeLastName )
    rowEmployee("EmployeePhone") = IIf(  m__EmployeePhoneIsNull , Convert.DBNull  , m_EmployeePhone )
    rowEmployee("EmployeePositionID") = IIf(  m__EmployeePositionIDIsNull , Convert.DBNull  , m_EmployeePositionID )
    rowEmployee("EmployeePosition") = IIf(  m__EmployeePositionIsNull , Convert.DBNull  , m_EmployeePosition )
    rowEmployee("EmployeeNote") = IIf(  m__EmployeeNoteIsNull , Convert.DBNull  , m_EmployeeNote )
    rowEmployee("EmployeeInactive") = IIf(  m__EmployeeInactiveIsNull , Convert.DBNull  , m_EmployeeInactive )
    rowEmployee("EmployeeDomainUser") = IIf(  m__EmployeeDomainUserIsNull , Convert.DBNull  , m_EmployeeDomainUser )
    rowEmployee("EmployeeMaster") = IIf(  m__EmployeeMasterIsNull , Convert.DBNull  , m_EmployeeMaster )
    Me.AddRowEmployee()
    CurrentRecords = CurrentRecords + 1
    ' Advances the reader and records whether another record exists, for the loop test.
    cmEmployeeSelect2.HasMoreRows = EmployeeSelect2.Read()
Loop
EmployeeSelect2.Close()
dsDefault.CloseConnection(connEmployeeSelect2)
' Disposes the data store; Fill and FillPage call Cleanup again in their Finally blocks.
Cleanup()

End Sub


Protected Overloads Sub Cleanup()
    dsDefault.Dispose()
End Sub


Private Sub AddRowEmployee() 
    Me.EmployeeViewSet.Employee.AddEmployeeRow(rowEmployee)
    ' Marks the row Unchanged, so the dataset does not treat loaded rows as pending inserts.
    rowEmployee.AcceptChanges()
End Sub


Private Sub Initialize()

resourceManager = Deklarit.Utils.ResourceManager.Instance
m_strFirstName = ""
m_strLastName = ""
m_strEmployeePosition = ""
m_blnInactive = False
m_blnMaster = False
scmdbuf = ""
sWhereString = ""
m_RecordCount = 0
sDynWhereString = ""
sDynOrderString = ""
sDynRevOrderString = ""
sWhereSep = ""
m__EmployeeIDIsNull = False
m_EmployeeID = 0
m__EmployeeFirstNameIsNull = False
m_EmployeeFirstName = ""
m__EmployeeLastNameIsNull = False
m_EmployeeLastName = ""
m__EmployeePhoneIsNull = False
m_EmployeePhone = ""
m__EmployeePositionIDIsNull = False
m_EmployeePositionID = 0
m__EmployeePositionIsNull = False
m_EmployeePosition = ""
m__EmployeeNoteIsNull = False
m_EmployeeNote = ""
m__EmployeeInactiveIsNull = False
m_EmployeeInactive = false
m__EmployeeDomainUserIsNull = False
m_EmployeeDomainUser = ""
m__EmployeeMasterIsNull = False
m_EmployeeMaster = false
If Transaction Is Nothing Then
    ' Picks up a transaction placed in the thread's named data slot, so an outer unit of work can
    ' share its transaction without passing it in.
    Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
End If
End Sub

End Class

''' <summary>
''' What callers reach on EmployeeViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IEmployeeViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As EmployeeViewDataSet, ByVal strFirstName As String, ByVal strLastName As String, ByVal strEmployeePosition As String, ByVal blnInactive As Boolean, ByVal blnMaster As Boolean) As Int32
  Function FillPage(ByVal dataSet As EmployeeViewDataSet, ByVal strFirstName As String, ByVal strLastName As String, ByVal strEmployeePosition As String, ByVal blnInactive As Boolean, ByVal blnMaster As Boolean, ByVal startRow As Integer, ByVal maxRows As Integer) As Int32
  Overloads Function Fill(ByVal dataSet As DataSet) As Int32
#End Region
End Interface
