Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' Read-only adapter that fills the Orders table of an OrderDataDateRangeDataSet. Date-range,
''' filter, order and page settings decide one SELECT over Orders, Employee and Company. For each
''' row it reads, a second query over OrdersDetails computes the row's totals. Inheriting
''' MarshalByRefObject lets callers in another application domain use the instance by reference
''' rather than receive a copy.
''' </summary>
Public Class OrderDataDateRangeDataAdapter
Inherits MarshalByRefObject

	Implements IDataAdapter
	Implements IOrderDataDateRangeDataAdapter

	''' <summary>
	''' Target dataset of the current fill; executePrivate and AddRowOrders add rows to its Orders
	''' table.
	''' </summary>
	Private OrderDataDateRangeSet As OrderDataDateRangeDataSet

	'Current transaction
    Private daCurrentTransaction As IDbTransaction

    ' Attributes used to sort the order by clause of the query.
    Private filterCondition As String
    ''' <summary>
    ''' SQL fragment built from filterCondition by the Filter setter; it is spliced directly in
    ''' front of the date predicate in every paged and unpaged select.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY clause produced by GetOrderString; empty when Order has no entries, so the query
    ''' text then ends at the date predicate.
    ''' </summary>
    Private orderString As String

    ''' <summary>
    ''' List of OrderAttribute entries, read in list order, so the first entry is the primary sort
    ''' key.
    ''' </summary>
    Private orderArray As ArrayList

    ''' <summary>
    ''' Created lazily by GetFillParameters; the parameterless Fill and FillPage overloads read
    ''' their date range from the Value of these two parameters.
    ''' </summary>
    Private fillDataParameters As SqlParameter()

    ''' <summary>
    ''' Row under construction inside the fetch loop, handed to AddRowOrders once all its columns
    ''' are set.
    ''' </summary>
    Private rowOrders As OrderDataDateRangeDataSet.OrdersRow

	Public Sub New()

        ' One DataStore serves every query of this instance; Cleanup disposes it after each fill.
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)

        Init_order_Orders()

        ' With the empty list from Init_order_Orders this yields an empty string; Fill and
        ' FillPage rebuild it, so Order may be changed at any time before a fill.
        orderString = GetOrderString(Me.Order)
    End Sub
	'Current transaction
	Public Property Transaction() As IDbTransaction
		Get
			' When left unset, Initialize takes the transaction from the thread's named data slot,
			' and that value then stays set for later fills.
			Return daCurrentTransaction
		End Get
		Set(ByVal Value As IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property

    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal orderAttributes As ArrayList)
            orderArray = orderAttributes
        End Set
    End Property


    ''' <summary>
    ''' Builds the ORDER BY text from OrderAttributeString and the direction flag of each entry.
    ''' Example: CompanyName ascending then OrderNo descending gives " ORDER BY  T3.[CompanyName],
    ''' T1.[OrderNo] DESC". An empty list gives "". The leading space lets the text be appended
    ''' right after the WHERE predicate.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim orderString As String = ""
        Dim orderSep As String = ""
        Dim Sort As OrderAttribute

        Dim orderBy As Boolean = ListOrder.Count > 0

        If (orderBy) Then
            orderSep = " ORDER BY "
        End If

        For Each Sort In ListOrder

            If (Sort.OrderAttributeAscending) Then
                orderString &= orderSep + " " + Sort.OrderAttributeString
            Else
                orderString &= orderSep + " " + Sort.OrderAttributeString + " DESC"
            End If
            ' Every entry after the first is joined with a comma instead of repeating ORDER BY.
            orderSep = ", "
        Next

        Return orderString
    End Function

	Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			' Always Passthrough; the setter discards the value it is given.
			Return System.Data.MissingMappingAction.Passthrough
		End Get

		Set(ByVal Value As System.Data.MissingMappingAction)
			'not used, required by the interface
		End Set
	End Property

	Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get

		Set(ByVal Value As System.Data.MissingSchemaAction)
			'not used, required by the interface
		End Set
	End Property

	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			' A new empty collection is returned on each call, so mappings added to it are not
			' kept.
			Dim tableMap As New System.Data.Common.DataTableMappingCollection
			Return tableMap
		End Get
	End Property

	''' <summary>
	''' Makes no database call and ignores schemaType; it only returns the tables the dataset
	''' already holds, in their current order.
	''' </summary>
	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema

		Dim returnTables(dataSet.Tables.Count - 1) As DataTable

		dataSet.Tables.CopyTo(returnTables, 0)

		Return returnTables

	End Function


	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
		' The adapter only reads, so any attempt to write back through it fails.
		Throw New System.InvalidOperationException
	End Function

	''' <summary>
	''' Both parameters start with no Value. Callers must set them before using the parameterless
	''' Fill or FillPage, which convert each Value to a string and parse it as a DateTime.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters

		If fillDataParameters Is Nothing Then
			Dim param0 As New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
			Dim param1 As New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)

			fillDataParameters = New SqlParameter() {param0, param1}
		End If

		Return fillDataParameters

	End Function

	''' <summary>
	''' Loads every order whose checkout date lies between the two dates, inclusive at both ends. It
	''' returns the number of rows loaded; GetRecordCount gives the total count.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As OrderDataDateRangeDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer

		Me.OrderDataDateRangeSet = dataSet
		Dim rowsBefore As Integer = dataSet.Orders.Rows.Count

		Initialize()
        ' Milliseconds are dropped from both bounds before they are used as query parameters.
        m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)


		orderString = GetOrderString(Me.Order)

		Try
			' maxRows of -1 selects the unpaged query, and the fetch loop's i <> maxRows test
			' never stops it, so all rows are read.
			executePrivate(0, -1)

		Finally
			' Runs in Finally so the data store is disposed even when the query or row building
			' throws.
			Cleanup()
		End Try

		Return dataSet.Orders.Rows.Count - rowsBefore

	End Function

	''' <summary>
	''' Same as Fill, but loads only maxRows rows after skipping startRow rows of the ordered
	''' result. Example: startRow 20 and maxRows 10 load the 21st to 30th matching orders.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As OrderDataDateRangeDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

		OrderDataDateRangeSet = dataSet

		Initialize()
        m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)

		orderString = GetOrderString(Me.Order)

		Try
			Me.executePrivate(startRow, maxRows)

		Finally
			Me.Cleanup()
		End Try

		Return 0

	End Function

	Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
		Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
	End Function



		''' <summary>
		''' Counts orders in the date range using the same joins as the select. It takes the dates
		''' exactly as passed and opens its own read-only connection without the current
		''' transaction.
		''' </summary>
		Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
			connOrdersSelect1 = dsDefault.GetReadOnlyConnection
			OrdersSelect1 = Nothing
			Try
				cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate ", False)

				If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then
					cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
					cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
				End If

				cmOrdersSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
				cmOrdersSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)

				cmOrdersSelect1.ErrorMask = DB_ERROR.DB_NOT_FOUND

				OrdersSelect1 = cmOrdersSelect1.FetchData

				' A NULL count is reported as 0.
				If OrdersSelect1.IsDBNull(0) Then
					m_RecordCount = 0
				Else
					m_RecordCount = OrdersSelect1.GetInt32(0)
				End If
			Finally
				If OrdersSelect1 IsNot Nothing Then OrdersSelect1.Close()
				dsDefault.CloseConnection(connOrdersSelect1)
			End Try

			Return m_RecordCount
		End Function

	''' <summary>
	''' IDataAdapter entry point. The given DataSet is converted to the typed dataset and filled via
	''' the parameter-driven overload, so GetFillParameters must have been called and its values set
	''' first.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IOrderDataDateRangeDataAdapter.Fill

		Me.OrderDataDateRangeSet = TryCast(dataSet, OrderDataDateRangeDataSet)

		If Not OrderDataDateRangeSet Is Nothing Then
			Return Me.Fill(Me.OrderDataDateRangeSet)
		Else
			' Reached for an untyped dataSet. The fresh typed set is filled, and its rows are
			' then merged into dataSet.
			Me.OrderDataDateRangeSet = New OrderDataDateRangeDataSet
		End If

		Dim rowsLoaded As Integer = Me.Fill(Me.OrderDataDateRangeSet)
		dataSet.Merge(Me.OrderDataDateRangeSet)

		Return rowsLoaded

	End Function

	''' <summary>
	''' Paged counterpart of the IDataAdapter Fill, with the same conversion and the same dependence
	''' on the fill parameters.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

		Me.OrderDataDateRangeSet = TryCast(dataSet, OrderDataDateRangeDataSet)

		If Not OrderDataDateRangeSet Is Nothing Then
			Return Me.FillPage(OrderDataDateRangeSet, startRow, maxRows)
		Else
			Me.OrderDataDateRangeSet = New OrderDataDateRangeDataSet
		End If

		Me.FillPage(Me.OrderDataDateRangeSet, startRow, maxRows)
		dataSet.Merge(Me.OrderDataDateRangeSet)

		Return 0

	End Function

	Public Overridable Function Fill(ByVal dataSet As OrderDataDateRangeDataSet) As Integer

		If Not Me.fillDataParameters Is Nothing Then
            ' Parsing goes through the string form of each parameter Value, so a Value that cannot
            ' be parsed as a date throws a FormatException here.
            Return Me.Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()))
		Else
			' Without GetFillParameters having been called there is no date range to use.
			Throw New ArgumentException
		End If

		Return 0

	End Function

	Public Overridable Function FillPage(ByVal dataSet As OrderDataDateRangeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        If Not Me.fillDataParameters Is Nothing Then
            Me.FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), startRow, maxRows)
		Else
			Throw New ArgumentException
		End If

		Return 0

	End Function

    ''' <summary>
    ''' Builds the select for the requested page, runs it, and turns each fetched row into an Orders
    ''' row with computed totals. It expects Initialize to have run and m_dteStartCheckoutDate, m_dteEndCheckoutDate,
    ''' filterString and orderString to be set, as Fill and FillPage do.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        ' Init External Connection
        If (Not daCurrentTransaction Is Nothing) Then
            ' When a transaction is active, the select runs on that transaction's connection so it
            ' can see the transaction's uncommitted rows.
            connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connOrdersSelect2 = dsDefault.GetReadOnlyConnection
        End If

        ' A negative maxRows means no paging; maxRows 0 yields TOP 0 and loads nothing.
        If (maxRows >= 0) Then
            If (startRow = 0) Then
                ' First page: a plain TOP maxRows over the filtered, ordered rows.
                scmdbuf = "SELECT TOP " + _
 maxRows.ToString + _
 "  T1.[OrderID], T1.[OrderAccountID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderNote], T1.[OrderDiscount], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderInactive], T1.[OrderReady], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + _
