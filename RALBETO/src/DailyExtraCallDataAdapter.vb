Option Strict Off
Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Collections

''' <summary>
''' Loads into a DailyExtraCallDataSet the contacts whose next call time falls inside an
''' inclusive date range, joined to their company. Contacts flagged inactive or completed are
''' left out. Callers can set an optional filter and ordering, and can ask for the whole result,
''' one page, or a count.
''' </summary>
Public Class DailyExtraCallDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, IDailyExtraCallDataAdapter
	
	
	' Attributes
	
	Public Enum Attribute
		''' <summary>
		''' Each member's ordinal indexes attributeNames, so the members and that array must
		''' stay in the same order. For example, CompanyName is 0 and maps to T2.[CompanyName],
		''' which is the Company side of the join.
		''' </summary>
		CompanyName
		CompanyContactID
		CompanyContactFirstName
		CompanyContactLastName
		CompanyContactNo
		CompanyContactAnotherCallDateTime
		CompanyContactInactive
		CompanyContactCompleted
	End Enum
	
	''' <summary>
	''' Holds one sort key for the Order list: an Attribute, its direction, and the SQL column
	''' expression that GetOrderString writes into the ORDER BY clause.
	''' </summary>
	Public Class OrderAttribute
		
		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String
		
		Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = orderAttributeAscending
			' The column expression is looked up once, here. Changing the public
			' OrderAttributeName field later does not update OrderAttributeString.
			Me.OrderAttributeString = attributeNames(CInt(OrderAttributeName))
		End Sub
		
		Public Sub New(ByVal orderAttributeName As Attribute)
			Me.OrderAttributeName = orderAttributeName
			' The one-argument constructor always sorts ascending.
			Me.OrderAttributeAscending = True
			Me.OrderAttributeString = attributeNames(CInt(OrderAttributeName))
		End Sub
		
	End Class
	
	
	' Public members
	
	Public Sub New()
		MyBase.New()
		
		' Order starts as an empty list, so orderString is "" and queries have no ORDER BY
		' until a caller adds OrderAttribute entries.
		Init_order_Companycontact()
		orderString = GetOrderString(Order)
	End Sub
	
	
	''' <summary>
	''' When set, executePrivate runs its query on this transaction's connection. When Nothing,
	''' Initialize tries to take a transaction from the thread's "_Deklarit_Transaction" slot.
	''' </summary>
	Public Property Transaction() As System.Data.IDbTransaction
		
		Get
			Return daCurrentTransaction
		End Get
		
		Set(ByVal Value As System.Data.IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property
	
	Public Property Order() As ArrayList
		
		Get
			Order = orderArray
		End Get
		
		Set(ByVal Value As ArrayList)
			orderArray = Value
		End Set
		
	End Property
	
	
	''' <summary>
	''' Builds an ORDER BY clause from OrderAttribute items and returns "" for an empty list.
	''' For example, [CompanyName ascending, CompanyContactID descending] gives " ORDER BY
	''' T2.[CompanyName],  T1.[CompanyContactID] DESC". Every item must be an OrderAttribute, or
	''' the For Each cast throws.
	''' </summary>
	Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
		Dim orderString As String = ""
		Dim orderAttributeString As String = ""
		Dim ob As OrderAttribute
		If ListOrder.Count > 0 Then
			orderAttributeString = " ORDER BY "
			For Each ob In ListOrder
				If ob.OrderAttributeAscending Then
					orderString = orderString & orderAttributeString & " " & ob.OrderAttributeString
				Else
					orderString = orderString & orderAttributeString & " " & ob.OrderAttributeString & " DESC"
				End If
				' Every key after the first is preceded by a comma instead of the ORDER BY
				' keyword.
				orderAttributeString = ", "
			Next
		End If
		Return orderString
	End Function
	
	''' <summary>
	''' Always reports Passthrough. The setter discards whatever value is assigned.
	''' </summary>
	Public Property MissingMappingAction() As MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
		
		Get
			Return MissingMappingAction.Passthrough
		End Get
		
		Set(ByVal Value As MissingMappingAction)
		End Set
		
	End Property
	
	Public Property MissingSchemaAction() As MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		
		Get
			Return MissingSchemaAction.Ignore
		End Get
		
		Set(ByVal Value As MissingSchemaAction)
		End Set
		
	End Property
	
	''' <summary>
	''' Each read returns a new, empty collection, so mappings added through this property are
	''' not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
		
		Get
			Dim tableMappingCollection As New System.Data.Common.DataTableMappingCollection
			Return tableMappingCollection
		End Get
		
	End Property
	
	''' <summary>
	''' Copies the tables the dataset already has into an array. No database query is made and
	''' the schemaType argument is not used.
	''' </summary>
	Public Overridable Overloads Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
		
		Dim returnTables(dataSet.Tables.Count - 1) As DataTable
		
		dataSet.Tables.CopyTo(returnTables, 0)
		
		Return returnTables
		
	End Function
	
	''' <summary>
	''' The adapter is read-only: Update always throws.
	''' </summary>
	Public Overridable Overloads Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update
		
		Throw New InvalidOperationException
		
	End Function
	
	''' <summary>
	''' Creates the two DateTime parameters on first call and then returns the same cached array
	''' every time. Values a caller assigns to them are therefore kept, and the parameterless
	''' Fill and FillPage overloads read them back.
	''' </summary>
	Public Overridable Overloads Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
		
		' Implement Interface
		If (fillDataParameters Is Nothing) Then
			Dim prmdtCallDateTimeStart As New SqlParameter("dtCallDateTimeStart", SqlDbType.DateTime)
			Dim prmdtCallDateTimeEnd As New SqlParameter("dtCallDateTimeEnd", SqlDbType.DateTime)
			fillDataParameters = New SqlParameter () {prmdtCallDateTimeStart, prmdtCallDateTimeEnd}
		End If
		Return fillDataParameters
		
	End Function
	
   ''' <summary>
   ''' Points the shared DailyExtraCallSet field at the caller's dataset, resets the buffers,
   ''' stores the range and rebuilds orderString. It then reads every matching row. The return
   ''' value is the number of rows added.
   ''' </summary>
   Public Overridable Overloads Function Fill(ByVal dataSet As DailyExtraCallDataSet, ByVal dtCallDateTimeStart As DateTime, ByVal dtCallDateTimeEnd As DateTime) As Integer Implements IDailyExtraCallDataAdapter.Fill
     'validate parameters
     DailyExtraCallSet = dataSet

     'initialize data object
     Initialize()

     ' executePrivate binds these fields, not the arguments. They must therefore be assigned
     ' after Initialize, which sets them back to MinValue.
     m_dtCallDateTimeStart = DateTimeUtil.ResetMilliseconds(dtCallDateTimeStart)
     m_dtCallDateTimeEnd = DateTimeUtil.ResetMilliseconds(dtCallDateTimeEnd)

     ' orderString is rebuilt on every fill, so changes made to Order after construction take
     ' effect.
     orderString = GetOrderString(Order)

     'execute find command
     Dim rowsBefore As Integer = dataSet.CompanyContact.Rows.Count
     Try
       ' A maxRows of -1 selects the query without TOP, and the loop test recordCount <> -1 never
       ' ends the read early.
       Me.executePrivate(0, -1)
     Finally
       ' The Finally block runs Cleanup even when the query throws.
       Me.Cleanup()
     End Try
     Return dataSet.CompanyContact.Rows.Count - rowsBefore
   End Function

   ''' <summary>
   ''' Same steps as Fill, but skips startRow matching rows and loads at most maxRows of them.
   ''' </summary>
   Public Overridable Overloads Function FillPage(ByVal dataSet As DailyExtraCallDataSet, ByVal dtCallDateTimeStart As DateTime, ByVal dtCallDateTimeEnd As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDailyExtraCallDataAdapter.FillPage
     'validate parameters
     DailyExtraCallSet = dataSet

     'initialize data object
     Initialize()
     m_dtCallDateTimeStart = DateTimeUtil.ResetMilliseconds(dtCallDateTimeStart)
     m_dtCallDateTimeEnd = DateTimeUtil.ResetMilliseconds(dtCallDateTimeEnd)

     orderString = GetOrderString(Order)

     'execute find command
     Try
       Me.executePrivate(startRow, maxRows)
     Finally
       Me.Cleanup()
     End Try
     Return 0
   End Function


   ''' <summary>
   ''' Counts the contacts in the range that are neither inactive nor completed. The count SQL does
   ''' not include Filter, and the bounds are bound exactly as passed, without ResetMilliseconds.
   ''' </summary>
   Public Overridable Function GetRecordCount(ByVal dtCallDateTimeStart As DateTime, ByVal dtCallDateTimeEnd As DateTime) As Integer 
     Return GetInternalRecordCount(dtCallDateTimeStart, dtCallDateTimeEnd)
   End Function

   Private Function GetInternalRecordCount(ByVal dtCallDateTimeStart As DateTime, ByVal dtCallDateTimeEnd As DateTime) As Integer
     ' Opens a read-only connection of its own and never checks Transaction.
     connCompanyContactSelect1 = dsDefault.GetReadOnlyConnection
     CompanyContactSelect1 = Nothing
     Try
     cmCompanyContactSelect1 = connCompanyContactSelect1.GetCommand("SELECT COUNT(*) FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " (T1.[CompanyContactAnotherCallDateTime] >= @dtCallDateTimeStart and T1.[CompanyContactAnotherCallDateTime] <= @dtCallDateTimeEnd) AND (T1.[CompanyContactInactive] = 0) AND (T1.[CompanyContactCompleted] = 0) ", False)
     'IF COMMAND HAS A PARAMETER
       If cmCompanyContactSelect1.IDbCommand.Parameters.Count = 0 Then
         cmCompanyContactSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dtCallDateTimeStart", SqlDbType.DateTime))
         cmCompanyContactSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dtCallDateTimeEnd", SqlDbType.DateTime))
       End If
       cmCompanyContactSelect1.SetParameterDateTimeObject(0, dtCallDateTimeStart)
       cmCompanyContactSelect1.SetParameterDateTimeObject(1, dtCallDateTimeEnd)

     cmCompanyContactSelect1.ErrorMask = ErrorMask.DefaultNoError
     ' EXECUTE DATA READER
     CompanyContactSelect1 = cmCompanyContactSelect1.FetchData()
       ' A DBNull in the first column is reported as 0.
       If (CompanyContactSelect1.IsDBNull(0)) Then
         m_RecordCount = 0
       Else
         m_RecordCount = CompanyContactSelect1.GetInt32(0)
       End If
     Finally
       If Not CompanyContactSelect1 Is Nothing Then CompanyContactSelect1.Close()
       dsDefault.CloseConnection(connCompanyContactSelect1)
     End Try
     Return m_RecordCount
   End Function


	''' <summary>
	''' Implements IDataAdapter.Fill using the range held in fillDataParameters. A typed dataset
	''' is filled directly. Any other dataset receives a temporary typed dataset through Merge,
	''' and the result is then the rows that dataset received.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IDailyExtraCallDataAdapter.Fill
		
		' Note that DailyExtraCallSet becomes Nothing here when the argument is not a
		' DailyExtraCallDataSet. The Else branch then replaces it with the temporary dataset.
		DailyExtraCallSet = TryCast(dataSet, DailyExtraCallDataSet)
		
		If Not DailyExtraCallSet Is Nothing Then
			Return Fill(DailyExtraCallSet)
		Else
			DailyExtraCallSet = New DailyExtraCallDataSet
			Dim rowsLoaded As Integer = Fill(DailyExtraCallSet)
			
			dataSet.Merge(DailyExtraCallSet)
			
			Return rowsLoaded
		End If
		
	End Function
	
	''' <summary>
	''' Paged counterpart of Fill(DataSet), with the same typed-or-merge handling.
	''' </summary>
	Public Overridable Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		
		DailyExtraCallSet = TryCast(dataSet, DailyExtraCallDataSet)
		
		If Not DailyExtraCallSet Is Nothing Then
			Return FillPage(DailyExtraCallSet, startRow, maxRows)
		Else
			DailyExtraCallSet = New DailyExtraCallDataSet
			FillPage(DailyExtraCallSet, startRow, maxRows)
			
			dataSet.Merge(DailyExtraCallSet)
			
			Return 0
		End If
		
	End Function
	
   ''' <summary>
   ''' Reads the range back from the cached parameters by turning each Value into text and parsing
   ''' it with the current culture. It throws ArgumentException if GetFillParameters was never
   ''' called. A Value of Nothing fails on ToString.
   ''' </summary>
   Public Overridable Overloads Function Fill(ByVal dataSet As DailyExtraCallDataSet) As Integer
     If Not (fillDataParameters Is Nothing) Then
       Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()))
     Else
       Throw New ArgumentException
     End If
     Return 0
   End Function

   ''' <summary>
   ''' Paged counterpart of Fill(DailyExtraCallDataSet), with the same requirement that
   ''' GetFillParameters has been called and given values.
   ''' </summary>
   Public Overridable Overloads Function FillPage(ByVal dataSet As DailyExtraCallDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
     If Not (fillDataParameters Is Nothing) Then
       FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), startRow, maxRows)
     Else
       Throw New ArgumentException
     End If
     Return 0
   End Function

   ''' <summary>
   ''' Does the actual read for every Fill overload. It picks a connection, builds one of three SQL
   ''' shapes, binds the stored range, and copies each result row into
   ''' DailyExtraCallSet.CompanyContact.
   ''' </summary>
   Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
     Dim recordCount As Integer = 0
     ' GET CONNECTION
     If (Not daCurrentTransaction Is Nothing) Then
       ' With a transaction set, the read runs on the transaction's own connection and within it.
       connCompanyContactSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
     Else
       connCompanyContactSelect2 = dsDefault.GetReadOnlyConnection
     End If
     ' A negative maxRows means no limit. A startRow of 0 only needs TOP. Any other startRow uses
     ' nested TOP and NOT IN subqueries.
     If maxRows >= 0 Then
       If startRow = 0 Then
         ' filterString goes straight after WHERE, with no connector added here. An unset Filter
         ' leaves filterString as Nothing, which adds nothing when joined to the string. maxRows
         ' is written into the SQL text as a number, not as a parameter.
         scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyContactAnotherCallDateTime], T1.[CompanyContactInactive], T1.[CompanyContactCompleted], T1.[CompanyID] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " (T1.[CompanyContactAnotherCallDateTime] >= @dtCallDateTimeStart and T1.[CompanyContactAnotherCallDateTime] <= @dtCallDateTimeEnd) AND (T1.[CompanyContactInactive] = 0) AND (T1.[CompanyContactCompleted] = 0)" & orderString & ""
       Else
         ' Example with startRow 20 and maxRows 10. The innermost query picks the first 20
         ' contact IDs in orderString order. The middle query takes the first 10 IDs not among
         ' them. The outer query returns those rows, sorted again. Pages follow orderString; with
         ' no Order set, SQL Server chooses which rows TOP returns.
         scmdbuf = "SELECT T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyContactAnotherCallDateTime], T1.[CompanyContactInactive], T1.[CompanyContactCompleted], T1.[CompanyID] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[CompanyContactID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[CompanyContactID]  FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " (T1.[CompanyContactAnotherCallDateTime] >= @dtCallDateTimeStart and T1.[CompanyContactAnotherCallDateTime] <= @dtCallDateTimeEnd) AND (T1.[CompanyContactInactive] = 0) AND (T1.[CompanyContactCompleted] = 0) AND T1.[CompanyContactID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[CompanyContactID]  FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " (T1.[CompanyContactAnotherCallDateTime] >= @dtCallDateTimeStart and T1.[CompanyContactAnotherCallDateTime] <= @dtCallDateTimeEnd) AND (T1.[CompanyContactInactive] = 0) AND (T1.[CompanyContactCompleted] = 0)" & orderString & ")" & orderString & ")" & orderString & ""
       End If
     Else
         ' This branch has no TOP and returns every matching row.
         scmdbuf = "SELECT T2.[CompanyName], T1.[CompanyContactID], T1.[CompanyContactFirstName], T1.[CompanyContactLastName], T1.[CompanyContactNo], T1.[CompanyContactAnotherCallDateTime], T1.[CompanyContactInactive], T1.[CompanyContactCompleted], T1.[CompanyID] FROM ([CompanyContact] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " (T1.[CompanyContactAnotherCallDateTime] >= @dtCallDateTimeStart and T1.[CompanyContactAnotherCallDateTime] <= @dtCallDateTimeEnd) AND (T1.[CompanyContactInactive] = 0) AND (T1.[CompanyContactCompleted] = 0)" & orderString & " "
     End If

     ' The command is built from the SQL text assembled just above, so a change to the filter or
     ' order produces a different statement.
     cmCompanyContactSelect2 = connCompanyContactSelect2.GetCommand(scmdbuf, False)
     ' IF COMMAND HAS A PARAMETER
     If cmCompanyContactSelect2.IDbCommand.Parameters.Count = 0 Then
       cmCompanyContactSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dtCallDateTimeStart", SqlDbType.DateTime))
       cmCompanyContactSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dtCallDateTimeEnd", SqlDbType.DateTime))
     End If
     ' Binds the range stored by Fill or FillPage, not a new argument.
     cmCompanyContactSelect2.SetParameterDateTimeObject(0, m_dtCallDateTimeStart)
     cmCompanyContactSelect2.SetParameterDateTimeObject(1, m_dtCallDateTimeEnd)
     cmCompanyContactSelect2.ErrorMask = ErrorMask.DefaultNoError
     ' EXECUTE DATA READER
     CompanyContactSelect2 = cmCompanyContactSelect2.FetchData
     ' Stops after maxRows rows or at the end of the reader, whichever comes first. Example: with
     ' startRow 0 and maxRows 0 the SQL is TOP 0 and the loop body never runs.
     While cmCompanyContactSelect2.HasMoreRows AndAlso recordCount <> maxRows

       ' Each column is read by position, 0 to 8 in SELECT order, and a flag records whether it
       ' was DBNull. Reordering the SELECT columns means changing these indexes too.
       m_CompanyName = dsDefault.Db.GetString(CompanyContactSelect2, 0, m__CompanyNameIsNull)
       m_CompanyContactID = dsDefault.Db.GetInt32(CompanyContactSelect2, 1, m__CompanyContactIDIsNull)
       m_CompanyContactFirstName = dsDefault.Db.GetString(CompanyContactSelect2, 2, m__CompanyContactFirstNameIsNull)
       m_CompanyContactLastName = dsDefault.Db.GetString(CompanyContactSelect2, 3, m__CompanyContactLastNameIsNull)
       m_CompanyContactNo = dsDefault.Db.GetString(CompanyContactSelect2, 4, m__CompanyContactNoIsNull)
       m_CompanyContactAnotherCallDateTime = dsDefault.Db.GetDateTime(CompanyContactSelect2, 5, m__CompanyContactAnotherCallDateTimeIsNull)
       m_CompanyContactInactive = dsDefault.Db.GetBoolean(CompanyContactSelect2, 6, m__CompanyContactInactiveIsNull)
       m_CompanyContactCompleted = dsDefault.Db.GetBoolean(CompanyContactSelect2, 7, m__CompanyContactCompletedIsNull)
       m_CompanyID = dsDefault.Db.GetInt32(CompanyContactSelect2, 8, m__CompanyIDIsNull)

       ' LOAD BUFFER(S) 
       m_CompanyName = dsDefault.Db.GetString(CompanyContactSelect2, 0, m__CompanyNameIsNull)
       rowCompanyContact = DailyExtraCallSet.CompanyContact.NewCompanyContactRow
       ' Uses the null flag to choose between DBNull and the buffered value, so database nulls
       ' stay null in the dataset.
       rowCompanyContact("CompanyName") = IIf(m__CompanyNameIsNull, System.Convert.DBNull, m_CompanyName)
       rowCompanyContact("CompanyContactID") = IIf(m__CompanyContactIDIsNull, System.Convert.DBNull, m_CompanyContactID)
       rowCompanyContact("CompanyContactFirstName") = IIf(m__CompanyContactFirstNameIsNull, System.Convert.DBNull, m_CompanyContactFirstName)
       rowCompanyContact("CompanyContactLastName") = IIf(m__CompanyContactLastNameIsNull, System.Convert.DBNull, m_CompanyContactLastName)
       rowCompanyContact("CompanyContactNo") = IIf(m__CompanyContactNoIsNull, System.Convert.DBNull, m_CompanyContactNo)
       rowCompanyContact("CompanyContactAnotherCallDateTime") = IIf(m__CompanyContactAnotherCallDateTimeIsNull, System.Convert.DBNull, m_CompanyContactAnotherCallDateTime)
       rowCompanyContact("CompanyContactInactive") = IIf(m__CompanyContactInactiveIsNull, System.Convert.DBNull, m_CompanyContactInactive)
       rowCompanyContact("CompanyContactCompleted") = IIf(m__CompanyContactCompletedIsNull, System.Convert.DBNull, m_CompanyContactCompleted)
       AddRowCompanycontact()
       recordCount += 1
       ' Advances the reader and records in HasMoreRows whether another row exists for the loop
       ' test.
       cmCompanyContactSelect2.HasMoreRows = CompanyContactSelect2.Read()
     End While
     CompanyContactSelect2.Close()
     dsDefault.CloseConnection(connCompanyContactSelect2)
     Cleanup()
   End Sub
	
	
   ''' <summary>
   ''' Disposes the DataStore that executePrivate and GetInternalRecordCount use for their
   ''' connections.
   ''' </summary>
   Protected Sub Cleanup()
     dsDefault.Dispose()
   End Sub
	
	''' <summary>
	''' Adds the prepared row to the table, then calls AcceptChanges so the loaded row is marked
	''' Unchanged and not counted as a pending insert.
	''' </summary>
	Private Sub AddRowCompanycontact()
		DailyExtraCallSet.CompanyContact.AddCompanyContactRow(rowCompanyContact)
		
		rowCompanyContact.AcceptChanges()
	End Sub
	
	''' <summary>
	''' The getter returns the raw text. The setter also precomputes filterString through
	''' QueryHelper.AddFilterString. That text is placed into the SQL string directly, not
	''' passed as a parameter.
	''' </summary>
	Public Property Filter() As String
		
		Get
			Filter = filterCondition
		End Get
		Set(ByVal Value As String)
			filterCondition = Value
			filterString = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property
	
	' Internal code
	
	Private Sub Init_order_Companycontact()
		' Assigns through the Order property, which replaces orderArray.
		Order = New ArrayList
	End Sub
	
	''' <summary>
	''' Returns the SQL column expression for an attribute. For example, CompanyContactNo
	''' returns "T1.[CompanyContactNo]".
	''' </summary>
	Public Shared Function GetAttributeName(ByVal attribute As DailyExtraCallDataAdapter.Attribute) As String
		GetAttributeName = attributeNames(CInt(attribute))
	End Function
	
   ''' <summary>
   ''' Resets the query buffers and the range before each fill. Order, Filter, Transaction and
   ''' fillDataParameters are not touched, so they carry over between calls.
   ''' </summary>
   Private Sub Initialize()
     ' BUFFER & TYPE INIT
     resourceManager = Deklarit.Utils.ResourceManager.Instance
     m_dtCallDateTimeStart = System.DateTime.MinValue
     m_dtCallDateTimeEnd = System.DateTime.MinValue

     m_RecordCount = 0
     scmdbuf = ""

     m__CompanyNameIsNull = False
     m_CompanyName = ""
     m__CompanyContactIDIsNull = False
     m_CompanyContactID = 0
     m__CompanyContactFirstNameIsNull = False
     m_CompanyContactFirstName = ""
     m__CompanyContactLastNameIsNull = False
     m_CompanyContactLastName = ""
     m__CompanyContactNoIsNull = False
     m_CompanyContactNo = ""
     m__CompanyContactAnotherCallDateTimeIsNull = False
     m_CompanyContactAnotherCallDateTime = System.DateTime.MinValue
     m__CompanyContactInactiveIsNull = False
     m_CompanyContactInactive = False
     m__CompanyContactCompletedIsNull = False
     m_CompanyContactCompleted = False
     m__CompanyIDIsNull = False
     m_CompanyID = 0

     '######################################################
     'CHECK IF WE ARE IN A TRANSACTION
     If Transaction Is Nothing Then
       ' Runs only when no transaction is set. A transaction taken from the thread slot is stored
       ' in daCurrentTransaction and is still used on later fills.
       Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
     End If

   End Sub
	
	''' <summary>
	''' Must keep the same order as the Attribute enum. T1 is the CompanyContact alias and T2 is
	''' the Company alias, matching the FROM clause of every query.
	''' </summary>
	Private Shared attributeNames() As String = { "T2.[CompanyName]", "T1.[CompanyContactID]", "T1.[CompanyContactFirstName]", "T1.[CompanyContactLastName]", "T1.[CompanyContactNo]", "T1.[CompanyContactAnotherCallDateTime]", "T1.[CompanyContactInactive]", "T1.[CompanyContactCompleted]" }
	
	' Variables
	
   Private DailyExtraCallSet As DailyExtraCallDataSet
	Private daCurrentTransaction As System.Data.IDbTransaction
	
	Private filterCondition As String
	Private filterString As String
	Private filterStringCond As String
	Private orderString As String
	Private orderArray As ArrayList
	''' <summary>
	''' Stays Nothing until GetFillParameters runs. Until then the parameterless Fill and
	''' FillPage overloads throw ArgumentException.
	''' </summary>
	Private fillDataParameters() As SqlParameter
	Private rowCompanyContact As DailyExtraCallDataSet.CompanyContactRow
	
   Private m_RecordCount As Integer

   Private m_CompanyContactID As Integer

   Private m_CompanyID As Integer

   Private connCompanyContactSelect1 As ReadOnlyConnection
   Private cmCompanyContactSelect1 As ReadOnlyCommand
   Private CompanyContactSelect1 As IDataReader
   Private scmdbuf As String

   ''' <summary>
   ''' The start and end of the range, stored by Fill or FillPage after ResetMilliseconds and bound
   ''' by executePrivate.
   ''' </summary>
   Dim m_dtCallDateTimeStart As DateTime
   Dim m_dtCallDateTimeEnd As DateTime
   Private m_CompanyContactAnotherCallDateTime As DateTime
   Private m__CompanyNameIsNull As Boolean
   Private m__CompanyContactIDIsNull As Boolean
   Private m__CompanyContactFirstNameIsNull As Boolean
   Private m__CompanyContactLastNameIsNull As Boolean
   Private m__CompanyContactNoIsNull As Boolean
   Private m__CompanyContactAnotherCallDateTimeIsNull As Boolean
   Private m__CompanyContactInactiveIsNull As Boolean
   Private m_CompanyContactInactive As Boolean
   Private m__CompanyContactCompletedIsNull As Boolean
   Private m_CompanyContactCompleted As Boolean
   Private m__CompanyIDIsNull As Boolean

   Private m_CompanyName As String

   Private m_CompanyContactFirstName As String

   Private m_CompanyContactLastName As String

   Private m_CompanyContactNo As String

   Private connCompanyContactSelect2 As ReadOnlyConnection
   Private cmCompanyContactSelect2 As ReadOnlyCommand
   Private CompanyContactSelect2 As IDataReader

   ''' <summary>
   ''' Created once for each adapter instance, from the configured connection string, with a SQL
   ''' Server handler. All connections in the class come from this store.
   ''' </summary>
   Dim dsDefault As DataStore = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
   Private resourceManager As System.Resources.ResourceManager

	
	
	
End Class

''' <summary>
''' What callers reach on DailyExtraCallDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IDailyExtraCallDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DailyExtraCallDataSet, ByVal dtCallDateTimeStart As DateTime, ByVal dtCallDateTimeEnd As DateTime) As Integer
  Function FillPage(ByVal dataSet As DailyExtraCallDataSet, ByVal dtCallDateTimeStart As DateTime, ByVal dtCallDateTimeEnd As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
