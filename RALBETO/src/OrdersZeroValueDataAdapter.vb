Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter that fills OrdersZeroValueDataSet.Orders. Each public Fill or FillPage call
''' stores the target dataset, resets per-row state in Initialize and normalises the date range. It
''' then runs executePrivate, which reads joined Orders/Employee/Company rows. For each order,
''' GetOrderTotalCost sums its OrdersDetails lines, and only orders whose total cost is exactly zero
''' are added. Update always throws.
''' </summary>
Public Class OrdersZeroValueDataAdapter
  Inherits MarshalByRefObject
  Implements	IDataAdapter
	Implements	IOrdersZeroValueDataAdapter

	''' <summary>
	''' Dataset being filled by the current call; AddRowOrders appends rows to its Orders table.
	''' </summary>
	Private OrdersZeroValueSet As OrdersZeroValueDataSet
		''' <summary>
		''' When set, executePrivate reads the order list through this transaction's connection.
		''' When Nothing, Initialize tries to pick one up from the thread's named data slot.
		''' </summary>
		Private daCurrentTransaction As IDbTransaction
		''' <summary>
		''' Raw text given to Filter; filterString holds the QueryHelper result that is pasted into
		''' the SQL.
		''' </summary>
		Private filterCondition As String
		Private filterString As String
    Private filterStringCond As String
    Private orderString As String
    ''' <summary>
    ''' List of OrderAttribute items that GetOrderString turns into the ORDER BY suffix; the
    ''' constructor starts it empty.
    ''' </summary>
    Private orderArray As ArrayList
		''' <summary>
		''' Created lazily by GetFillParameters and read back by the dataset-only Fill and FillPage
		''' overloads. Index 0 is the start date and index 1 is the end date.
		''' </summary>
		Private fillDataParameters As SqlParameter()
  ''' <summary>
  ''' Row under construction in executePrivate, kept as a field so AddRowOrders can add it without a
  ''' parameter.
  ''' </summary>
  Dim rowOrders As OrdersZeroValueDataSet.OrdersRow
  ''' <summary>
  ''' Result of the last count query; GetInternalRecordCount sets it to 0 when the count comes back
  ''' as DBNull.
  ''' </summary>
  Private m_RecordCount As Integer
  Private m_OrderID As Integer
  Private m_CompanyID As Integer
  Private m_EmployeeID As Integer
  Private m_OrderTotalCost As Decimal
  Private m_OrderTotalWeight As Decimal
  Private m_ItemTotalPrice As Decimal
  Private scmdbuf As String
  ''' <summary>
  ''' Start and end of the checkout-date range bound to the query parameters, with milliseconds
  ''' already cleared by the Fill overloads.
  ''' </summary>
  Private m_dteStartCheckoutDate As DateTime
  Private m_dteEndCheckoutDate As DateTime
  Private m_OrderedDate As DateTime
  Private m_OrderCheckoutDate As DateTime
  ''' <summary>
  ''' Each flag is passed to the matching Db reader call and then decides whether the row column
  ''' gets DBNull instead of the m_ value.
  ''' </summary>
  Private m__OrderIDIsNull As Boolean
  Private m__OrderAccountIDIsNull As Boolean
  Private m__OrderedDateIsNull As Boolean
  Private m__OrderNoIsNull As Boolean
  Private m__OrderCheckoutDateIsNull As Boolean
  Private m__EmployeeFirstNameIsNull As Boolean
  Private m__EmployeeLastNameIsNull As Boolean
  Private m__CompanyIDIsNull As Boolean
  Private m__CompanyNameIsNull As Boolean
  Private m__CompanyTelIsNull As Boolean
  Private m__EmployeeIDIsNull As Boolean


  Private m_OrderAccountID As String
  Private m_OrderNo As String
  Private m_EmployeeFirstName As String
  Private m_EmployeeLastName As String
  Private m_CompanyName As String
  Private m_CompanyTel As String

  ''' <summary>
  ''' SQL column expressions indexed by the Attribute enum value, so the order of this array must
  ''' match the enum numbers (OrderID = 0 through CompanyTel = 9).
  ''' </summary>
  Private Shared attributeNames As String()	= New String() _
    { _
    "T1.[OrderID]", _
    "T1.[OrderAccountID]", _
    "T1.[OrderedDate]", _
    "T1.[OrderNo]", _
    "T1.[OrderCheckoutDate]", _
    "T2.[EmployeeFirstName]", _
    "T2.[EmployeeLastName]", _
    "T1.[CompanyID]", _
    "T3.[CompanyName]", _
    "T3.[CompanyTel]" _
    }

  ''' <summary>
  ''' Data store built from the configured connection string. It hands out every connection used
  ''' here, and Cleanup disposes it.
  ''' </summary>
  Private dsDefault		As	DataStore	  =	New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
	'OrdersSelect1 start	====================================================
	Private resourceMgr		As	System.Resources.ResourceManager
  ''' <summary>
  ''' Connection, command and reader for the count query; the Select2 fields serve the order list
  ''' and the OrdersDetailsSelect1 fields serve the line-item sum.
  ''' </summary>
  Private connOrdersSelect1   As	ReadOnlyConnection
  Private cmOrdersSelect1     As	ReadOnlyCommand
	Private OrdersSelect1	As	IDataReader

	'OrdersSelect1 end	====================================================
	'OrdersSelect2 start	====================================================
	Private connOrdersSelect2		As	ReadOnlyConnection
	Private cmOrdersSelect2			As	ReadOnlyCommand
	Private OrdersSelect2	As	IDataReader

	'OrdersSelect2 end	====================================================
	'OrdersDetailsSelect1 start	====================================================
	Private connOrdersDetailsSelect1		As	ReadOnlyConnection
	Private cmOrdersDetailsSelect1			As	ReadOnlyCommand
	Private OrdersDetailsSelect1	As	IDataReader

	'OrdersDetailsSelect1 end	====================================================

	Public Sub New()
    ' Start with an empty sort list, so orderString is "" and queries run with no ORDER BY until
    ' Order is filled.
    MyBase.New()
    Init_order_Orders()
    orderString = GetOrderString(Order)
  End Sub

  ''' <summary>
  ''' Exposed so a caller can run the order read inside an existing transaction.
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
	''' Replacing or changing this list has no effect until the next Fill or FillPage, which
	''' rebuilds orderString from it.
	''' </summary>
	Public Property Order() As ArrayList
    Get
      Return orderArray
    End Get
    Set(ByVal Value As ArrayList)
      orderArray = Value
    End Set
	End Property

  ''' <summary>
  ''' Builds the ORDER BY suffix that is appended to the query. With OrderNo ascending then
  ''' OrderedDate descending, the result is " ORDER BY  T1.[OrderNo],  T1.[OrderedDate] DESC". An
  ''' empty list gives "".
  ''' </summary>
  Public Shared Function	GetOrderString(ByVal ListOrder As ArrayList) As	String
    Dim result, comma	As String
    Dim	orderItem	As	OrderAttribute

    result = ""
    comma	= ""
    ' The first item is prefixed with " ORDER BY " and each later one with ", ".
    If ListOrder.Count > 0 Then
      comma	=	" ORDER BY "
    End If

    For	Each orderItem In ListOrder
      If orderItem.OrderAttributeAscending Then
        result &=	comma + " "	+	orderItem.OrderAttributeString
      Else
        result &=	comma + " "	+	orderItem.OrderAttributeString +	" DESC"
      End	If
      comma	=	", "
    Next
    Return result
  End Function

	''' <summary>
	''' Returns the same two-parameter array on every call, so a caller can set the two date values
	''' here before calling Fill(OrdersZeroValueDataSet) or Fill(DataSet).
	''' </summary>
	Public Overridable Function	GetFillParameters()	As	IDataParameter()	Implements	IDataAdapter.GetFillParameters
		If fillDataParameters	Is Nothing Then
      Dim dteStartCheckoutDatePARM	As	New	SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
      Dim dteEndCheckoutDatePARM	As	New	SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
			fillDataParameters = new SqlParameter() {dteStartCheckoutDatePARM, dteEndCheckoutDatePARM}
		End	If
    Return fillDataParameters
  End	Function

	''' <summary>
	''' Fixed at Passthrough; the setter discards its value.
	''' </summary>
	Public Property MissingMappingAction() As MissingMappingAction Implements	IDataAdapter.MissingMappingAction
    Get
      Return System.Data.MissingMappingAction.Passthrough
    End Get
    Set(ByVal Value As	MissingMappingAction)
    End	Set
	End	Property

	''' <summary>
	''' Fixed at Ignore; the setter discards its value.
	''' </summary>
	Public Property MissingSchemaAction() As MissingSchemaAction Implements	IDataAdapter.MissingSchemaAction
    Get
      Return System.Data.MissingSchemaAction.Ignore
    End Get
    Set(ByVal Value As	MissingSchemaAction)
    End	Set
	End	Property

	''' <summary>
	''' A new empty collection is returned on each read, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly	Property TableMappings() As	ITableMappingCollection	Implements IDataAdapter.TableMappings
		Get
			Return New	System.Data.Common.DataTableMappingCollection()
		End	Get
	End	Property

  ''' <summary>
  ''' The adapter only reads, so any update attempt raises InvalidOperationException.
  ''' </summary>
  Public Overridable	Function Update(ByVal	dataSet	As DataSet)	As Integer Implements	IDataAdapter.Update
    Throw	New	InvalidOperationException()
  End	Function

  ''' <summary>
  ''' No schema is read from the database; the result is an array sized to the dataset's current
  ''' table count.
  ''' </summary>
  Public Overridable	Function FillSchema(ByVal dataSet	As DataSet,	ByVal schemaType As	SchemaType) As	DataTable() Implements IDataAdapter.FillSchema
    Dim result() As	DataTable		 =	new	DataTable(dataSet.Tables.Count - 1)	{}
    dataSet.Tables.CopyTo(result,	0)
    Return result
  End	Function

  ''' <summary>
  ''' Main entry point for a full load. It resets state, strips milliseconds from both dates,
  ''' rebuilds the sort suffix from Order, then reads with no paging (maxRows = -1). It
  ''' returns the number of rows added.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As OrdersZeroValueDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer Implements IOrdersZeroValueDataAdapter.Fill
    OrdersZeroValueSet = dataSet
    Dim rowsBefore As Integer = dataSet.Orders.Rows.Count
    Initialize()
    ' Milliseconds are cleared so that, for example, 10:15:30.750 is bound as 10:15:30.000.
    m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
    m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
    orderString = GetOrderString(Order)
    ' The Finally block disposes the data store even if the query or a row insert fails.
    Try
      executePrivate(0, -1)
    Finally
      Cleanup()
    End Try
    Return dataSet.Orders.Rows.Count - rowsBefore
  End Function

  ''' <summary>
  ''' Same as Fill, but passes startRow and maxRows on to executePrivate. It always returns 0.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As OrdersZeroValueDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrdersZeroValueDataAdapter.FillPage
    OrdersZeroValueSet = dataSet
    Initialize()
    m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
    m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
    orderString = GetOrderString(Order)
    Try
      executePrivate(startRow, maxRows)
    Finally
      Cleanup()
    End Try
    Return 0
  End Function

  ''' <summary>
  ''' Counts every order in the date range that has a matching Employee row. It does not apply
  ''' Filter or the zero-total test, and it does not use Transaction.
  ''' </summary>
  Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
    Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
  End Function

  Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
    connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
    cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate ", False)
    ' A command handed back by GetCommand may already carry its parameters, so they are added only
    ' when the collection is empty.
    If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then
      cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
      cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
    End If
    cmOrdersSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
    cmOrdersSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
    cmOrdersSelect1.ErrorMask = ErrorMask.Lock
    OrdersSelect1 = Nothing
    Try
    OrdersSelect1 = cmOrdersSelect1.FetchData()
    ' COUNT(*) is read from the first column of the first row that FetchData positions on.
    If OrdersSelect1.IsDBNull(0) Then
      m_RecordCount = 0
    Else
      m_RecordCount = OrdersSelect1.GetInt32(0)
    End If
    Finally
    If Not OrdersSelect1 Is Nothing Then OrdersSelect1.Close()
    dsDefault.CloseConnection(connOrdersSelect1)
    End Try
    Return m_RecordCount
  End Function

  ''' <summary>
  ''' IDataAdapter entry point. A typed dataset is filled directly; otherwise a new typed set is
  ''' filled and merged into the caller's dataset. Both paths take their dates from
  ''' GetFillParameters.
  ''' </summary>
  Public	Overridable	Function Fill(ByVal	dataSet	As DataSet)	As Integer Implements	IDataAdapter.Fill, IOrdersZeroValueDataAdapter.Fill
    OrdersZeroValueSet = TryCast(dataSet,	OrdersZeroValueDataSet)
    If OrdersZeroValueSet	Is Nothing Then
      OrdersZeroValueSet = New OrdersZeroValueDataSet()
      Dim rowsLoaded As Integer = Fill(OrdersZeroValueSet)
      dataSet.Merge(OrdersZeroValueSet)
      Return	rowsLoaded
    Else
      Return Fill(OrdersZeroValueSet)
    End	If
  End	Function

  ''' <summary>
  ''' Paged version of Fill(DataSet), with the same typed-or-merge branching.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrdersZeroValueDataAdapter.FillPage
    OrdersZeroValueSet = TryCast(dataSet, OrdersZeroValueDataSet)
    If OrdersZeroValueSet Is Nothing Then
      OrdersZeroValueSet = New OrdersZeroValueDataSet()
      FillPage(OrdersZeroValueSet, startRow, maxRows)
      dataSet.Merge(OrdersZeroValueSet)
      Return 0
    Else
      Return FillPage(OrdersZeroValueSet, startRow, maxRows)
    End If
  End Function

  ''' <summary>
  ''' Needs GetFillParameters to have been called first, or it throws ArgumentException. The
  ''' parameter values are converted to text and parsed back into DateTime.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As OrdersZeroValueDataSet) As Integer Implements IOrdersZeroValueDataAdapter.Fill
    If Not fillDataParameters Is Nothing Then
      Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()))
    Else
      Throw New ArgumentException()
    End If
    Return 0
  End Function

  ''' <summary>
  ''' Paged counterpart of Fill(OrdersZeroValueDataSet), with the same requirement on the fill
  ''' parameters.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As OrdersZeroValueDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrdersZeroValueDataAdapter.FillPage
    If Not fillDataParameters Is Nothing Then
      FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), startRow, maxRows)
    Else
      Throw New ArgumentException()
    End If
    Return 0
  End Function

  ''' <summary>
  ''' Does the actual read. A negative maxRows means no limit, because i starts at 0 and never
  ''' equals it. Otherwise, at most maxRows zero-cost rows are added.
  ''' </summary>
  Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
    Dim i As Integer
    ' Reading through the transaction's own connection lets the order query see work not yet
    ' committed in it. The line-item query in GetOrderTotalCost always opens its own connection.
    If Not daCurrentTransaction Is Nothing Then
      connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
    Else
      connOrdersSelect2 = dsDefault.GetReadOnlyConnection()
    End If
    ' Three query shapes: TOP n for the first page, nested TOP/NOT IN for later pages, and no
    ' limit when maxRows is negative.
    If maxRows >= 0 Then
      If startRow = 0 Then
        ' filterString is placed directly before the date conditions, and orderString is appended
        ' last. An unset filter concatenates as an empty string.
        scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[OrderID], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderNo], T1.[OrderCheckoutDate], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[CompanyID], T3.[CompanyName], T3.[CompanyTel], T1.[EmployeeID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & ""
      Else
        ' For startRow = 20 and maxRows = 10, the innermost select takes the first 20 OrderIDs in
        ' sort order. The middle select takes the next 10 OrderIDs not among them, and the outer
        ' select loads those rows. Every level repeats filterString and orderString so they agree
        ' on the ordering.
        scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderNo], T1.[OrderCheckoutDate], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[CompanyID], T3.[CompanyName], T3.[CompanyTel], T1.[EmployeeID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate AND T1.[OrderID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & ")" & orderString & ")" & orderString & ""
      End If
    Else
      ' Unpaged query over the whole date range.
      scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderNo], T1.[OrderCheckoutDate], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[CompanyID], T3.[CompanyName], T3.[CompanyTel], T1.[EmployeeID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & " "
    End If
    cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)
    ' As in the count query, parameters are added only once per command.
    If cmOrdersSelect2.IDbCommand.Parameters.Count = 0 Then
      cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
      cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
    End If
    cmOrdersSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
    cmOrdersSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
    cmOrdersSelect2.ErrorMask = ErrorMask.Lock
    OrdersSelect2 = cmOrdersSelect2.FetchData()
    ' For the unpaged query, advances the reader one row per decrement until startRow reaches 0 or
    ' rows run out, before any row is collected.
    Do While cmOrdersSelect2.HasMoreRows AndAlso startRow > 0 AndAlso maxRows < 0
      cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read()
      startRow -= 1
    Loop
    i = 0
    ' The first row is read without calling Read, and Read is called at the end of each pass. i
    ' counts only rows actually added, not rows read.
    Do While cmOrdersSelect2.HasMoreRows AndAlso i <> maxRows
      m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
      m_OrderAccountID = dsDefault.Db.GetString(OrdersSelect2, 1, m__OrderAccountIDIsNull)
      m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 2, m__OrderedDateIsNull)
      m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 3, m__OrderNoIsNull)
      m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersSelect2, 4, m__OrderCheckoutDateIsNull)
      m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 5, m__EmployeeFirstNameIsNull)
      m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 6, m__EmployeeLastNameIsNull)
      m_CompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 7, m__CompanyIDIsNull)
      m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 8, m__CompanyNameIsNull)
      m_CompanyTel = dsDefault.Db.GetString(OrdersSelect2, 9, m__CompanyTelIsNull)
      m_EmployeeID = dsDefault.Db.GetInt32(OrdersSelect2, 10, m__EmployeeIDIsNull)
      m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 5, m__EmployeeFirstNameIsNull)
      m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 6, m__EmployeeLastNameIsNull)
      m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 8, m__CompanyNameIsNull)
      m_CompanyTel = dsDefault.Db.GetString(OrdersSelect2, 9, m__CompanyTelIsNull)
      ' Sets m_OrderTotalCost and m_OrderTotalWeight for this order, so it must run before they
      ' are tested and copied.
      GetOrderTotalCost(m_OrderID)
      ' Only orders whose line items sum to exactly 0 are kept; an order with no OrdersDetails
      ' rows also sums to 0 and is kept.
      If m_OrderTotalCost = Convert.ToDecimal(0) Then
        rowOrders = OrdersZeroValueSet.Orders.NewOrdersRow()
        ' Columns are set by name, and IIf picks DBNull when the reader reported a null.
        rowOrders("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
        rowOrders("OrderAccountID") = IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID)
        rowOrders("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
        rowOrders("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
        rowOrders("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
        rowOrders("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
        rowOrders("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)
        rowOrders("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
        rowOrders("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
        rowOrders("CompanyTel") = IIf(m__CompanyTelIsNull, Convert.DBNull, m_CompanyTel)
        ' Cost and weight come from GetOrderTotalCost, not from the order query.
        rowOrders.OrderTotalCost = m_OrderTotalCost
        rowOrders.OrderTotalWeight = m_OrderTotalWeight
        AddRowOrders()
        ' i counts only rows added, so a TOP-limited page can yield fewer than maxRows rows when
        ' some orders in it have a non-zero total.
        i += 1
      End If
      ' Read returns False after the last row, which ends the loop.
      cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read()
    Loop
    ' Reader and connection are closed before the Cleanup call; Fill and FillPage call Cleanup
    ' once more in their Finally block.
    OrdersSelect2.Close()
    dsDefault.CloseConnection(connOrdersSelect2)
    Cleanup()
  End Sub

  ''' <summary>
  ''' Sums one order's line items into m_OrderTotalCost and m_OrderTotalWeight, starting both from 0
  ''' on each call.
  ''' </summary>
  Protected Sub GetOrderTotalCost(ByVal OrderID As Integer)
    m_OrderTotalCost = 0
    m_OrderTotalWeight = 0
    connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
    ' Column positions used below: 2 weight, 3 weight-based flag, 4 unit price, 5 quantity.
    cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)
    If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
      cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
    End If
    cmOrdersDetailsSelect1.SetParameter(0, OrderID)
    cmOrdersDetailsSelect1.ErrorMask = ErrorMask.Lock
    OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
    ' The loop continues only while the current row still belongs to the requested OrderID.
    Do While cmOrdersDetailsSelect1.HasMoreRows AndAlso OrdersDetailsSelect1.GetInt32(0) = OrderID
      ' Items not sold by weight are priced as quantity times unit price, for example 3 × 2.50 =
      ' 7.50.
      If Not OrdersDetailsSelect1.GetBoolean(3) Then
        m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
      Else
        ' Weight-based items are priced as weight times unit price, for example 1.2 × 5.00 = 6.00.
        m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
      End If
      m_OrderTotalCost = m_OrderTotalCost + m_ItemTotalPrice
      ' The weight of every line is added, whether or not that line is priced by weight.
      m_OrderTotalWeight = m_OrderTotalWeight + OrdersDetailsSelect1.GetDecimal(2)
      cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read()
    Loop
    OrdersDetailsSelect1.Close()
    dsDefault.CloseConnection(connOrdersDetailsSelect1)
  End Sub

  ''' <summary>
  ''' Disposes dsDefault, which is created once per adapter instance.
  ''' </summary>
  Protected Sub Cleanup()
    dsDefault.Dispose()
  End Sub

  ''' <summary>
  ''' AcceptChanges marks the new row as Unchanged, so the filled dataset shows no pending inserts.
  ''' </summary>
  Private Sub AddRowOrders()
    OrdersZeroValueSet.Orders.AddOrdersRow(rowOrders)
    rowOrders.AcceptChanges()
  End Sub

  ''' <summary>
  ''' Setting a filter also recomputes filterString, which executePrivate puts into every WHERE
  ''' clause of the order query.
  ''' </summary>
  Public Property Filter() As String
    Get
      Return filterCondition
    End Get
    Set(ByVal Value As String)
      filterCondition = Value
      ' The helper's result is pasted unchanged in front of the date conditions, so it must form a
      ' valid prefix for them.
      filterString = QueryHelper.AddFilterString(filterCondition)
    End Set
  End Property

  ''' <summary>
  ''' Called from the constructor so that Order is never Nothing when GetOrderString runs.
  ''' </summary>
  Private Sub Init_order_Orders()
    Order = New ArrayList()
  End Sub

  ''' <summary>
  ''' Maps an Attribute value to its SQL column expression, for example CompanyName to
  ''' "T3.[CompanyName]".
  ''' </summary>
  Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
    Return attributeNames(attribute)
  End Function

  ''' <summary>
  ''' Resets every per-row field and the date range before each Fill or FillPage. If no Transaction
  ''' was set, it adopts one stored in the thread's "_Deklarit_Transaction" data slot.
  ''' </summary>
  Private Sub Initialize()
    resourceMgr = Deklarit.Utils.ResourceManager.Instance
    m_dteStartCheckoutDate = DateTime.MinValue
    m_dteEndCheckoutDate = DateTime.MinValue
    m_RecordCount = 0
    scmdbuf = ""
    m__OrderIDIsNull = False
    m_OrderID = 0
    m__OrderAccountIDIsNull = False
    m_OrderAccountID = ""
    m__OrderedDateIsNull = False
    m_OrderedDate = DateTime.MinValue
    m__OrderNoIsNull = False
    m_OrderNo = ""
    m__OrderCheckoutDateIsNull = False
    m_OrderCheckoutDate = DateTime.MinValue
    m__EmployeeFirstNameIsNull = False
    m_EmployeeFirstName = ""
    m__EmployeeLastNameIsNull = False
    m_EmployeeLastName = ""
    m__CompanyIDIsNull = False
    m_CompanyID = 0
    m__CompanyNameIsNull = False
    m_CompanyName = ""
    m__CompanyTelIsNull = False
    m_CompanyTel = ""
    m__EmployeeIDIsNull = False
    m_EmployeeID = 0
    m_OrderTotalCost = 0
    m_OrderTotalWeight = 0
    m_ItemTotalPrice = 0
    ' An explicitly set Transaction is kept and not replaced by the thread slot.
    If Transaction Is Nothing Then
      Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
    End If
  End Sub

  ''' <summary>
  ''' One sort key for the Order list; GetOrderString reads its column text and direction.
  ''' </summary>
  Public Class OrderAttribute
    Public OrderAttributeName As OrdersZeroValueDataAdapter.Attribute
    Public OrderAttributeAscending As Boolean
    Public OrderAttributeString As String

    Public Sub New(ByVal orderAttributeName As OrdersZeroValueDataAdapter.Attribute, ByVal orderAttributeAscending As Boolean)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = orderAttributeAscending
      ' The column text is resolved once, when the item is built, from the shared attributeNames
      ' array.
      Me.OrderAttributeString = OrdersZeroValueDataAdapter.attributeNames(Me.OrderAttributeName)
    End Sub

    ''' <summary>
    ''' Overload that sorts ascending by default.
    ''' </summary>
    Public Sub New(ByVal orderAttributeName As OrdersZeroValueDataAdapter.Attribute)
      Me.OrderAttributeName = orderAttributeName
      Me.OrderAttributeAscending = True
      Me.OrderAttributeString = OrdersZeroValueDataAdapter.attributeNames(Me.OrderAttributeName)
    End Sub
  End Class

  ''' <summary>
  ''' Values double as indexes into attributeNames, so new members need a matching array entry at
  ''' the same position.
  ''' </summary>
  Public Enum Attribute As Integer
    OrderID = 0
    OrderAccountID = 1
    OrderedDate = 2
    OrderNo = 3
    OrderCheckoutDate = 4
    EmployeeFirstName = 5
    EmployeeLastName = 6
    CompanyID = 7
    CompanyName = 8
    CompanyTel = 9
  End Enum

End	Class


''' <summary>
''' Contract for the typed fill overloads: explicit date range, dates from fill parameters, or a
''' plain DataSet, each with a paged variant.
''' </summary>
Public	Interface	IOrdersZeroValueDataAdapter
	Inherits	IDataAdapter
	#Region	"Interface Methods"

  Overloads	Function Fill(ByVal	IDataAdapter_dataSet As	OrdersZeroValueDataSet,	ByVal dteStartCheckoutDate	As DateTime,	ByVal	dteEndCheckoutDate As DateTime) As Integer
  Overloads	Function FillPage(ByVal	IDataAdapter_dataSet As	OrdersZeroValueDataSet,	ByVal dteStartCheckoutDate	As DateTime,	ByVal	dteEndCheckoutDate As DateTime,	ByVal	startRow As	Integer,	ByVal	maxRows As	Integer) As	Integer

  Overloads	Function Fill(ByVal	IDataAdapter_dataSet As	OrdersZeroValueDataSet)	As Integer
  Overloads	Function FillPage(ByVal	IDataAdapter_dataSet As	OrdersZeroValueDataSet,	ByVal startRow As	Integer, ByVal maxRows As	Integer) As	Integer

  Overloads	Function Fill(ByVal	IDataAdapter_dataSet As	DataSet)	As Integer
  Overloads	Function FillPage(ByVal	IDataAdapter_dataSet As	DataSet,	ByVal startRow As	Integer, ByVal maxRows As	Integer) As	Integer
	#End Region


End	Interface