filterString + _
 " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" + _
orderString + ""

            Else
                ' Later pages: the innermost query takes the first startRow OrderIDs in sort
                ' order. The middle query takes the next maxRows OrderIDs not among them, and the
                ' outer query fetches those orders' columns in the same order. Example: startRow
                ' 20 and maxRows 10 exclude IDs 1–20 of the ordering and keep 21–30.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderNote], T1.[OrderDiscount], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderInactive], T1.[OrderReady], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderID] IN ( SELECT TOP " + _
 maxRows.ToString + _
 " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + _
filterString + _
 " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate AND T1.[OrderID] NOT IN ( SELECT TOP " + _
 startRow.ToString + _
 " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + _
filterString + _
 " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" + _
orderString + ")" + _
orderString + ")" + _
orderString + ""

            End If

        Else
            ' Unpaged query; its column list and order match the paged variants, because the loop
            ' reads columns by position 0 to 18.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderNote], T1.[OrderDiscount], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderInactive], T1.[OrderReady], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + _
filterString + _
 " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" + _
orderString + " "

        End If

        cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)

        ' A command already holding parameters is reused as it is; only its values are refreshed
        ' below.
        If cmOrdersSelect2.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If

        cmOrdersSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
        cmOrdersSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)


        cmOrdersSelect2.ErrorMask = DB_ERROR.DB_NOT_FOUND

        OrdersSelect2 = cmOrdersSelect2.FetchData

        Dim i As Integer = 0

        ' The loop reads the current row before calling Read, so the first row is the one
        ' FetchData leaves current. It stops after maxRows rows or when the reader is exhausted.
        While (cmOrdersSelect2.HasMoreRows AndAlso i <> maxRows)
            m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
            m_OrderAccountID = dsDefault.Db.GetString(OrdersSelect2, 1, m__OrderAccountIDIsNull)
            m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 2, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 3, m__EmployeeLastNameIsNull)
            ' Trailing spaces are removed from the company code before it is stored.
            m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 4, m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyNameIsNull)
            ' Company columns come from a LEFT JOIN, so they are NULL for orders without a
            ' company, and the IsNull flags record that.
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 6, m__CompanyTruckRunNoIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 7, m__OrderNoIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 8, m__OrderedDateIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersSelect2, 9, m__OrderCheckoutDateIsNull)
            m_OrderNote = dsDefault.Db.GetString(OrdersSelect2, 10, m__OrderNoteIsNull)
            m_OrderDiscount = dsDefault.Db.GetDecimal(OrdersSelect2, 11, m__OrderDiscountIsNull)
            m_OrderPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 12, m__OrderPackagedIsNull)
            m_OrderHalfPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 13, m__OrderHalfPackagedIsNull)
            m_OrderInactive = dsDefault.Db.GetBoolean(OrdersSelect2, 14, m__OrderInactiveIsNull)
            m_OrderReady = dsDefault.Db.GetBoolean(OrdersSelect2, 15, m__OrderReadyIsNull)
            m_OrderExported = dsDefault.Db.GetBoolean(OrdersSelect2, 16, m__OrderExportedIsNull)
            m_EmployeeID = dsDefault.Db.GetInt32(OrdersSelect2, 17, m__EmployeeIDIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 18, m__CompanyIDIsNull)

            m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 2, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 3, m__EmployeeLastNameIsNull)
            m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 4, m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyNameIsNull)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 6, m__CompanyTruckRunNoIsNull)

            ' Runs one extra detail query per order row while this reader stays open; it sets
            ' m_OrderTotalCost and m_OrderTotalWeight.
            GetOrderTotalCost(m_OrderID)

            If (Not m__OrderTotalCostIsNull) Then
                ' Discounted total is the cost minus the discount as an absolute amount. Example:
                ' cost 120.50 and discount 20 give 100.50.
                m_OrderTotalCostWithDiscount = m_OrderTotalCost - m_OrderDiscount
            End If

            rowOrders = OrderDataDateRangeSet.Orders.NewOrdersRow

            ' IIf writes DBNull for a column whose IsNull flag is set, so the typed row keeps the
            ' database NULL rather than a default value.
            rowOrders("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
            rowOrders("OrderAccountID") = IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID)
            rowOrders("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
            rowOrders("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)
            rowOrders("CompanyCode") = IIf(m__CompanyCodeIsNull, Convert.DBNull, m_CompanyCode)
            rowOrders("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
            rowOrders("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
            rowOrders("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
            rowOrders("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
            rowOrders("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
            rowOrders("OrderNote") = IIf(m__OrderNoteIsNull, Convert.DBNull, m_OrderNote)
            rowOrders("OrderDiscount") = IIf(m__OrderDiscountIsNull, Convert.DBNull, m_OrderDiscount)
            ' The computed totals are set through typed properties and are never NULL; an order
            ' without detail rows gets 0 for both.
            rowOrders.OrderTotalWeight = m_OrderTotalWeight
            rowOrders.OrderTotalCost = m_OrderTotalCost
            rowOrders.OrderTotalCostWithDiscount = m_OrderTotalCostWithDiscount
            rowOrders("OrderPackaged") = IIf(m__OrderPackagedIsNull, Convert.DBNull, m_OrderPackaged)
            rowOrders("OrderHalfPackaged") = IIf(m__OrderHalfPackagedIsNull, Convert.DBNull, m_OrderHalfPackaged)
            rowOrders("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
            rowOrders("OrderInactive") = IIf(m__OrderInactiveIsNull, Convert.DBNull, m_OrderInactive)
            rowOrders("OrderReady") = IIf(m__OrderReadyIsNull, Convert.DBNull, m_OrderReady)
            rowOrders("OrderExported") = IIf(m__OrderExportedIsNull, Convert.DBNull, m_OrderExported)

            AddRowOrders()

            i += 1

            ' HasMoreRows takes the result of Read, which ends the loop after the last row.
            cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read
        End While

        OrdersSelect2.Close()

        ' Releases the connection, or returns control to the external transaction's connection.
        dsDefault.CloseConnection(connOrdersSelect2)

        Cleanup()
    End Sub

    ''' <summary>
    ''' Sums the cost and weight of one order's detail rows. For a row not weight-based, price is
    ''' quantity × unit price (3 × 4.00 = 12.00). For a weight-based row, price is weight × unit
    ''' price (2.5 × 4.00 = 10.00). The weight column is added to the total weight for every row,
    ''' whatever its flag.
    ''' </summary>
    Protected Sub GetOrderTotalCost(ByVal OrderID As Integer)
        ' Reset for each order, because the totals accumulate with +=.
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0
        ' Uses a separate read-only connection, not the transaction, so it works while the outer
        ' reader still holds its own connection.
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection

        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)

        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmOrdersDetailsSelect1.SetParameter(0, OrderID)

        cmOrdersDetailsSelect1.ErrorMask = DB_ERROR.DB_NOT_FOUND

        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData

        ' Besides HasMoreRows, the loop also checks that the row belongs to the requested order.
        While (cmOrdersDetailsSelect1.HasMoreRows AndAlso OrdersDetailsSelect1.GetInt32(0) = OrderID)

            If Not OrdersDetailsSelect1.GetBoolean(3) Then
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
            Else
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
            End If
            m_OrderTotalCost += m_ItemTotalPrice

            m_OrderTotalWeight += OrdersDetailsSelect1.GetDecimal(2)


            cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read
        End While

        OrdersDetailsSelect1.Close()

        dsDefault.CloseConnection(connOrdersDetailsSelect1)

    End Sub

	''' <summary>
	''' Disposes the shared DataStore; it is reached from executePrivate and from the Finally blocks
	''' of Fill and FillPage.
	''' </summary>
	Protected Sub Cleanup()
		Me.dsDefault.Dispose()
	End Sub

	Private Sub AddRowOrders()

		OrderDataDateRangeSet.Orders.AddOrdersRow(rowOrders)
		' Marks the new row Unchanged, so the dataset does not report loaded orders as pending
		' inserts.
		rowOrders.AcceptChanges()

	End Sub

    ''' <summary>
    ''' Setting a filter stores the raw condition and converts it at once to the SQL fragment used
    ''' by later fills. While unset, filterString is Nothing and concatenates as an empty string.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return filterCondition
        End Get

        Set(ByVal condition As String)
            filterCondition = condition

            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property


    ''' <summary>
    ''' Each value is an index into attributeNames, so both lists must keep the same order and
    ''' length.
    ''' </summary>
    Public Enum Attribute
        OrderID = 0
        OrderAccountID
        EmployeeFirstName
        EmployeeLastName
        CompanyCode
        CompanyName
        CompanyTruckRunNo
        OrderNo
        OrderedDate
        OrderCheckoutDate
        OrderNote
        OrderDiscount
        OrderPackaged
        OrderHalfPackaged
        OrderInactive
        OrderReady
        OrderExported
    End Enum

    ''' <summary>
    ''' Qualified column names used for ORDER BY, using the same T1, T2 and T3 aliases as the select
    ''' queries.
    ''' </summary>
    Private Shared attributeNames() As String = {"T1.[OrderID]", "T1.[OrderAccountID]", "T2.[EmployeeFirstName]", "T2.[EmployeeLastName]", "T3.[CompanyCode]", "T3.[CompanyName]", "T3.[CompanyTruckRunNo]", "T1.[OrderNo]", "T1.[OrderedDate]", "T1.[OrderCheckoutDate]", "T1.[OrderNote]", "T1.[OrderDiscount]", "T1.[OrderPackaged]", "T1.[OrderHalfPackaged]", "T1.[OrderInactive]", "T1.[OrderReady]", "T1.[OrderExported]"}

    ''' <summary>
    ''' One sort key. It resolves its column name once, at construction, from the Attribute value.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = attributeNames(orderAttributeName)
        End Sub

        ''' <summary>
        ''' Sorts ascending when no direction is given.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            OrderAttributeString = attributeNames(orderAttributeName)
        End Sub


    End Class

    ''' <summary>
    ''' Lets callers get the qualified column text for an attribute, for example to write a Filter
    ''' condition.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As OrderDataDateRangeDataAdapter.Attribute) As String
        Return attributeNames(CInt(attribute))
    End Function

    Private Sub Init_order_Orders()
        Me.Order = New ArrayList
    End Sub

    ''' <summary>
    ''' Clears all per-fill state so nothing is carried over from an earlier fill on this instance.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance

        m_dteStartCheckoutDate = Nothing
        m_dteEndCheckoutDate = Nothing
        m_RecordCount = 0
        scmdbuf = ""
        m__OrderIDIsNull = False
        m_OrderID = 0
        m__OrderAccountIDIsNull = False
        m_OrderAccountID = ""
        m__EmployeeFirstNameIsNull = False
        m_EmployeeFirstName = ""
        m__EmployeeLastNameIsNull = False
        m_EmployeeLastName = ""
        m__CompanyCodeIsNull = False
        m_CompanyCode = ""
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__OrderedDateIsNull = False
        m_OrderedDate = Nothing
        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = Nothing
        m__OrderNoteIsNull = False
        m_OrderNote = ""
        m__OrderDiscountIsNull = False
        m_OrderDiscount = 0
        m__OrderPackagedIsNull = False
        m_OrderPackaged = False
        m__OrderHalfPackagedIsNull = False
        m_OrderHalfPackaged = False
        m__OrderInactiveIsNull = False
        m_OrderInactive = False
        m__OrderReadyIsNull = False
        m_OrderReady = False
        m__OrderExportedIsNull = False
        m_OrderExported = False
        m__EmployeeIDIsNull = False
        m_EmployeeID = 0
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m_OrderTotalCostWithDiscount = 0
        m__OrderTotalCostIsNull = False
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0
        m_ItemTotalPrice = 0

        If Transaction Is Nothing Then
            ' Picks up a transaction the calling thread stored in this named data slot, so fills
            ' join it without it being passed in.
            Transaction = System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction"))
        End If

    End Sub

#Region "Define Fields"


    'Class Variables for Filter arguments
    Dim m_dteStartCheckoutDate As DateTime
    ''' <summary>
    ''' Date bounds for the select, set by Fill and FillPage after Initialize clears them.
    ''' </summary>
    Dim m_dteEndCheckoutDate As DateTime

    Private m_RecordCount As Integer
    ''' <summary>
    ''' Text of the most recent select built by executePrivate.
    ''' </summary>
    Dim scmdbuf As String

    'Class Variables for field values
    Dim m__OrderIDIsNull As Boolean
    ''' <summary>
    ''' Per-row buffers. Each value field is paired with an IsNull flag that the Db getters fill and
    ''' the row-building step reads. All working state is kept in instance fields, so two fills on
    ''' one instance must not overlap.
    ''' </summary>
    Private m_OrderID As Integer
    Dim m__OrderAccountIDIsNull As Boolean
    Private m_OrderAccountID As String
    Dim m__EmployeeFirstNameIsNull As Boolean
    Private m_EmployeeFirstName As String
    Dim m__EmployeeLastNameIsNull As Boolean
    Private m_EmployeeLastName As String
    Dim m__CompanyCodeIsNull As Boolean
    Private m_CompanyCode As String
    Dim m__CompanyNameIsNull As Boolean
    Private m_CompanyName As String
    Dim m__CompanyTruckRunNoIsNull As Boolean
    Private m_CompanyTruckRunNo As Integer
    Dim m__OrderNoIsNull As Boolean
    Private m_OrderNo As String
    Dim m__OrderedDateIsNull As Boolean
    Private m_OrderedDate As DateTime
    Dim m__OrderCheckoutDateIsNull As Boolean
    Private m_OrderCheckoutDate As DateTime
    Dim m__OrderNoteIsNull As Boolean
    Private m_OrderNote As String
    Dim m__OrderDiscountIsNull As Boolean
    Private m_OrderDiscount As Decimal
    Dim m__OrderPackagedIsNull As Boolean
    Private m_OrderPackaged As Boolean
    Dim m__OrderHalfPackagedIsNull As Boolean
    Private m_OrderHalfPackaged As Boolean
    Dim m__OrderInactiveIsNull As Boolean
    Private m_OrderInactive As Boolean
    Dim m__OrderReadyIsNull As Boolean
    Private m_OrderReady As Boolean
    Dim m__OrderExportedIsNull As Boolean
    Private m_OrderExported As Boolean
    Dim m__EmployeeIDIsNull As Boolean
    Private m_EmployeeID As Integer
    Dim m__CompanyIDIsNull As Boolean
    Private m_CompanyID As Integer
    Private m_OrderTotalCostWithDiscount As Decimal
    Dim m__OrderTotalCostIsNull As Boolean
    Private m_OrderTotalCost As Decimal
    Private m_OrderTotalWeight As Decimal
    ''' <summary>
    ''' Price of the current detail row inside GetOrderTotalCost.
    ''' </summary>
    Dim m_ItemTotalPrice As Decimal

    'Default DataStore and Connection
    Private dsDefault As DataStore

    'Resource Manager
    Private resourceManager As System.Resources.ResourceManager

    'Define Connection, Command, and DataReader objects

    'ReadOnlyConnection, ReadOnlyCommand and IDataReader for normal select
    Dim connOrdersSelect1 As ReadOnlyConnection
    ''' <summary>
    ''' Objects for the count query in GetInternalRecordCount.
    ''' </summary>
    Dim cmOrdersSelect1 As ReadOnlyCommand
    Dim OrdersSelect1 As IDataReader

    'ReadOnlyConnection, ReadOnlyCommand and IDataReader for normal select
    Dim connOrdersSelect2 As ReadOnlyConnection
    ''' <summary>
    ''' Objects for the main order select in executePrivate.
    ''' </summary>
    Dim cmOrdersSelect2 As ReadOnlyCommand
    Dim OrdersSelect2 As IDataReader

    'ReadOnlyConnection, ReadOnlyCommand and IDataReader for normal select
    Dim connOrdersDetailsSelect1 As ReadOnlyConnection
    ''' <summary>
    ''' Objects for the per-order detail query in GetOrderTotalCost.
    ''' </summary>
    Dim cmOrdersDetailsSelect1 As ReadOnlyCommand
    Dim OrdersDetailsSelect1 As IDataReader

#End Region

End Class

''' <summary>
''' What callers reach on OrderDataDateRangeDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IOrderDataDateRangeDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
