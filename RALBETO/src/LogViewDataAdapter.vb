Option Strict Off
Option Explicit On

Imports System.Resources
Imports System.ComponentModel
Imports Deklarit.Data
Imports Deklarit.Utils


''' <summary>
''' Each fill stores its filter in the filter fields, builds its SQL text in shared string fields
''' and copies rows through the m_ buffers, so one instance serves one fill at a time. Every
''' query runs through the datastore opened in the constructor.
''' </summary>
Public Class LogViewDataAdapter
	Inherits System.MarshalByRefObject
       Implements System.Data.IDataAdapter, ILogViewDataAdapter
	''' <summary>
	''' Target dataset of the current fill. Every Fill and FillPage overload sets it before rows
	''' are added to its Log table.
	''' </summary>
	Private LogViewSet As LogViewDataSet
	''' <summary>
	''' When set, or found in the thread slot by Initialize, executePrivate runs its select on
	''' this transaction's own connection instead of a fresh read-only one.
	''' </summary>
	Private daCurrentTransaction As System.Data.IDbTransaction
	''' <summary>
	''' Created lazily by GetFillParameters. The Fill and FillPage overloads that take no filter
	''' read it from the Value of these four entries in this order: start date, end date, type,
	''' note.
	''' </summary>
	Private fillDataParameters() As System.Data.SqlClient.SqlParameter
	Private rowLog As LogViewDataSet.LogRow
	''' <summary>
	''' Current type filter, where 0 means any type. Together with m_dteStartDate, m_dteEndDate and
	''' m_strNote it is set by Fill or FillPage and read by executePrivate.
	''' </summary>
	Private m_intType As Integer
	Private m_RecordCount As Integer
	Private m_fldLogTypeID As Integer
	Private m_EmployeeID As Integer
	''' <summary>
	''' Buffer for one fetched row. Each value pairs with an IsNull flag that the datastore read
	''' sets, and executePrivate writes DBNull to the row when the flag is True.
	''' </summary>
	Private m_fldLogID As Long
	Private scmdbuf As String
	Private sWhereString As String
	Private sDynWhereString As String
	Private GXt_char2 As String
	Private GXt_char1 As String
	Private sDynOrderString As String
	Private sDynRevOrderString As String
	''' <summary>
	''' Joins the paging clause to the filter in executePrivate. It is always AND there, because
	''' the WHERE text it follows is never empty.
	''' </summary>
	Private sWhereSep As String
	Private m_dteStartDate As Date
	Private m_dteEndDate As Date
	Private m_fldLogDateTime As Date
	Private m__fldLogIDIsNull As Boolean
	Private m__fldLogDateTimeIsNull As Boolean
	Private m__fldLogTypeIDIsNull As Boolean
	Private m__fldLogTypeDescriptionIsNull As Boolean
	Private m__fldLogDescriptionIsNull As Boolean
	Private m__EmployeeIDIsNull As Boolean
	Private m__EmployeeFirstNameIsNull As Boolean
	Private m__EmployeeLastNameIsNull As Boolean
	Private m_strNote As String
	Private m_fldLogTypeDescription As String
	Private m_fldLogDescription As String
	Private m_EmployeeFirstName As String
	Private m_EmployeeLastName As String
	Private dsDefault As Deklarit.Data.DataStore
	Private resManager As System.Resources.ResourceManager
	''' <summary>
	''' Connection, command and reader used only by GetInternalRecordCount; the Select2 set
	''' serves executePrivate.
	''' </summary>
	Private connLogSelect1 As Deklarit.Data.ReadOnlyConnection
	Private cmLogSelect1 As Deklarit.Data.ReadOnlyCommand
	Private LogSelect1 As System.Data.IDataReader
	Private connLogSelect2 As Deklarit.Data.ReadOnlyConnection
	Private cmLogSelect2 As Deklarit.Data.ReadOnlyCommand
	Private LogSelect2 As System.Data.IDataReader
	''' <summary>
	''' Every query uses the datastore built here, and Cleanup disposes it.
	''' </summary>
	Public Sub New()
		'Create datastore
		dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
	End Sub
	''' <summary>
	''' The class sets this itself only in Initialize, which fills it from the thread's named
	''' data slot when it is still Nothing.
	''' </summary>
	Public Property Transaction() As System.Data.IDbTransaction Implements ILogViewDataAdapter.Transaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal Value As System.Data.IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property
       ''' <summary>
       ''' The setter discards its value, so the getter always returns Passthrough.
       ''' </summary>
       Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
           Get
               Return System.Data.MissingMappingAction.Passthrough
           End Get
           Set(ByVal Value As System.Data.MissingMappingAction)
           End Set
       End Property
       ''' <summary>
       ''' The setter discards its value, so the getter always returns Ignore.
       ''' </summary>
       Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
           Get
               Return System.Data.MissingSchemaAction.Ignore
           End Get
           Set(ByVal Value As System.Data.MissingSchemaAction)
           End Set
       End Property
       ''' <summary>
       ''' Returns a new empty collection on each call, so mappings added to it are not kept.
       ''' </summary>
       Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
           Get
               Dim mapping As New System.Data.Common.DataTableMappingCollection()

               Return mapping
           End Get
       End Property
       Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
           Dim tables(dataSet.Tables.Count - 1) As System.Data.DataTable
           dataSet.Tables.CopyTo(tables, 0)
           Return tables
       End Function
       ''' <summary>
       ''' Always throws, because the adapter only reads; AddRowLog also marks added rows as
       ''' unchanged.
       ''' </summary>
       Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
           Throw New InvalidOperationException
       End Function
       ''' <summary>
       ''' Built once and then returned as the same array. A caller sets the Values on it, then
       ''' calls Fill(dataSet) or FillPage(dataSet, startRow, maxRows) to use them.
       ''' </summary>
       Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
           If fillDataParameters Is Nothing Then
               fillDataParameters = New System.Data.SqlClient.SqlParameter() {
                   New System.Data.SqlClient.SqlParameter("dteStartDate", System.Data.SqlDbType.DateTime),
                   New System.Data.SqlClient.SqlParameter("dteEndDate", System.Data.SqlDbType.DateTime),
                   New System.Data.SqlClient.SqlParameter("intType", System.Data.SqlDbType.Int),
                   New System.Data.SqlClient.SqlParameter("strNote", System.Data.SqlDbType.VarChar)
               }
           End If
           Return fillDataParameters
       End Function
       ''' <summary>
       ''' Loads every matching row. It passes maxRows -1, so executePrivate adds no TOP clause and
       ''' its loop limit count = maxRows is never reached. It returns the number of rows added.
       ''' </summary>
       Public Overridable Function Fill(ByVal dataSet As LogViewDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal intType As Integer, ByVal strNote As String) As Integer Implements ILogViewDataAdapter.Fill
           LogViewSet = dataSet
           Dim rowsBefore As Integer = dataSet.Log.Rows.Count
           ' Initialize resets the filter fields, so the arguments must be stored after it, not
           ' before.
           Initialize()
           m_dteStartDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartDate)
           m_dteEndDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndDate)
           m_intType = intType
           m_strNote = strNote
           Try
               executePrivate(0, -1)
           Finally
               ' Disposes the datastore even when the query throws.
               Cleanup()
           End Try
           Return dataSet.Log.Rows.Count - rowsBefore
       End Function
       ''' <summary>
       ''' Like Fill, but loads one page. startRow is the number of matching rows to skip and
       ''' maxRows is the page size; executePrivate builds the paging query.
       ''' </summary>
       Public Overridable Function FillPage(ByVal dataSet As LogViewDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal intType As Integer, ByVal strNote As String, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ILogViewDataAdapter.FillPage
           LogViewSet = dataSet
           Initialize()
           m_dteStartDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartDate)
           m_dteEndDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndDate)
           m_intType = intType
           m_strNote = strNote
           Try
               executePrivate(startRow, maxRows)
           Finally
               Cleanup()
           End Try
           Return 0
       End Function
	''' <summary>
	''' Counts with the same filter text that executePrivate builds, so a pager can work out
	''' pages. It opens its own read-only connection and does not use Transaction.
	''' </summary>
	Public Overridable Function GetRecordCount(ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal intType As Integer, ByVal strNote As String) As Integer
           Return GetInternalRecordCount(dteStartDate, dteEndDate, intType, strNote)
	End Function
	Private Function GetInternalRecordCount(ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal intType As Integer, ByVal strNote As String) As Integer
		' COUNT(*) runs over the same inner joins, so log rows without a matching LogType or
		' Employee are not counted, just as they are not filled.
		scmdbuf = "SELECT COUNT(*) FROM (([Log] T1 INNER JOIN [LogType] T2 ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 ON T3.[EmployeeID] = T1.[EmployeeID])"
		' A date not after 1753-01-01, the smallest SQL Server DATETIME, is replaced by that
		' literal. An unset Date (year 1) as start therefore matches everything from 1753 on,
		' while an unset end keeps only rows at or before it. Other dates are written as text
		' and read back with style 120.
		scmdbuf = scmdbuf & " WHERE (T1.[fldLogDateTime] >= " & IIf(dteStartDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(dteStartDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & " and T1.[fldLogDateTime] <= " & IIf(dteEndDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(dteEndDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & ")"
		sWhereString = ""
		' 0 means any type, so no condition is added.
		If (Not (intType = 0)) Then
			sWhereString = sWhereString & " and (T1.[fldLogTypeID] = " & Deklarit.Utils.StringUtil.Str(intType, 5, 0) & ")"
		End If
		' An empty note adds no condition, and a Nothing note throws on Length. Single quotes
		' are doubled so the note stays inside the SQL string literal, and % wildcards let it
		' match anywhere in the description.
		If (Not (strNote.Length = 0)) Then
			sWhereString = sWhereString & " and (T1.[fldLogDescription] like '%' + '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strNote, "'", "''")), 200, "%") & "' + '%')"
		End If
		scmdbuf = scmdbuf & sWhereString
		scmdbuf = scmdbuf & ""
		connLogSelect1 = dsDefault.GetReadOnlyConnection()
		cmLogSelect1 = connLogSelect1.GetCommand(scmdbuf, False)
		cmLogSelect1.ErrorMask = Deklarit.Data.ErrorMask.Fail
		LogSelect1 = Nothing
		Try
		LogSelect1 = cmLogSelect1.FetchData()
		' A DBNull count gives 0.
		If LogSelect1.IsDBNull(0) Then
			m_RecordCount = 0
		Else
			m_RecordCount = LogSelect1.GetInt32(0)
		End If
		Finally
		If Not LogSelect1 Is Nothing Then LogSelect1.Close()
		dsDefault.CloseConnection(connLogSelect1)
		End Try
		Return m_RecordCount
	End Function
       ''' <summary>
       ''' Uses the filter stored in fillDataParameters; a LogViewDataSet is filled directly.
       ''' </summary>
       Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, ILogViewDataAdapter.Fill
           LogViewSet = TryCast(dataSet, LogViewDataSet)
           If LogViewSet IsNot Nothing Then
               Return Fill(LogViewSet)
           Else
               LogViewSet = New LogViewDataSet
               Dim rowsLoaded As Integer = Fill(LogViewSet)
               dataSet.Merge(LogViewSet)
               Return rowsLoaded
           End If
       End Function
       Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ILogViewDataAdapter.FillPage
           LogViewSet = TryCast(dataSet, LogViewDataSet)
           If LogViewSet IsNot Nothing Then
               Return FillPage(LogViewSet, startRow, maxRows)
           Else
               LogViewSet = New LogViewDataSet
               FillPage(LogViewSet, startRow, maxRows)
               dataSet.Merge(LogViewSet)
               Return 0
           End If
       End Function
	''' <summary>
	''' GetFillParameters must have been called first, otherwise this throws ArgumentException.
	''' Each Value goes through ToString and is then parsed, so dates use Date.Parse in the
	''' current culture and a Nothing Value throws.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As LogViewDataSet) As Integer
		If fillDataParameters IsNot Nothing Then
			Return Fill(dataSet, Date.Parse(fillDataParameters(0).Value.ToString()), Date.Parse(fillDataParameters(1).Value.ToString()), Integer.Parse(fillDataParameters(2).Value.ToString()), fillDataParameters(3).Value.ToString())
		Else
			Throw New System.ArgumentException()
		End If
		Return 0
	End Function
	Public Overridable Function FillPage(ByVal dataSet As LogViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		If fillDataParameters IsNot Nothing Then
			FillPage(dataSet, Date.Parse(fillDataParameters(0).Value.ToString()), Date.Parse(fillDataParameters(1).Value.ToString()), Integer.Parse(fillDataParameters(2).Value.ToString()), fillDataParameters(3).Value.ToString(), startRow, maxRows)
		Else
			Throw New System.ArgumentException()
		End If
		Return 0
	End Function
	''' <summary>
	''' Builds the select from the filter fields, runs it and appends each result row to
	''' LogViewSet.Log. A maxRows below 0 means no limit.
	''' </summary>
	Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
		sDynWhereString = ""
		' Same date and filter rules as GetInternalRecordCount. The text begins with WHERE, so
		' it is never empty.
		sDynWhereString = sDynWhereString & " WHERE (T1.[fldLogDateTime] >= " & IIf(m_dteStartDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(m_dteStartDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & " and T1.[fldLogDateTime] <= " & IIf(m_dteEndDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(m_dteEndDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & ")"
		sWhereString = ""
		If (Not (m_intType = 0)) Then
			sWhereString = sWhereString & " and (T1.[fldLogTypeID] = " & Deklarit.Utils.StringUtil.Str(m_intType, 5, 0) & ")"
		End If
		If (Not (m_strNote.Length = 0)) Then
			sWhereString = sWhereString & " and (T1.[fldLogDescription] like '%' + '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(m_strNote, "'", "''")), 200, "%") & "' + '%')"
		End If
		sDynWhereString = sDynWhereString & sWhereString
		sDynOrderString = ""
		sDynRevOrderString = ""
		sDynOrderString = sDynOrderString & ""
		sDynRevOrderString = sDynRevOrderString & ""
		sWhereSep = ""
		' This always takes the AND branch, because sDynWhereString starts with WHERE.
		If (Not (sDynWhereString.TrimEnd(New Char() {" "c}) = "".TrimEnd(New Char() {" "c}))) Then
			sWhereSep = " AND "
		Else
			sWhereSep = " WHERE "
		End If
		' There are three query shapes: no TOP when maxRows is below 0, TOP maxRows for the
		' first page, and a nested NOT IN for later pages.
		If (Not (maxRows < 0)) Then
			If (startRow = 0) Then
				scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[fldLogID], T1.[fldLogDateTime], T1.[fldLogTypeID], T2.[fldLogTypeDescription], T1.[fldLogDescription], T1.[EmployeeID], T3.[EmployeeFirstName], T3.[EmployeeLastName] FROM (([Log] T1 INNER JOIN [LogType] T2 ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 ON T3.[EmployeeID] = T1.[EmployeeID])" & sDynWhereString & sDynOrderString
			Else
				' Example: startRow 20 with maxRows 10 selects rows whose fldLogID is among
				' the first 10 matches that are not among the first 20, giving the 21st to
				' 30th. The order strings are empty, so the server decides which rows come
				' first.
				scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T1.[fldLogTypeID], T2.[fldLogTypeDescription], T1.[fldLogDescription], T1.[EmployeeID], T3.[EmployeeFirstName], T3.[EmployeeLastName] FROM (([Log] T1 INNER JOIN [LogType] T2 ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 ON T3.[EmployeeID] = T1.[EmployeeID]) WHERE T1.[fldLogID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[fldLogID]  FROM (([Log] T1 INNER JOIN [LogType] T2 ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 ON T3.[EmployeeID] = T1.[EmployeeID])" & sDynWhereString & sWhereSep & "T1.[fldLogID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[fldLogID]  FROM (([Log] T1 INNER JOIN [LogType] T2 ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 ON T3.[EmployeeID] = T1.[EmployeeID])" & sDynWhereString & sDynOrderString & ")" & sDynOrderString & ")" & sDynOrderString
			End If
		Else
			scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T1.[fldLogTypeID], T2.[fldLogTypeDescription], T1.[fldLogDescription], T1.[EmployeeID], T3.[EmployeeFirstName], T3.[EmployeeLastName] FROM (([Log] T1 INNER JOIN [LogType] T2 ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 ON T3.[EmployeeID] = T1.[EmployeeID])" & sDynWhereString & sDynOrderString
		End If
		' Reading on the transaction's connection runs the select inside that transaction
		' rather than on a separate connection.
		If (Not (daCurrentTransaction Is Nothing)) Then
			connLogSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
		Else
			connLogSelect2 = dsDefault.GetReadOnlyConnection()
		End If
		cmLogSelect2 = connLogSelect2.GetCommand(scmdbuf, False)
		cmLogSelect2.ErrorMask = Deklarit.Data.ErrorMask.Fail
		LogSelect2 = cmLogSelect2.FetchData()
		Dim count As Integer = 0
		' Each row is copied before Read moves on, so the first row must already be current
		' after FetchData. count stops the loop at maxRows, and with -1 it never matches.
		Do While (cmLogSelect2.HasMoreRows AndAlso (Not (count = maxRows)))
			m_fldLogID = dsDefault.Db.GetInt64(LogSelect2, 0, m__fldLogIDIsNull)
			m_fldLogDateTime = dsDefault.Db.GetDateTime(LogSelect2, 1, m__fldLogDateTimeIsNull)
			m_fldLogTypeID = dsDefault.Db.GetInt32(LogSelect2, 2, m__fldLogTypeIDIsNull)
			m_fldLogTypeDescription = dsDefault.Db.GetString(LogSelect2, 3, m__fldLogTypeDescriptionIsNull)
			m_fldLogDescription = dsDefault.Db.GetString(LogSelect2, 4, m__fldLogDescriptionIsNull)
			m_EmployeeID = dsDefault.Db.GetInt32(LogSelect2, 5, m__EmployeeIDIsNull)
			m_EmployeeFirstName = dsDefault.Db.GetString(LogSelect2, 6, m__EmployeeFirstNameIsNull)
			m_EmployeeLastName = dsDefault.Db.GetString(LogSelect2, 7, m__EmployeeLastNameIsNull)
			m_fldLogTypeDescription = dsDefault.Db.GetString(LogSelect2, 3, m__fldLogTypeDescriptionIsNull)
			m_EmployeeFirstName = dsDefault.Db.GetString(LogSelect2, 6, m__EmployeeFirstNameIsNull)
			m_EmployeeLastName = dsDefault.Db.GetString(LogSelect2, 7, m__EmployeeLastNameIsNull)
			' IIf picks DBNull when the read flagged the column as null, so a null column
			' never gets a default value in the typed row.
			rowLog = LogViewSet.Log.NewLogRow()
			rowLog.Item("fldLogID") = IIf(m__fldLogIDIsNull, System.Convert.DBNull, m_fldLogID)
			rowLog.Item("fldLogDateTime") = IIf(m__fldLogDateTimeIsNull, System.Convert.DBNull, m_fldLogDateTime)
			rowLog.Item("fldLogTypeID") = IIf(m__fldLogTypeIDIsNull, System.Convert.DBNull, m_fldLogTypeID)
			rowLog.Item("fldLogTypeDescription") = IIf(m__fldLogTypeDescriptionIsNull, System.Convert.DBNull, m_fldLogTypeDescription)
			rowLog.Item("fldLogDescription") = IIf(m__fldLogDescriptionIsNull, System.Convert.DBNull, m_fldLogDescription)
			rowLog.Item("EmployeeID") = IIf(m__EmployeeIDIsNull, System.Convert.DBNull, m_EmployeeID)
			rowLog.Item("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, System.Convert.DBNull, m_EmployeeFirstName)
			rowLog.Item("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, System.Convert.DBNull, m_EmployeeLastName)
			AddRowLog()
			count = count + 1
			cmLogSelect2.HasMoreRows = LogSelect2.Read()
		Loop
		LogSelect2.Close()
		dsDefault.CloseConnection(connLogSelect2)
		Cleanup()
	End Sub
	Protected Sub Cleanup()
		dsDefault.Dispose()
	End Sub
	''' <summary>
	''' AcceptChanges marks the added row as unchanged, so the filled table carries no pending
	''' inserts.
	''' </summary>
	Private Sub AddRowLog()
		LogViewSet.Log.AddLogRow(rowLog)
		rowLog.AcceptChanges()
	End Sub
	''' <summary>
	''' Clears all per-fill state so nothing from an earlier fill carries into the filter or the
	''' row buffers.
	''' </summary>
	Private Sub Initialize()
		resManager = Deklarit.Utils.ResourceManager.Instance
		m_dteStartDate = Nothing
		m_dteEndDate = Nothing
		m_intType = 0
		m_strNote = ""
		scmdbuf = ""
		sWhereString = ""
		m_RecordCount = 0
		sDynWhereString = ""
		GXt_char2 = ""
		GXt_char1 = ""
		sDynOrderString = ""
		sDynRevOrderString = ""
		sWhereSep = ""
		m__fldLogIDIsNull = False
		m_fldLogID = 0
		m__fldLogDateTimeIsNull = False
		m_fldLogDateTime = Nothing
		m__fldLogTypeIDIsNull = False
		m_fldLogTypeID = 0
		m__fldLogTypeDescriptionIsNull = False
		m_fldLogTypeDescription = ""
		m__fldLogDescriptionIsNull = False
		m_fldLogDescription = ""
		m__EmployeeIDIsNull = False
		m_EmployeeID = 0
		m__EmployeeFirstNameIsNull = False
		m_EmployeeFirstName = ""
		m__EmployeeLastNameIsNull = False
		m_EmployeeLastName = ""
		' Picks up a transaction stored in the thread's _Deklarit_Transaction named slot when
		' none was set. It then stays set for later fills on this instance.
		If (Me.Transaction Is Nothing) Then
			Me.Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
		End If
	End Sub
End Class
''' <summary>
''' Streams rows instead of filling a dataset. Open builds the same filtered select and returns
''' a live reader, and the caller reads it and then calls Close or Dispose to release the
''' reader, the connection and the datastore.
''' </summary>
Public Class LogViewDataReader
	Implements System.IDisposable
	Private scmdbuf As String
	Private GXt_char3 As String
	Private GXt_char4 As String
	Private sWhereString As String
	Private m_Disposed As Boolean
	Private dsDefault As Deklarit.Data.DataStore
	Private connDefault As Deklarit.Data.ReadWriteConnection
	Private cmLogSelect3 As Deklarit.Data.ReadWriteCommand
	Private LogSelect3 As System.Data.IDataReader
	Public Sub New()
	End Sub
	''' <summary>
	''' Each Open makes a new datastore, which Dispose later disposes.
	''' </summary>
	Private Sub init_reader()
		If dsDefault IsNot Nothing Then Dispose()
		Initialize()
		'create datastore
		dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
		m_Disposed = False
	End Sub
	''' <summary>
	''' No paging and no Transaction here. The filter rules match the adapter's: 0 for any type,
	''' an empty note for no note condition, and dates not after 1753-01-01 replaced by that
	''' date.
	''' </summary>
	Public Function Open(ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal intType As Integer, ByVal strNote As String) As System.Data.IDataReader
		init_reader()
		connDefault = dsDefault.GetReadWriteConnection()
		scmdbuf = "SELECT T1.[fldLogID], T1.[fldLogDateTime], T1.[fldLogTypeID], T2.[fldLogTypeDescription], T1.[fldLogDescription], T1.[EmployeeID], T3.[EmployeeFirstName], T3.[EmployeeLastName] FROM (([Log] T1 INNER JOIN [LogType] T2 ON T2.[fldLogTypeID] = T1.[fldLogTypeID]) INNER JOIN [Employee] T3 ON T3.[EmployeeID] = T1.[EmployeeID])"
		scmdbuf = scmdbuf & " WHERE (T1.[fldLogDateTime] >= " & IIf(dteStartDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(dteStartDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & " and T1.[fldLogDateTime] <= " & IIf(dteEndDate > Deklarit.Utils.DateTimeUtil.YMDToD(1753, 1, 1), "convert( DATETIME,'" & Deklarit.Utils.DateTimeUtil.TToC(dteEndDate, 10, 8, 0, 0) & "',120)", "convert( DATETIME, '17530101', 112 )") & ")"
		sWhereString = ""
		If (Not (intType = 0)) Then
			sWhereString = sWhereString & " and (T1.[fldLogTypeID] = " & Deklarit.Utils.StringUtil.Str(intType, 5, 0) & ")"
		End If
		If (Not (strNote.Length = 0)) Then
			sWhereString = sWhereString & " and (T1.[fldLogDescription] like '%' + '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strNote, "'", "''")), 200, "%") & "' + '%')"
		End If
		scmdbuf = scmdbuf & sWhereString
		scmdbuf = scmdbuf & ""
		cmLogSelect3 = connDefault.GetCommand(scmdbuf, False)
		cmLogSelect3.ErrorMask = Deklarit.Data.ErrorMask.Fail
		' CloseConnection makes closing the returned reader also close its connection.
		LogSelect3 = cmLogSelect3.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
		Return LogSelect3
	End Function
	''' <summary>
	''' The flag makes repeat calls do nothing. The nested Finally blocks close the connection
	''' and dispose the datastore even if closing the reader throws.
	''' </summary>
	Public Sub Dispose() Implements System.IDisposable.Dispose
		If (Not m_Disposed) Then
			m_Disposed = True
			Try
				If LogSelect3 IsNot Nothing Then LogSelect3.Close()
			Finally
				Try
					If connDefault IsNot Nothing Then connDefault.Close()
				Finally
					Cleanup()
				End Try
			End Try
		End If
	End Sub
	''' <summary>
	''' Same as Dispose.
	''' </summary>
	Public Sub Close()
		Dispose()
	End Sub
	Protected Sub Cleanup()
		If dsDefault IsNot Nothing Then dsDefault.Dispose()
	End Sub
	Private Sub Initialize()
		m_Disposed = False
		scmdbuf = ""
		GXt_char3 = ""
		GXt_char4 = ""
		sWhereString = ""
	End Sub
End Class

''' <summary>
''' What callers reach on LogViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ILogViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As System.Data.IDbTransaction
  Overloads Function Fill(ByVal dataSet As LogViewDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal intType As Integer, ByVal strNote As String) As Integer
  Overloads Function FillPage(ByVal dataSet As LogViewDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal intType As Integer, ByVal strNote As String, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
