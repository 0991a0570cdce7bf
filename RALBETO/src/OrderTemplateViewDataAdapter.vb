Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Resources
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter over the OrderTemplates rows joined to Company. The Fill and FillPage
''' overloads all end in executePrivate, which builds the SQL, reads the rows into the
''' OrderTemplates table of the typed set and then disposes the data store.
''' </summary>
Public Class OrderTemplateViewDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter
	Implements IOrderTemplateViewDataAdapter

	''' <summary>
	''' Target typed set for the current fill; executePrivate and AddRowOrdertemplates add their
	''' rows to its OrderTemplates table.
	''' </summary>
	Private OrderTemplateViewSet As OrderTemplateViewDataSet
	Private daCurrentTransaction As IDbTransaction
	Private fillDataParameters() As SqlParameter

	Private rowOrderTemplates As OrderTemplateViewDataSet.OrderTemplatesRow
	''' <summary>
	''' Company filter for the current fill. Initialize resets it to 0 and the Fill overload
	''' then sets it; 0 means no company filter.
	''' </summary>
	Private m_lngCompanyID As Integer
	Private m_RecordCount As Integer
	Private m_OrderTemplateID As Integer
	Private m_CompanyID As Integer
	Private scmdbuf As String
	Private sWhereString As String
	Private sDynWhereString As String
	Private sDynOrderString As String
	Private sDynRevOrderString As String
	Private sWhereSep As String
	''' <summary>
	''' Null flags that the dsDefault.Db getters set for each column of the current row;
	''' executePrivate turns a set flag into DBNull in the row.
	''' </summary>
	Private m__OrderTemplateIDIsNull As Boolean
	Private m__OrderTemplateDescriptionIsNull As Boolean
	Private m__CompanyIDIsNull As Boolean
	Private m__CompanyNameIsNull As Boolean
	Private m__OrderTemplateActiveIsNull As Boolean
	Private m_OrderTemplateActive As Boolean
	Private m_OrderTemplateDescription As String
	Private m_CompanyName As String
	Private connOrderTemplatesSelect1 As ReadOnlyConnection
	Private cmOrderTemplatesSelect1 As ReadOnlyCommand
	Private OrderTemplatesSelect1 As IDataReader
	Private connOrderTemplatesSelect2 As ReadOnlyConnection
	Private cmOrderTemplatesSelect2 As ReadOnlyCommand
	Private OrderTemplatesSelect2 As IDataReader

#Region "Constructors"


	Public Sub New()
		MyBase.New()
	End Sub

#End Region

#Region "Properties"

	''' <summary>
	''' Each adapter instance creates its own data store from the configured connection string,
	''' and Cleanup disposes it at the end of every fill.
	''' </summary>
	Private dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)


	Public Property Transaction() As IDbTransaction Implements IOrderTemplateViewDataAdapter.Transaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal Value As IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property

	''' <summary>
	''' The getter always returns Passthrough and the setter ignores the value, so this
	''' adapter's mapping behaviour cannot be changed.
	''' </summary>
	Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			MissingMappingAction = MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As MissingMappingAction)
		End Set
	End Property

	Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			MissingSchemaAction = MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As MissingSchemaAction)
		End Set
	End Property

	''' <summary>
	''' A new, empty collection is returned on every call, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			TableMappings = New System.Data.Common.DataTableMappingCollection()
		End Get
	End Property

	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As System.Data.SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema

		Dim aryDataTables(dataSet.Tables.Count - 1) As DataTable
	    dataSet.Tables.CopyTo(aryDataTables, 0)

		Return aryDataTables

	End Function

	''' <summary>
	''' The adapter is read-only, so any call to Update throws.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
		Throw New InvalidOperationException
	End Function

	''' <summary>
	''' The single parameter is created on the first call and then reused. The Fill and FillPage
	''' overloads that take no company ID read its Value, so a caller sets the company here
	''' before calling them.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters

		If (fillDataParameters Is Nothing) Then
			Dim paramlngCompanyID As New SqlParameter("lngCompanyID", SqlDbType.Int)
			fillDataParameters = New SqlParameter() {paramlngCompanyID}
		End If
		Return fillDataParameters

	End Function

#End Region

#Region "Public Methods"

	''' <summary>
	''' Returns the number of rows added. Passing -1 as maxRows reads every row
	''' that matches.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As OrderTemplateViewDataSet, ByVal lngCompanyID As Integer) As Integer Implements IOrderTemplateViewDataAdapter.Fill
		OrderTemplateViewSet = dataSet
		Dim rowsBefore As Integer = dataSet.OrderTemplates.Rows.Count

		' Initialize clears m_lngCompanyID, so the company ID has to be assigned after it and not
		' before.
		Initialize()
		' Parameters
		m_lngCompanyID = lngCompanyID


		Try
			executePrivate(0, -1)
		Finally
			Cleanup()
		End Try
		Fill = dataSet.OrderTemplates.Rows.Count - rowsBefore
		Return Fill

	End Function

	''' <summary>
	''' startRow counts from 0. For example, startRow 20 and maxRows 10 asks for the rows after
	''' the first 20, which is the third page of ten.
	''' </summary>
	Public Overridable Overloads Function FillPage(ByVal dataSet As OrderTemplateViewDataSet, ByVal lngCompanyID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderTemplateViewDataAdapter.FillPage
		OrderTemplateViewSet = dataSet

		Initialize()
		' Parameters
		m_lngCompanyID = lngCompanyID


		Try
			executePrivate(startRow, maxRows)
		Finally
			Cleanup()
		End Try
		FillPage = 0
		Return FillPage

	End Function

  Public Overridable Overloads Function GetRecordCount(ByVal lngCompanyID As Integer) As Integer Implements IOrderTemplateViewDataAdapter.GetRecordCount
	  Return GetInternalRecordCount(lngCompanyID)
  End Function

  ''' <summary>
  ''' Runs a COUNT(*) over the same join and company filter that executePrivate uses. It always
  ''' opens its own read-only connection and does not use the Transaction property.
  ''' </summary>
  Private Function GetInternalRecordCount(ByVal lngCompanyID As Integer) As Integer

		scmdbuf = "SELECT COUNT(*)" & " FROM ([OrderTemplates] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])"
		sWhereString = ""
		' A company ID of 0 adds no WHERE clause, so every template is counted.
		If lngCompanyID <> 0 Then
			If ("".TrimEnd(" ") = sWhereString.TrimEnd(" ")) Then
				sWhereString = sWhereString & "T1.[CompanyID] = " & StringUtil.Str(lngCompanyID, 5, 0)
			Else
				sWhereString = sWhereString & " and (T1.[CompanyID] = " & StringUtil.Str(lngCompanyID, 5, 0) & ")"
			End If
		End If
		If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
			scmdbuf = scmdbuf & " WHERE " & sWhereString
		End If

		scmdbuf = scmdbuf & ""

	  connOrderTemplatesSelect1 = dsDefault.GetReadOnlyConnection()
		cmOrderTemplatesSelect1 = connOrderTemplatesSelect1.GetCommand(scmdbuf, False)
		cmOrderTemplatesSelect1.ErrorMask = ErrorMask.IGNORE_RECORD_ALREADY_EXISTS

		OrderTemplatesSelect1 = Nothing
		Try
		OrderTemplatesSelect1 = cmOrderTemplatesSelect1.FetchData()
		' A NULL count is treated as 0. The column is read without calling Read first, so the
		' reader from FetchData is expected to be on its first row already.
		If (OrderTemplatesSelect1.IsDBNull(0)) Then
			m_RecordCount = 0
		Else
			m_RecordCount = OrderTemplatesSelect1.GetInt32(0)
		End If
		Finally
		If Not OrderTemplatesSelect1 Is Nothing Then OrderTemplatesSelect1.Close()
	  dsDefault.CloseConnection(connOrderTemplatesSelect1)
		End Try

	  Return m_RecordCount
  End Function

	''' <summary>
	''' Fills through the overload that takes no company ID, so GetFillParameters must have been
	''' called and its Value set first.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements IOrderTemplateViewDataAdapter.Fill, IDataAdapter.Fill
		OrderTemplateViewSet = TryCast(dataSet, OrderTemplateViewDataSet)
		If (Not (OrderTemplateViewSet) Is Nothing) Then
			Return Fill(OrderTemplateViewSet)
		Else
			OrderTemplateViewSet = New OrderTemplateViewDataSet
			Dim rowsLoaded As Integer = Fill(OrderTemplateViewSet)
			dataSet.Merge(OrderTemplateViewSet)
			Return rowsLoaded
		End If
	End Function

	Public Overridable Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderTemplateViewDataAdapter.FillPage
		OrderTemplateViewSet = TryCast(dataSet, OrderTemplateViewDataSet)
		If (Not (OrderTemplateViewSet) Is Nothing) Then
			Return FillPage(OrderTemplateViewSet, startRow, maxRows)
		Else
			OrderTemplateViewSet = New OrderTemplateViewDataSet
			FillPage(OrderTemplateViewSet, startRow, maxRows)
			dataSet.Merge(OrderTemplateViewSet)
			Return 0
		End If
	End Function


	''' <summary>
	''' Throws ArgumentException if GetFillParameters was never called. A parameter whose Value
	''' is Nothing fails at ToString, and a value that is not an integer fails in Int32.Parse.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As OrderTemplateViewDataSet) As Integer Implements IOrderTemplateViewDataAdapter.Fill
		If (Not (fillDataParameters) Is Nothing) Then
			Return Fill(dataSet, CInt(Int32.Parse(fillDataParameters(0).Value.ToString)))

		Else
			Throw New ArgumentException
		End If
		Return 0
	End Function

	Public Overridable Overloads Function FillPage(ByVal dataSet As OrderTemplateViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderTemplateViewDataAdapter.FillPage
		If (Not (fillDataParameters) Is Nothing) Then
			FillPage(dataSet, CInt(Int32.Parse(fillDataParameters(0).Value.ToString)), startRow, maxRows)
		Else
			Throw New ArgumentException
		End If
		Return 0
	End Function

	''' <summary>
	''' Builds the SELECT from m_lngCompanyID, startRow and maxRows, runs it on the transaction's
	''' connection if one is set, and copies up to maxRows rows into the OrderTemplates table.
	''' </summary>
	Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
		'SQL construction
		sDynWhereString = ""
		sWhereString = ""

		' A company ID of 0 means no filter; any other value becomes an equality test on
		' T1.CompanyID.
		If m_lngCompanyID <> 0 Then
			If ("".TrimEnd(" ") = sWhereString.TrimEnd(" ")) Then
				sWhereString = sWhereString & "T1.[CompanyID] = " & StringUtil.Str(m_lngCompanyID, 5, 0)
			Else
				sWhereString = sWhereString & " and (T1.[CompanyID] = " & StringUtil.Str(m_lngCompanyID, 5, 0) & ")"
			End If
		End If
		If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
			sDynWhereString = sDynWhereString & " WHERE " & sWhereString
		End If

		' No ORDER BY is ever added, because both order strings stay empty.
		sDynOrderString = ""
		sDynRevOrderString = ""
		sDynOrderString = sDynOrderString & ""
		sDynRevOrderString = sDynRevOrderString & ""
		sWhereSep = ""
		' sWhereSep joins the NOT IN paging test to the query: " AND " when a company filter
		' already wrote a WHERE clause, and " WHERE " when it did not.
		If sDynWhereString.TrimEnd(" ") <> "".TrimEnd(" ") Then
			sWhereSep = " AND "
		Else
			sWhereSep = " WHERE "
		End If
		' A negative maxRows (such as -1 from Fill) reads everything. startRow 0 only needs
		' TOP maxRows. Otherwise it selects the IDs that are in the TOP maxRows set but not in
		' the TOP startRow set. For example, startRow 20 and maxRows 10 gives the 10 matching
		' IDs that come after the first 20.
		If maxRows >= 0 Then
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " & maxRows.ToString() & "" & "  T1.[OrderTemplateID], T1.[OrderTemplateDescription], T1.[CompanyID], T2.[CompanyName], T1.[OrderTemplateActive]" & " FROM ([OrderTemplates] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString
			Else
				scmdbuf = "SELECT T1.[OrderTemplateID], T1.[OrderTemplateDescription], T1.[CompanyID], T2.[CompanyName], T1.[OrderTemplateActive]" & " FROM ([OrderTemplates] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & " WHERE T1.[OrderTemplateID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[OrderTemplateID] " & " FROM ([OrderTemplates] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sWhereSep & "T1.[OrderTemplateID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[OrderTemplateID] " & " FROM ([OrderTemplates] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString & ")" & sDynOrderString & ")" & sDynOrderString
			End If
		Else
			scmdbuf = "SELECT T1.[OrderTemplateID], T1.[OrderTemplateDescription], T1.[CompanyID], T2.[CompanyName], T1.[OrderTemplateActive]" & " FROM ([OrderTemplates] T1 INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])" & sDynWhereString & sDynOrderString
		End If

		' With a transaction, the query runs on that transaction's connection and inside it.
		' Without one, a new read-only connection is opened.
		If Not (daCurrentTransaction Is Nothing) Then
			connOrderTemplatesSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection(), daCurrentTransaction)
		Else
			connOrderTemplatesSelect2 = dsDefault.GetReadOnlyConnection()
		End If

		cmOrderTemplatesSelect2 = connOrderTemplatesSelect2.GetCommand(scmdbuf, False)
		cmOrderTemplatesSelect2.ErrorMask = ErrorMask.IGNORE_RECORD_ALREADY_EXISTS

		OrderTemplatesSelect2 = cmOrderTemplatesSelect2.FetchData()
		Dim nRowsToFetch As Integer
		nRowsToFetch = 0
		' With maxRows -1 the count never equals maxRows, so the loop stops only when rows run
		' out. With maxRows 10 it stops after ten rows even if more come back.
		While cmOrderTemplatesSelect2.HasMoreRows() AndAlso nRowsToFetch <> maxRows
			m_OrderTemplateID = dsDefault.Db.GetInt32(OrderTemplatesSelect2, 0, m__OrderTemplateIDIsNull)
			m_OrderTemplateDescription = dsDefault.Db.GetString(OrderTemplatesSelect2, 1, m__OrderTemplateDescriptionIsNull)
			m_CompanyID = dsDefault.Db.GetInt32(OrderTemplatesSelect2, 2, m__CompanyIDIsNull)
			m_CompanyName = dsDefault.Db.GetString(OrderTemplatesSelect2, 3, m__CompanyNameIsNull)
			m_OrderTemplateActive = dsDefault.Db.GetBoolean(OrderTemplatesSelect2, 4, m__OrderTemplateActiveIsNull)
			m_CompanyName = dsDefault.Db.GetString(OrderTemplatesSelect2, 3, m__CompanyNameIsNull)

			' IIf sends each value whose null flag is set to DBNull, so null database values
			' stay null in the row and do not become 0, an empty string or False.
			rowOrderTemplates = OrderTemplateViewSet.OrderTemplates.NewOrderTemplatesRow()
			rowOrderTemplates.Item("OrderTemplateID") = IIf(m__OrderTemplateIDIsNull, Convert.DBNull, m_OrderTemplateID)
			rowOrderTemplates.Item("OrderTemplateDescription") = IIf(m__OrderTemplateDescriptionIsNull, Convert.DBNull, m_OrderTemplateDescription)
			rowOrderTemplates.Item("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
			rowOrderTemplates.Item("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
			rowOrderTemplates.Item("OrderTemplateActive") = IIf(m__OrderTemplateActiveIsNull, Convert.DBNull, m_OrderTemplateActive)

			AddRowOrdertemplates()

			nRowsToFetch += 1
			' Read is called only after the current row is stored, and its result decides
			' whether the loop runs again.
			cmOrderTemplatesSelect2.HasMoreRows = OrderTemplatesSelect2.Read()
		End While

		OrderTemplatesSelect2.Close()
		dsDefault.CloseConnection(connOrderTemplatesSelect2)

		' The data store is disposed here and again in the Finally of the calling Fill or
		' FillPage.
		Cleanup()

	End Sub

	Protected Sub Cleanup()
		dsDefault.Dispose()

	End Sub

	''' <summary>
	''' AcceptChanges marks each new row as Unchanged, so the filled set does not hold the rows
	''' as pending inserts.
	''' </summary>
	Private Sub AddRowOrdertemplates()
		OrderTemplateViewSet.OrderTemplates.AddOrderTemplatesRow(rowOrderTemplates)
		rowOrderTemplates.AcceptChanges()
	End Sub

	Private resourceManager As System.Resources.ResourceManager

	''' <summary>
	''' Resets the query buffers and row fields so nothing carries over from a previous fill.
	''' </summary>
	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance
		m_lngCompanyID = 0
		scmdbuf = ""
		sWhereString = ""
		m_RecordCount = 0
		sDynWhereString = ""
		sDynOrderString = ""
		sDynRevOrderString = ""
		sWhereSep = ""
		m__OrderTemplateIDIsNull = False
		m_OrderTemplateID = 0
		m__OrderTemplateDescriptionIsNull = False
		m_OrderTemplateDescription = ""
		m__CompanyIDIsNull = False
		m_CompanyID = 0
		m__CompanyNameIsNull = False
		m_CompanyName = ""
		m__OrderTemplateActiveIsNull = False
		m_OrderTemplateActive = False

		' An explicitly set transaction is kept. Otherwise the one stored in the thread's
		' "_Deklarit_Transaction" slot is used, and once found it stays in
		' daCurrentTransaction for later calls.
		If Transaction Is Nothing Then
			Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If

	End Sub

#End Region

End Class

 
''' <summary>
''' Opens a forward-only reader over the same join and company filter as the adapter. The caller
''' reads from the returned IDataReader and then calls Close or Dispose on this object.
''' </summary>
Public Class OrderTemplateViewDataReader
	Implements IDisposable

	Private scmdbuf As String
	Private sWhereString As String
	Private m_Disposed As Boolean

	Private dsDefault As DataStore
	Private connDefault As ReadWriteConnection
	Private cmOrderTemplatesSelect3 As ReadWriteCommand
	Private OrderTemplatesSelect3 As IDataReader

	''' <summary>
	''' Each Open creates a new data store, which Dispose later disposes.
	''' </summary>
	Private Sub init_reader()
		If dsDefault IsNot Nothing Then Dispose()
		Initialize()
		dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
		m_Disposed = False
	End Sub

	''' <summary>
	''' A company ID of 0 returns every template; any other value filters on T1.CompanyID.
	''' Unlike the adapter, this uses a read-write connection and never a transaction.
	''' </summary>
	Public Function Open(ByVal lngCompanyID As Integer) As IDataReader

		init_reader()
		connDefault = dsDefault.GetReadWriteConnection()

		scmdbuf = "SELECT T1.[OrderTemplateID], T1.[OrderTemplateDescription], T1.[CompanyID], T2.[CompanyName], " & _
			"T1.[OrderTemplateActive] FROM ([OrderTemplates] T1 " & _
			"INNER JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID])"
		sWhereString = ""
		If lngCompanyID <> 0 Then
			If ("".TrimEnd(" ") = sWhereString.TrimEnd(" ")) Then
				sWhereString = sWhereString & "T1.[CompanyID] = " & StringUtil.Str(lngCompanyID, 5, 0)
			Else
				sWhereString = sWhereString & " and (T1.[CompanyID] = " & StringUtil.Str(lngCompanyID, 5, 0) & ")"
			End If
		End If
		If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
			scmdbuf = scmdbuf & " WHERE " & sWhereString
		End If

		scmdbuf = scmdbuf & ""

		cmOrderTemplatesSelect3 = connDefault.GetCommand(scmdbuf, False)
		cmOrderTemplatesSelect3.ErrorMask = ErrorMask.IGNORE_RECORD_ALREADY_EXISTS

		' With CloseConnection, closing the returned reader also closes its connection.
		OrderTemplatesSelect3 = cmOrderTemplatesSelect3.ExecuteReader(CommandBehavior.CloseConnection)

		Return OrderTemplatesSelect3

	End Function

	''' <summary>
	''' The m_Disposed flag makes a second call do nothing. The nested Try/Finally blocks still
	''' close the connection and dispose the data store if closing the reader throws.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose

		If Not m_Disposed = True Then
			m_Disposed = True

			Try
				If OrderTemplatesSelect3 IsNot Nothing Then OrderTemplatesSelect3.Close()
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
	''' Close exists so the object can be closed like a reader, and it does the same as Dispose.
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
		sWhereString = ""

	End Sub

End Class

''' <summary>
''' What callers reach on OrderTemplateViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IOrderTemplateViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function Fill(ByVal dataSet As OrderTemplateViewDataSet, ByVal lngCompanyID As Integer) As Integer
  Overloads Function FillPage(ByVal dataSet As OrderTemplateViewDataSet, ByVal lngCompanyID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount(ByVal lngCompanyID As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As OrderTemplateViewDataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As OrderTemplateViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
