Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports Deklarit.Utils
Imports Deklarit.Data
Imports Deklarit.Configuration

' MarshalByRefObject enables us to access this object through
' a proxy when using remoting. However, since derivation from
' MarshalByRefObject is not demanded by the IDataAdapter interface,
' we must still make the object conform to this interface for .NET SDK 1.0.
Public Class AccountingExportCompanyProductDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter, IAccountingExportCompanyProductDataAdapter

#Region " private "
	' instance variables
	Private AccountingExportCompanyProductSet As AccountingExportCompanyProductDataSet

	''' <summary>
	''' Transaction that executePrivate reads through when it opens its data connection. If it
	''' is still Nothing when Initialize runs, Initialize takes it from the
	''' "_Deklarit_Transaction" thread data slot, so a transaction set on the thread is picked
	''' up without being assigned here.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction
	''' <summary>
	''' Raw filter text exactly as given to the Filter property; only the derived filterString
	''' is placed into the SQL.
	''' </summary>
	Private filterCondition As String
	Private filterString As String		' the filterString is always equals to filterCondition with " AND " or " WHERE " prepended
	Private filterStringCond As String
	''' <summary>
	''' ORDER BY clause text appended to the end of the data query. The constructor builds it,
	''' and Fill and FillPage rebuild it from Order on every call, so changes to Order take
	''' effect on the next fill.
	''' </summary>
	Private orderString As String
	''' <summary>
	''' List of OrderAttribute items behind the Order property. GetOrderString reads its Count,
	''' so it must not be Nothing when a fill runs.
	''' </summary>
	Private orderArray As ArrayList

	' parameters for fill
	Private fillDataParameters() As SqlParameter

	''' <summary>
	''' Row being built for the current reader record in executePrivate, then handed to
	''' AddRowOrdersdetails to be added to the set.
	''' </summary>
	Private rowOrdersDetails As AccountingExportCompanyProductDataSet.OrdersDetailsRow

	'COLUMN VARIABLES
	Private m_SpecieCode As Int16
	Private m_lngProductID As Integer
	''' <summary>
	''' Result of the last count query, set by GetInternalRecordCount.
	''' </summary>
	Private m_RecordCount As Int32
	Private m_OrderID As Int32
	Private m_CompanyID As Int32
	Private m_CompanyTruckRunNo As Int32
	Private m_ProductID As Int32
	Private m_OrderItemWeight As Decimal
	Private m_OrderItemQuantity As Decimal
	Private m_ItemUnitPrice As Decimal
	''' <summary>
	''' Computed per row in executePrivate from quantity or weight times unit price; it is never
	''' read from the database.
	''' </summary>
	Private m_ItemTotalPrice As Decimal
	Private scmdbuf As String
	''' <summary>
	''' m_dteStartCheckoutDate and m_dteEndCheckoutDate are the checkout date bounds bound to the data query. Both
	''' bounds are inclusive (&gt;= and &lt;=), and Initialize resets them to Date.MinValue
	''' before Fill assigns them.
	''' </summary>
	Private m_dteStartCheckoutDate As DateTime
	Private m_dteEndCheckoutDate As DateTime
	Private m_OrderedDate As DateTime
	Private m_OrderCheckoutDate As DateTime
	''' <summary>
	''' Each IsNull flag goes to the Db.Get* reader together with its column. When the row is
	''' built, it chooses between Convert.DBNull and the matching m_ value.
	''' </summary>
	Private m__OrderIDIsNull As Boolean
	Private m__OrderAccountIDIsNull As Boolean
	Private m__OrderedDateIsNull As Boolean
	Private m__OrderNoIsNull As Boolean
	Private m__OrderCheckoutDateIsNull As Boolean
	Private m__CompanyIDIsNull As Boolean
	Private m__CompanyCodeIsNull As Boolean
	Private m__CompanyNameIsNull As Boolean
	Private m__CompanyTruckRunNoIsNull As Boolean
	Private m__SpecieDescriptionIsNull As Boolean
	Private m__ProductIDIsNull As Boolean
	Private m__ProductPLUCodeIsNull As Boolean
	Private m__ProductDescriptionIsNull As Boolean
	Private m__OrderItemWeightIsNull As Boolean
	Private m__OrderItemQuantityIsNull As Boolean
	Private m__ProductWeightBasedIsNull As Boolean
	Private m_ProductWeightBased As Boolean
	Private m__SpecieCodeIsNull As Boolean
	Private m__OrderItemWeightBasedIsNull As Boolean
	Private m_OrderItemWeightBased As Boolean
	Private m__ItemUnitPriceIsNull As Boolean

	Private m_OrderAccountID As String
	Private m_OrderNo As String
	Private m_CompanyCode As String
	Private m_CompanyName As String
	Private m_SpecieDescription As String
	Private m_ProductPLUCode As String
	Private m_ProductDescription As String

	''' <summary>
	''' Created once per adapter from Configuration.ConnectionString. It supplies the
	''' connections, the commands and the Db readers used by both queries, and Cleanup disposes
	''' it after every fill.
	''' </summary>
	Private dsDefault As New DataStore(New SqlServerHandler, Configuration.ConnectionString)
	Private resourceManager As Resources.ResourceManager

	''' <summary>
	''' The Select1 trio serves the COUNT query in GetInternalRecordCount. The Select2 trio
	''' serves the row query in executePrivate.
	''' </summary>
	Private connOrdersDetailsSelect1 As ReadOnlyConnection
	Private cmOrdersDetailsSelect1 As ReadOnlyCommand
	Private OrdersDetailsSelect1 As IDataReader
	Private connOrdersDetailsSelect2 As ReadOnlyConnection
	Private cmOrdersDetailsSelect2 As ReadOnlyCommand
	Private OrdersDetailsSelect2 As IDataReader

	''' <summary>
	''' Starts with an empty Order list, so orderString is "" and rows come back in whatever
	''' order the server returns them.
	''' </summary>
	Public Sub New()
		Init_order_Ordersdetails()

		' cache valid order by string
		orderString = GetOrderString(Order)
	End Sub

	' properties
	Public Property Transaction() As IDbTransaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal Value As IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property

	''' <summary>
	''' Items must be OrderAttribute instances, because GetOrderString casts each element to
	''' that type.
	''' </summary>
	Public Property Order() As ArrayList
		Get
			Return orderArray
		End Get
		Set(ByVal Value As ArrayList)
			orderArray = Value
		End Set
	End Property


#Region " classes "

	''' <summary>
	''' One sort key. The SQL column text is looked up once in the constructor, so
	''' OrderAttributeString stays fixed even if OrderAttributeName is changed later.
	''' </summary>
	Public Class OrderAttribute
		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String

		Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = orderAttributeAscending
			' Example: Attribute.CompanyName has value 7, so attributeNames(7) gives
			' "T5.[CompanyName]".
			Me.OrderAttributeString = attributeNames(CType(orderAttributeName, Integer))
		End Sub
		Public Sub New(ByVal orderAttributeName As Attribute)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = True
			Me.OrderAttributeString = attributeNames(CType(orderAttributeName, Integer))
		End Sub
	End Class

	''' <summary>
	''' Each value is an index into attributeNames. Members must stay in the same order as that
	''' array, 0 through 15, or sorting will use the wrong column.
	''' </summary>
	Public enum Attribute As Integer
		OrderID = 0
		OrderAccountID
		OrderedDate
		OrderNo
		OrderCheckoutDate
		CompanyID
		CompanyCode
		CompanyName
		CompanyTruckRunNo
		SpecieDescription
		ProductID
		ProductPLUCode
		ProductDescription
		OrderItemWeight
		OrderItemQuantity
		ProductWeightBased
	End Enum


#End Region

#End Region

#Region "static methods"

	''' <summary>
	''' Builds the ORDER BY suffix. For [OrderID ascending, OrderNo descending] the result is "
	''' ORDER BY  T1.[OrderID],  T4.[OrderNo] DESC". An empty list gives "".
	''' </summary>
	Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
		Dim order As OrderAttribute
		Dim s As String = ""
		Dim connector As String = ""
		If ListOrder.Count > 0 Then connector = " ORDER BY "
		For Each order In ListOrder
			If order.OrderAttributeAscending Then
				s &= connector & " " & order.OrderAttributeString
			Else
				s &= connector & " " & order.OrderAttributeString & " DESC"
			End If
			connector = ", "
		Next
		Return s
	End Function

	''' <summary>
	''' Aliases T1 to T5 match the table aliases in both SELECT statements, so these names can
	''' be used directly in the ORDER BY.
	''' </summary>
	Private Shared attributeNames() As String = New String() {"T1.[OrderID]", "T4.[OrderAccountID]", "T4.[OrderedDate]", "T4.[OrderNo]", "T4.[OrderCheckoutDate]", "T4.[CompanyID]", "T5.[CompanyCode]", "T5.[CompanyName]", "T5.[CompanyTruckRunNo]", "T3.[SpecieDescription]", "T1.[ProductID]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T2.[ProductWeightBased]"}

#End Region

	' Implements IDataAdapter interface methods
	Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			' Always reports Passthrough; the setter discards any value it is given.
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As MissingMappingAction)
		End Set
	End Property

	Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As MissingSchemaAction)
		End Set
	End Property

	''' <summary>
	''' Returns a new empty collection on every call, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			Return New Common.DataTableMappingCollection
		End Get
	End Property

	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim dt(dataSet.Tables.Count - 1) As DataTable
		dataSet.Tables.CopyTo(dt, 0)
		Return dt
	End Function

	''' <summary>
	''' Always throws. The adapter only reads, and rows are added with AcceptChanges, so the
	''' filled set carries no pending changes.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
		' Not implemented (we only do select commands).
		Throw New InvalidOperationException
	End Function

	' The IDataParameter interface is not in the list of interfaces we must support,
	' but it is however convenient to add this capability here (for instance to use these
	' in combination with a BindingContext)
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
		' Created once and cached. The same array is returned on later calls, so values set on
		' it stay in place for the parameterless Fill and FillPage overloads.
		If fillDataParameters Is Nothing Then
			' Create array with a number of empty parameters
			Dim dteStartCheckoutDateParam As SqlParameter = New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
			Dim dteEndCheckoutDateParam As SqlParameter = New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
			Dim lngProductIDParam As SqlParameter = New SqlParameter("lngProductID", SqlDbType.Int)
			' Position matters: Fill(dataSet) and FillPage(dataSet, ...) read index 0 as the
			' start date, 1 as the end date and 2 as the product id.
			fillDataParameters = New SqlParameter() {dteStartCheckoutDateParam, dteEndCheckoutDateParam, lngProductIDParam}
		End If
		Return fillDataParameters
	End Function


	''' <summary>
	''' Main fill path. It stores the target set, resets the state, captures the arguments,
	''' rebuilds the sort clause and runs the query over all matching rows.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As AccountingExportCompanyProductDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngProductID As Integer) As Integer
		AccountingExportCompanyProductSet = dataSet
		' Must come before the three assignments below, because Initialize sets them back to
		' MinValue and 0.
		Initialize()
		' Both bounds pass through DateTimeUtil.ResetMilliseconds before binding;
		' GetRecordCount passes its dates without that step.
		m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
		m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
		m_lngProductID = lngProductID
		orderString = GetOrderString(Order)
		Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
		Try
			' A maxRows of -1 selects the SELECT form with no TOP, and the read loop never
			' reaches -1, so every matching row is added.
			executePrivate(0, -1)
		Finally
			Cleanup()
		End Try

		' Returns the number of rows added; GetRecordCount gives the number of matching
		' rows.
		Return dataSet.OrdersDetails.Rows.Count - rowsBefore
	End Function

	''' <summary>
	''' Same as Fill, but executePrivate skips the first startRow matching rows and adds at most
	''' maxRows of them.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As AccountingExportCompanyProductDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngProductID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		AccountingExportCompanyProductSet = dataSet
		Initialize()
		m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
		m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
		m_lngProductID = lngProductID
		orderString = GetOrderString(Order)
		Try
			executePrivate(startRow, maxRows)
		Finally
			Cleanup()
		End Try

		Return 0
	End Function

	''' <summary>
	''' Total for the same date range and product, meant for sizing pages built with FillPage.
	''' </summary>
	Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngProductID As Integer) As Integer
		Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate, lngProductID)
	End Function

	Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngProductID As Integer) As Integer
		' Create DataReader for "Count" SELECT
		connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
		OrdersDetailsSelect1 = Nothing
		Try
		' Same joins, the same date and product conditions and the same filterString as the data
		' query, but without ORDER BY, so the count reflects Filter. It always opens its
		' own read-only connection and ignores Transaction.
		cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[ProductID] = @lngProductID) ", False)

		' Parameters are added only when the command has none, so a command that already
		' carries them just receives new values.
		If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
			cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
			cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
			cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@lngProductID", SqlDbType.Int))
		End If
		cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
		cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
		cmOrdersDetailsSelect1.SetParameter(2, lngProductID)
		cmOrdersDetailsSelect1.ErrorMask = ErrorMask.AllowDbNull
		OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()

		' Read the first row in OrdersDetailsSelect1
		If OrdersDetailsSelect1.IsDBNull(0) Then
			m_RecordCount = 0
		Else
			m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
		End If
		Finally
			If Not OrdersDetailsSelect1 Is Nothing Then OrdersDetailsSelect1.Close()
			dsDefault.CloseConnection(connOrdersDetailsSelect1)
		End Try
		Return m_RecordCount
	End Function


	''' <summary>
	''' IDataAdapter entry point. A typed set is passed on to Fill(typedSet), which takes its
	''' arguments from the GetFillParameters array.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Fill, IAccountingExportCompanyProductDataAdapter.Fill
		' Late and early bound clients cannot pass a typed dataset, so we handle both cases here
		If TypeOf dataSet Is AccountingExportCompanyProductDataSet Then AccountingExportCompanyProductSet = CType(dataSet, AccountingExportCompanyProductDataSet) Else AccountingExportCompanyProductSet = Nothing
		' For a typed set the result is that of the typed overload; the other branch returns
		' the rows its fill of the temporary set added.
		If Not AccountingExportCompanyProductSet Is Nothing Then
			Return Fill(AccountingExportCompanyProductSet)
		Else
			' The dataset is of inherited type, so use look for the table being filled and use it
			AccountingExportCompanyProductSet = New AccountingExportCompanyProductDataSet
			Dim rowsAdded As Integer = Fill(AccountingExportCompanyProductSet)
			dataSet.Merge(AccountingExportCompanyProductSet)
			Return rowsAdded
		End If
	End Function

	''' <summary>
	''' Paged counterpart of Fill(DataSet), forwarding startRow and maxRows.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		' Late and early bound clients cannot pass a typed dataset, so we handle both cases here
		If TypeOf dataSet Is AccountingExportCompanyProductDataSet Then AccountingExportCompanyProductSet = CType(dataSet, AccountingExportCompanyProductDataSet) Else AccountingExportCompanyProductSet = Nothing
		If Not AccountingExportCompanyProductSet Is Nothing Then
			Return FillPage(AccountingExportCompanyProductSet, startRow, maxRows)
		Else
			' The dataset is of inherited type, so use look for the table being filled and use it
			AccountingExportCompanyProductSet = New AccountingExportCompanyProductDataSet
			FillPage(AccountingExportCompanyProductSet, startRow, maxRows)
			dataSet.Merge(AccountingExportCompanyProductSet)
			Return 0
		End If
	End Function

	Public Overridable Function Fill(ByVal dataSet As AccountingExportCompanyProductDataSet) As Integer
		' Every Value in the array must be set beforehand. Each one is converted with ToString
		' and parsed back with Date.Parse or Integer.Parse, so an unset value fails before any
		' query runs.
		If Not fillDataParameters Is Nothing Then
			' NOTE: The set of fill parameters may be different on each call to ’Fill’.
			' We support this by specifying that the ’fillDataParameters’ variable should represent
			' the set of parameters to use on the NEXT call to ’Fill’ or ’FillPage’. After use, the
			' variable is set to null to ensure that the next call to ’Fill’ or ’FillPage’ recreates
			' the set of parameters as required.
			Return Fill(dataSet, Date.Parse(fillDataParameters(0).Value.ToString()), Date.Parse(fillDataParameters(1).Value.ToString()), Integer.Parse(fillDataParameters(2).Value.ToString()))
		Else
			' Raised when GetFillParameters was never called, since there are then no values
			' to fill with.
			Throw New ArgumentException
		End If
		Return 0
	End Function

	Public Overridable Function FillPage(ByVal dataSet As AccountingExportCompanyProductDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		' Same value requirements as Fill(dataSet): all three Values must be set before the
		' call.
		If Not fillDataParameters Is Nothing Then
			' NOTE: The set of fill parameters may be different on each call to ’Fill’.
			' We support this by specifying that the ’fillDataParameters’ variable should represent
			' the set of parameters to use on the NEXT call to ’Fill’ or ’FillPage’. After use, the
			' variable is set to null to ensure that the next call to ’Fill’ or ’FillPage’ recreates
			' the set of parameters as required.
			FillPage(dataSet, Date.Parse(fillDataParameters(0).Value.ToString()), Date.Parse(fillDataParameters(1).Value.ToString()), Integer.Parse(fillDataParameters(2).Value.ToString()), startRow, maxRows)
		Else
			' Raised when GetFillParameters was never called.
			Throw New ArgumentException
		End If
		Return 0
	End Function

	''' <summary>
	''' Builds and runs the row query, skips startRow rows, converts each following record into
	''' an OrdersDetails row and adds it, then closes the reader and connection. It relies on
	''' the fields that Fill or FillPage set just before.
	''' </summary>
	Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

		' With a transaction, the query runs on that transaction's own connection, so it can
		' see rows the transaction has not yet committed.
		If Not (daCurrentTransaction Is Nothing) Then
			connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
		Else
			connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
		End If

		' maxRows of 0 or more limits the result with TOP; a negative value reads everything.
		If maxRows >= 0 Then
			If startRow = 0 Then
				' Example: startRow 0 and maxRows 25 give "SELECT TOP 25".
				scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[OrderID], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderNo], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[ProductID] = @lngProductID)" & orderString & ""
			Else
				' TOP has to cover the skipped rows too. Example: startRow 50 and maxRows 25
				' give TOP 75, and the skip loop then discards the first 50 of them.
				scmdbuf = "SELECT TOP " & (startRow + maxRows).ToString() & "  T1.[OrderID], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderNo], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[ProductID] = @lngProductID)" & orderString & ""
			End If
		Else
			' filterString is inserted as text right after WHERE and ahead of the date range
			' condition, and orderString is appended at the end.
			scmdbuf = "SELECT T1.[OrderID], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderNo], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[ProductID] = @lngProductID)" & orderString & " "
		End If
		cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, False)
		If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
			cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
			cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
			cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@lngProductID", SqlDbType.Int))
		End If
		' Binds the values stored by Fill or FillPage, not method arguments.
		cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
		cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
		cmOrdersDetailsSelect2.SetParameter(2, m_lngProductID)
		cmOrdersDetailsSelect2.ErrorMask = ErrorMask.AllowDbNull
		OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()

		' Skip startRow rows
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0
			' Each Read moves one record forward. The loop stops when startRow reaches 0 or
			' the reader runs out, so a startRow past the end leaves the set untouched.
			cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
			startRow -= 1
		End While

		' Read the rest rows to fill OrdersDetailsSelect2
		Dim loadedCount As Integer = 0
		' loadedCount counts the rows added. With maxRows -1 it never matches, so the loop ends only
		' when the reader is exhausted; with maxRows 0 no row is added.
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso loadedCount <> maxRows
			m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
			m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderAccountIDIsNull)
			m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 2, m__OrderedDateIsNull)
			m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 3, m__OrderNoIsNull)
			m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
			m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 5, m__CompanyIDIsNull)
			' Trailing spaces are removed from the code, so "AB  " is stored as "AB".
			m_CompanyCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__CompanyCodeIsNull).TrimEnd(CType(" ", Char))
			m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 7, m__CompanyNameIsNull)
			m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 8, m__CompanyTruckRunNoIsNull)
			m_SpecieDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__SpecieDescriptionIsNull)
			m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 10, m__ProductIDIsNull)
			m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductPLUCodeIsNull)
			m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 12, m__ProductDescriptionIsNull)
			m_OrderItemWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 13, m__OrderItemWeightIsNull)
			m_OrderItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 14, m__OrderItemQuantityIsNull)
			m_ProductWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 15, m__ProductWeightBasedIsNull)
			m_SpecieCode = dsDefault.Db.GetInt16(OrdersDetailsSelect2, 16, m__SpecieCodeIsNull)
			m_OrderItemWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 17, m__OrderItemWeightBasedIsNull)
			m_ItemUnitPrice = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 18, m__ItemUnitPriceIsNull)

			m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductPLUCodeIsNull) 'Get ProductPLUCode
			m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 12, m__ProductDescriptionIsNull) 'Get ProductDescription
			m_ProductWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 15, m__ProductWeightBasedIsNull) 'Get ProductWeightBased
			m_SpecieCode = dsDefault.Db.GetInt16(OrdersDetailsSelect2, 16, m__SpecieCodeIsNull) 'Get SpecieCode

			m_SpecieDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__SpecieDescriptionIsNull) 'Get SpecieDescription
			m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderAccountIDIsNull) 'Get OrderAccountID
			m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 2, m__OrderedDateIsNull) 'Get OrderedDate
			m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 3, m__OrderNoIsNull) 'Get OrderNo
			m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull) 'Get OrderCheckoutDate
			m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 5, m__CompanyIDIsNull) 'Get CompanyID
			m_CompanyCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__CompanyCodeIsNull).TrimEnd(CType(" ", Char))  'Get CompanyCode
			m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 7, m__CompanyNameIsNull) 'Get CompanyName
			m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 8, m__CompanyTruckRunNoIsNull) 'Get CompanyTruckRunNo

			' The line's own OrderItemWeightBased flag, not ProductWeightBased, decides the
			' basis. Example: quantity 3 at 2.50 gives 7.50; weight-based 1.2 at 10 gives
			' 12.0.
			If m_OrderItemWeightBased = False Then
				m_ItemTotalPrice = m_OrderItemQuantity * m_ItemUnitPrice
			Else
				m_ItemTotalPrice = m_OrderItemWeight * m_ItemUnitPrice
			End If

			' NewOrdersDetailsRow creates a detached row that uses the table's schema; it
			' joins the table only in AddRowOrdersdetails.
			rowOrdersDetails = AccountingExportCompanyProductSet.OrdersDetails.NewOrdersDetailsRow()
			' IIf evaluates both branches, which is harmless here because both are plain
			' values. A NULL column is stored as DBNull rather than as the reader's default
			' value.
			rowOrdersDetails("OrderID") = IIf(m__OrderIDIsNull, CType(Convert.DBNull, Object), m_OrderID)
			rowOrdersDetails("OrderAccountID") = IIf(m__OrderAccountIDIsNull, CType(Convert.DBNull, Object), m_OrderAccountID)
			rowOrdersDetails("OrderedDate") = IIf(m__OrderedDateIsNull, CType(Convert.DBNull, Object), m_OrderedDate)
			rowOrdersDetails("OrderNo") = IIf(m__OrderNoIsNull, CType(Convert.DBNull, Object), m_OrderNo)
			rowOrdersDetails("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, CType(Convert.DBNull, Object), m_OrderCheckoutDate)
			rowOrdersDetails("CompanyID") = IIf(m__CompanyIDIsNull, CType(Convert.DBNull, Object), m_CompanyID)
			rowOrdersDetails("CompanyCode") = IIf(m__CompanyCodeIsNull, CType(Convert.DBNull, Object), m_CompanyCode)
			rowOrdersDetails("CompanyName") = IIf(m__CompanyNameIsNull, CType(Convert.DBNull, Object), m_CompanyName)
			rowOrdersDetails("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, CType(Convert.DBNull, Object), m_CompanyTruckRunNo)
			rowOrdersDetails("SpecieDescription") = IIf(m__SpecieDescriptionIsNull, CType(Convert.DBNull, Object), m_SpecieDescription)
			rowOrdersDetails("ProductID") = IIf(m__ProductIDIsNull, CType(Convert.DBNull, Object), m_ProductID)
			rowOrdersDetails("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, CType(Convert.DBNull, Object), m_ProductPLUCode)
			rowOrdersDetails("ProductDescription") = IIf(m__ProductDescriptionIsNull, CType(Convert.DBNull, Object), m_ProductDescription)
			' Set through the typed property with no null branch, so every row gets a total
			' even when price or amounts were NULL.
			rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
			rowOrdersDetails("OrderItemWeight") = IIf(m__OrderItemWeightIsNull, CType(Convert.DBNull, Object), m_OrderItemWeight)
			rowOrdersDetails("OrderItemQuantity") = IIf(m__OrderItemQuantityIsNull, CType(Convert.DBNull, Object), m_OrderItemQuantity)
			rowOrdersDetails("ProductWeightBased") = IIf(m__ProductWeightBasedIsNull, CType(Convert.DBNull, Object), m_ProductWeightBased)
			AddRowOrdersdetails()

			loadedCount = loadedCount + 1
			' Advances the reader, and the result of Read decides whether the loop continues.
			cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
		End While
		' The reader is closed before the connection it belongs to.
		OrdersDetailsSelect2.Close()

		dsDefault.CloseConnection(connOrdersDetailsSelect2)
		' Disposes dsDefault here; the Finally block in Fill and FillPage calls Cleanup again.
		Cleanup()

	End Sub

	''' <summary>
	''' Disposes the DataStore that provides connections for both queries.
	''' </summary>
	Protected Sub Cleanup()
		dsDefault.Dispose()
	End Sub

	Private Sub AddRowOrdersdetails()
		AccountingExportCompanyProductSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
		' AcceptChanges marks the row Unchanged, so the filled set reports no changes for
		' Update to process.
		rowOrdersDetails.AcceptChanges()
	End Sub

	''' <summary>
	''' Setting this computes filterString at once, and the next Fill or FillPage uses it.
	''' GetRecordCount does not use it.
	''' </summary>
	Public Property Filter() As String
		Get
			Return filterCondition
		End Get
		Set(ByVal Value As String)
			filterCondition = Value
			' QueryHelper.AddFilterString derives the SQL fragment that executePrivate inserts
			' after WHERE.
			filterString = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property


	''' <summary>
	''' Gives Order an empty list so GetOrderString never sees Nothing from a new adapter.
	''' </summary>
	Private Sub Init_order_Ordersdetails()
		Order = New ArrayList
	End Sub


	''' <summary>
	''' Maps a sort attribute to its aliased SQL column by enum value, for example
	''' Attribute.ProductID (10) gives "T1.[ProductID]".
	''' </summary>
	Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
		Return attributeNames(CType(attribute, Integer))
	End Function

	''' <summary>
	''' Resets every per-fill field so that nothing from an earlier fill leaks into the next
	''' one. It must run before the fill arguments are stored.
	''' </summary>
	Private Sub Initialize()


		resourceManager = Deklarit.Utils.ResourceManager.Instance

		m_dteStartCheckoutDate = date.MinValue
		m_dteEndCheckoutDate = date.MinValue
		m_lngProductID = 0
		m_RecordCount = 0
		scmdbuf = ""
		m__OrderIDIsNull = False
		m_OrderID = 0
		m__OrderAccountIDIsNull = False
		m_OrderAccountID = ""
		m__OrderedDateIsNull = False
		m_OrderedDate = date.MinValue
		m__OrderNoIsNull = False
		m_OrderNo = ""
		m__OrderCheckoutDateIsNull = False
		m_OrderCheckoutDate = date.MinValue
		m__CompanyIDIsNull = False
		m_CompanyID = 0
		m__CompanyCodeIsNull = False
		m_CompanyCode = ""
		m__CompanyNameIsNull = False
		m_CompanyName = ""
		m__CompanyTruckRunNoIsNull = False
		m_CompanyTruckRunNo = 0
		m__SpecieDescriptionIsNull = False
		m_SpecieDescription = ""
		m__ProductIDIsNull = False
		m_ProductID = 0
		m__ProductPLUCodeIsNull = False
		m_ProductPLUCode = ""
		m__ProductDescriptionIsNull = False
		m_ProductDescription = ""
		m__OrderItemWeightIsNull = False
		m_OrderItemWeight = 0
		m__OrderItemQuantityIsNull = False
		m_OrderItemQuantity = 0
		m__ProductWeightBasedIsNull = False
		m_ProductWeightBased = False
		m__SpecieCodeIsNull = False
		m_SpecieCode = 0
		m__OrderItemWeightBasedIsNull = False
		m_OrderItemWeightBased = False
		m__ItemUnitPriceIsNull = False
		m_ItemUnitPrice = 0
		m_ItemTotalPrice = 0

		' An explicitly set Transaction always takes precedence; the thread slot is consulted
		' only when none is set.
		If Me.Transaction Is Nothing Then
			Me.Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If
	End Sub
End Class

''' <summary>
''' What callers reach on AccountingExportCompanyProductDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportCompanyProductDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
