' Loads order detail lines whose item quantity and item weight are both zero, for orders checked
' out within a date range, into the OrdersDetails table of an OrderZeroProductsDataSet. Callers
' may set Filter and Order first, then call Fill or FillPage with the two dates, or with dates
' placed beforehand in the array from GetFillParameters. Each fill resets the per-row buffers in
' Initialize, normalizes the dates, rebuilds the ORDER BY text from Order and hands over to
' executePrivate. executePrivate runs a SELECT joining OrdersDetails, Product, Orders, Employee
' and Company, and copies each wanted reader row into the set as an accepted row. GetRecordCount
' runs the matching COUNT(*) query, and Update throws, so the adapter only reads.
Imports System.Data.SqlClient

Imports Deklarit.Data
Imports Deklarit.Utils

Public Class OrderZeroProductsDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter
	Implements IOrderZeroProductsDataAdapter

	''' <summary>
	''' Target set of the current fill, assigned by every Fill and FillPage entry point and written
	''' to by executePrivate and AddRowOrdersdetails.
	''' </summary>
	Private OrderZeroProductsSet As OrderZeroProductsDataSet
	''' <summary>
	''' When set, executePrivate reads through this transaction's connection. When it is Nothing at
	''' fill time, Initialize tries to load one from a named thread data slot.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction
	''' <summary>
	''' Raw filter text kept for the Filter getter. The SQL text actually used is filterString,
	''' derived in the Filter setter.
	''' </summary>
	Private filterCondition As String
	Private filterString, filterStringCond As String
	''' <summary>
	''' ORDER BY clause built from Order. It is empty until Order holds entries and is rebuilt by
	''' the constructor and by each dated Fill and FillPage.
	''' </summary>
	Private orderString As String
	Private orderArray As ArrayList
    ''' <summary>
    ''' Created on first call to GetFillParameters. The parameterless Fill and FillPage overloads
    ''' read the start and end dates from its two Values.
    ''' </summary>
    Private fillDataParameters() As SqlClient.SqlParameter

	''' <summary>
	''' Row under construction in executePrivate, handed to AddRowOrdersdetails.
	''' </summary>
	Private rowOrdersDetails As OrderZeroProductsDataSet.OrdersDetailsRow
	''' <summary>
	''' Result of the last GetInternalRecordCount query.
	''' </summary>
	Private m_RecordCount As Integer
	Private m_OrderID As Integer
	Private m_CompanyID As Integer
	Private m_ProductID As Integer
	Private m_EmployeeID As Integer
	Private m_ItemQuantity As Decimal
	Private m_OrderItemWeight As Decimal
	Private m_OrderItemQuantity As Decimal
	Private scmdbuf As String
	Private m_dteStartCheckoutDate As Date
	Private m_dteEndCheckoutDate As Date
	Private m_OrderedDate As Date
	Private m_OrderCheckoutDate As Date
	''' <summary>
	''' Each IsNull flag is set by the matching dsDefault.Db getter for the current reader row. It
	''' decides whether DBNull or the buffered m_ value goes into the DataRow.
	''' </summary>
	Private m__OrderIDIsNull As Boolean
	Private m__OrderAccountIDIsNull As Boolean
	Private m__OrderNoIsNull As Boolean
	Private m__OrderedDateIsNull As Boolean
	Private m__OrderCheckoutDateIsNull As Boolean
	Private m__EmployeeFirstNameIsNull As Boolean
	Private m__EmployeeLastNameIsNull As Boolean
	Private m__CompanyIDIsNull As Boolean
	Private m__CompanyNameIsNull As Boolean
	Private m__CompanyTelIsNull As Boolean
	Private m__ProductIDIsNull As Boolean
	Private m__ProductPLUCodeIsNull As Boolean
	Private m__ProductDescriptionIsNull As Boolean
	Private m__ItemQuantityIsNull As Boolean
	Private m__OrderItemTypeIsNull As Boolean
	Private m__OrderItemNoteIsNull As Boolean
	Private m__OrderItemWeightIsNull As Boolean
	Private m__OrderItemQuantityIsNull As Boolean
	Private m__EmployeeIDIsNull As Boolean
	Private m_OrderAccountID As String
	Private m_OrderNo As String
	Private m_EmployeeFirstName As String
	Private m_EmployeeLastName As String
	Private m_CompanyName As String
	Private m_CompanyTel As String
	Private m_ProductPLUCode As String
	Private m_ProductDescription As String
	Private m_OrderItemType As String
	Private m_OrderItemNote As String

	''' <summary>
	''' Data store created once in the constructor with a SQL Server handler and the configured
	''' connection string. Both queries get connections from it, and Cleanup disposes it.
	''' </summary>
	Private dsDefault As DataStore
	Private resourceManager As Resources.ResourceManager
	''' <summary>
	''' Connection, command and reader for the COUNT(*) query in GetInternalRecordCount.
	''' </summary>
	Private connOrdersDetailsSelect1 As ReadOnlyConnection
	Private cmOrdersDetailsSelect1 As ReadOnlyCommand
	Private OrdersDetailsSelect1 As IDataReader
	''' <summary>
	''' Connection, command and reader for the row query in executePrivate.
	''' </summary>
	Private connOrdersDetailsSelect2 As ReadOnlyConnection
	Private cmOrdersDetailsSelect2 As ReadOnlyCommand
	Private OrdersDetailsSelect2 As IDataReader

	Public Sub New()
		MyBase.New()
		dsDefault = New DataStore(new SqlServerHandler(), Configuration.ConnectionString)
		Init_order_Ordersdetails()
		' Order was just set to an empty list, so this yields an empty ORDER BY.
		orderString = GetOrderString(Order)
	End Sub

	''' <summary>
	''' Transaction used by executePrivate. Initialize also fills it from the thread data slot when
	''' it is still Nothing.
	''' </summary>
	Public Property Transaction() As IDbTransaction
	    Get
	        Return daCurrentTransaction
	    End Get
	    Set(value As IDbTransaction)
	        daCurrentTransaction = value
	    End Set
	End Property

	''' <summary>
	''' List of OrderAttribute entries. It is read only when a dated Fill or FillPage rebuilds
	''' orderString, so changes take effect on the next fill.
	''' </summary>
	Public Property Order() As ArrayList
	    Get
	        Return orderArray
	    End Get
	    Set
	        orderArray = value
	    End Set
	End Property

	''' <summary>
	''' One sort key: an Attribute, a direction, and the aliased SQL column found by the attribute's
	''' ordinal in attributeNames.
	''' </summary>
	Public Class OrderAttribute
		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As [Boolean]
		Public OrderAttributeString As [String]
		Public Sub New(attributeName As Attribute, ByVal ascending As [Boolean])
			Me.OrderAttributeName = attributeName
			Me.OrderAttributeAscending = ascending
			' The enum ordinal indexes attributeNames, so Attribute and attributeNames must list
			' columns in the same order.
			Me.OrderAttributeString = OrderZeroProductsDataAdapter.attributeNames(CInt(OrderAttributeName))
		End Sub
		Public Sub New(attributeName As Attribute)
			Me.OrderAttributeName = attributeName
			Me.OrderAttributeAscending = True
			Me.OrderAttributeString = OrderZeroProductsDataAdapter.attributeNames(CInt(OrderAttributeName))
		End Sub
	End Class

	''' <summary>
	''' Builds the ORDER BY text. Example: [OrderNo ascending, OrderedDate descending] gives " ORDER
	''' BY  T3.[OrderNo],  T3.[OrderedDate] DESC". An empty list gives "", and a Nothing list throws
	''' on Count.
	''' </summary>
	Public Shared Function GetOrderString(ListOrder As ArrayList) As [String]
		Dim orderString As [String] = ""
		Dim StringComma As [String] = ""
		If ListOrder.Count > 0 Then StringComma = " ORDER BY "
		' Each element is cast to OrderAttribute, so any other element type raises
		' InvalidCastException here.
		For Each o As OrderAttribute In ListOrder
			If o.OrderAttributeAscending Then
				orderString += StringComma & " " & o.OrderAttributeString
			Else
				orderString += StringComma & " " & o.OrderAttributeString & " DESC"
			End If
			' After the first key, later keys are joined with a comma instead of the ORDER BY
			' keyword.
			StringComma = ", "
		Next
        Return orderString
    End Function

    ''' <summary>
    ''' Reports Passthrough on every read. The setter discards whatever is assigned.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As MissingMappingAction)
		End Set
	End Property

	''' <summary>
	''' Reports Ignore on every read. The setter discards whatever is assigned.
	''' </summary>
	Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As MissingSchemaAction)
		End Set
	End Property

	''' <summary>
	''' Each read returns a new, empty collection, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			Dim mappings As New Common.DataTableMappingCollection()
			Return mappings
		End Get
    End Property

    ''' <summary>
    ''' Returns the data set's existing tables as an array and leaves the schema unchanged.
    ''' schemaType is not used.
    ''' </summary>
    Public Overridable Function FillSchema(dataSet As DataSet, schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim tables() As DataTable

        ' With zero tables this is ReDim to -1, which gives an empty array.
        ReDim tables(dataSet.Tables.Count - 1)
        dataSet.Tables.CopyTo(tables, 0)

        FillSchema = tables
    End Function

    ''' <summary>
    ''' Writing back is not supported. Any call throws InvalidOperationException.
    ''' </summary>
    Public Overridable Function Update(dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function

    ''' <summary>
    ''' Creates the two date parameters once and returns the same array afterwards. Callers set
    ''' their Values here, and the parameterless Fill and FillPage parse those Values. The
    ''' parameters are never bound to a command.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
            Dim dteStartCheckoutDate As New SqlClient.SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
            Dim dteEndCheckoutDate As New SqlClient.SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)

            fillDataParameters = New SqlClient.SqlParameter() { _
                    dteStartCheckoutDate, _
                    dteEndCheckoutDate _
                }
        End If

        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Returns the number of rows this call added to OrdersDetails.
    ''' </summary>
    Public Overloads Overridable Function Fill( _
                ByVal dataSet As OrderZeroProductsDataSet, _
                ByVal dteStartCheckoutDate As Date, _
                ByVal dteEndCheckoutDate As Date _
            ) As Integer

		OrderZeroProductsSet = dataSet
		' Counting before loading excludes rows already in the table. Example: 5 rows before and
		' 12 after returns 7.
		Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
		Initialize()

		' Dates pass through DateTimeUtil.ResetMilliseconds before being stored for executePrivate
		' to bind.
		m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
		m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
		orderString = GetOrderString(Order)
		Try
			' startRow 0 with maxRows -1 means no TOP and no skipping. currentRow never equals -1,
			' so every matching row is read.
			Me.executePrivate(0, -1)
        Finally
			' In Finally, so the data store is disposed even when the query throws.
			Cleanup()
		End Try
		Return dataSet.OrdersDetails.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Loads at most maxRows rows after skipping startRow matching rows, in the current Order. It
    ''' returns 0 rather than a row count.
    ''' </summary>
    Public Overloads Overridable Function FillPage( _
                ByVal dataSet As OrderZeroProductsDataSet, _
                ByVal dteStartCheckoutDate As Date, _
                ByVal dteEndCheckoutDate As Date, _
                ByVal startRow As Integer, _
                ByVal maxRows As Integer _
            ) As Integer

		OrderZeroProductsSet = dataSet
		Initialize()

		m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
		m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
		orderString = GetOrderString(Order)
		Try
            Me.executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

	''' <summary>
	''' Counts the rows a Fill with the same dates and Filter would load. The dates are bound as
	''' given, without the millisecond reset, and the count runs on its own read-only connection,
	''' not on Transaction.
	''' </summary>
	Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date) As Integer
		Return Me.GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
	End Function
	Private Function GetInternalRecordCount( _
                ByVal dteStartCheckoutDate As Date, _
                ByVal dteEndCheckoutDate As Date _
            ) As Integer
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
		' Same joins and conditions as the row query in executePrivate, so the count matches what
		' Fill loads for equal inputs.
		cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0) ", False)
		' Parameters are added only when the command has none, so a command already carrying them
		' keeps them and only gets new values.
		If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
			cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
			cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
		End If
		cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
		cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
		cmOrdersDetailsSelect1.ErrorMask = ErrorMask.FetchNotRequired
		OrdersDetailsSelect1 = Nothing
		Try
		OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
		' Guards a DBNull first column by reporting 0 instead of calling GetInt32.
		If OrdersDetailsSelect1.IsDBNull(0) Then
			m_RecordCount = 0
		Else
			m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
		End If
		Finally
		' Runs even if FetchData fails, so the reader is closed when it exists and the connection
		' always goes back to the store.
		If Not OrdersDetailsSelect1 Is Nothing Then OrdersDetailsSelect1.Close()
		dsDefault.CloseConnection(connOrdersDetailsSelect1)
		End Try
        GetInternalRecordCount = m_RecordCount
    End Function

	''' <summary>
	''' Entry point for IDataAdapter. A typed set is filled directly. Any other set gets a temporary
	''' typed set that is filled and then merged into it. Both paths need dates set through
	''' GetFillParameters.
	''' </summary>
	Public Overloads Overridable Function Fill(ByVal dataSet As [DataSet]) As Integer Implements IDataAdapter.Fill, IOrderZeroProductsDataAdapter.Fill
		OrderZeroProductsSet = TryCast(dataSet, OrderZeroProductsDataSet)

		If Not OrderZeroProductsSet Is Nothing Then
			Return Fill(OrderZeroProductsSet)
		Else
			OrderZeroProductsSet = New OrderZeroProductsDataSet()
			Dim rowsLoaded As Integer = Me.Fill(OrderZeroProductsSet)
			dataSet.Merge(OrderZeroProductsSet)
			Return rowsLoaded
		End If
	End Function

	''' <summary>
	''' Paged form of the untyped Fill, with the same direct-or-merge handling. It returns 0.
	''' </summary>
	Public Overloads Overridable Function FillPage(dataSet As DataSet, startRow As Integer, maxRows As Integer) As Integer
		OrderZeroProductsSet = TryCast(dataSet, OrderZeroProductsDataSet)

        If Not OrderZeroProductsSet Is Nothing Then
            Return FillPage(OrderZeroProductsSet, startRow, maxRows)
        Else
            OrderZeroProductsSet = New OrderZeroProductsDataSet()
            FillPage(OrderZeroProductsSet, startRow, maxRows)
            dataSet.Merge(OrderZeroProductsSet)

            Return 0
        End If
    End Function

	''' <summary>
	''' Needs GetFillParameters to have been called, otherwise ArgumentException. Each Value goes
	''' through ToString and DateTime.Parse, so a Value left as Nothing throws
	''' NullReferenceException, and the text must parse in the current culture.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As OrderZeroProductsDataSet) As Integer
		If Not fillDataParameters Is Nothing Then
			Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()))
		Else
			Throw New ArgumentException
		End If
        Return 0
    End Function

	''' <summary>
	''' Same date source and failure cases as the parameterless typed Fill, but paged.
	''' </summary>
	Public Overridable Overloads Function FillPage(ByVal dataSet As OrderZeroProductsDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		If Not fillDataParameters Is Nothing Then
			FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), startRow, maxRows)
		Else
			Throw New ArgumentException
		End If
        Return 0
	End Function
	
		
    ''' <summary>
    ''' Runs the row query and copies rows into OrderZeroProductsSet. It expects the dates and
    ''' orderString to be set by a Fill or FillPage first. maxRows below 0 means no limit.
    ''' </summary>
    Public Sub executePrivate(startRow As Integer, maxRows As Integer)

		' With a transaction, rows are read on its connection, so the read takes place within that
		' transaction.
		If Not daCurrentTransaction Is Nothing Then
			connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection(), daCurrentTransaction)
        Else
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
        End If

		' Rows are skipped on the client, so TOP must cover the skipped rows too. Example:
		' startRow 20 and maxRows 10 gives TOP 30, skips 20 and keeps 10.
		If maxRows >= 0 Then
			If startRow=0 Then
				scmdbuf = "SELECT TOP " & maxRows.ToString + "  T1.[OrderID], T3.[OrderAccountID], T3.[OrderNo], T3.[OrderedDate], T3.[OrderCheckoutDate], T4.[EmployeeFirstName], T4.[EmployeeLastName], T3.[CompanyID], T5.[CompanyName], T5.[CompanyTel], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemNote], T1.[OrderItemWeight], T1.[OrderItemQuantity], T3.[EmployeeID] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0)" + orderString + ""
            Else
            	scmdbuf = "SELECT TOP " & (startRow + maxRows).ToString + "  T1.[OrderID], T3.[OrderAccountID], T3.[OrderNo], T3.[OrderedDate], T3.[OrderCheckoutDate], T4.[EmployeeFirstName], T4.[EmployeeLastName], T3.[CompanyID], T5.[CompanyName], T5.[CompanyTel], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemNote], T1.[OrderItemWeight], T1.[OrderItemQuantity], T3.[EmployeeID] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0)" + orderString + ""
            End If
        Else
            ' Unpaged form used when maxRows is negative, as Fill does with -1.
            scmdbuf = "SELECT T1.[OrderID], T3.[OrderAccountID], T3.[OrderNo], T3.[OrderedDate], T3.[OrderCheckoutDate], T4.[EmployeeFirstName], T4.[EmployeeLastName], T3.[CompanyID], T5.[CompanyName], T5.[CompanyTel], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemNote], T1.[OrderItemWeight], T1.[OrderItemQuantity], T3.[EmployeeID] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0)" + orderString + " "
        End If
		' filterString and orderString are joined into the SQL text itself. Only the two dates are
		' bound as parameters.
		cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, false)
		If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
		cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
			cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
		End If
		' Binds the normalized dates stored by the calling Fill or FillPage.
		cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
		cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
		cmOrdersDetailsSelect2.ErrorMask = ErrorMask.FetchNotRequired
		' The loops below treat the reader as already on the first row after FetchData, with
		' HasMoreRows telling whether that row exists.
		OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()

		' Each pass moves one row forward. Example: startRow 2 leaves the reader on the third
		' matching row, or stops early if there are fewer rows.
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso (startRow > 0)
			cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
			startRow = startRow - 1
		End While

        Dim currentRow As Integer
		currentRow = 0
		' Stops when rows run out or maxRows rows are copied. maxRows 0 copies none, and -1 is
		' never reached.
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso _
		    (currentRow <> maxRows) 
			' Column ordinals follow the SELECT list. Each getter also sets its IsNull flag by
			' reference.
			m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
			m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderAccountIDIsNull)
			m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderNoIsNull)
			m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderedDateIsNull)
			m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
			m_EmployeeFirstName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__EmployeeFirstNameIsNull)
			m_EmployeeLastName = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__EmployeeLastNameIsNull)
			m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 7, m__CompanyIDIsNull)
			m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__CompanyNameIsNull)
			m_CompanyTel = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__CompanyTelIsNull)
			m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 10, m__ProductIDIsNull)
			m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductPLUCodeIsNull)
			m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 12, m__ProductDescriptionIsNull)
			m_ItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 13, m__ItemQuantityIsNull)
			m_OrderItemType = dsDefault.Db.GetString(OrdersDetailsSelect2, 14, m__OrderItemTypeIsNull)
			m_OrderItemNote = dsDefault.Db.GetString(OrdersDetailsSelect2, 15, m__OrderItemNoteIsNull)
			m_OrderItemWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 16, m__OrderItemWeightIsNull)
			m_OrderItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 17, m__OrderItemQuantityIsNull)
			m_EmployeeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 18, m__EmployeeIDIsNull)
			m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductPLUCodeIsNull)
			m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 12, m__ProductDescriptionIsNull)
			m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderAccountIDIsNull)
			m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderNoIsNull)
			m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderedDateIsNull)
			m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
			m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 7, m__CompanyIDIsNull)
			m_EmployeeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 18, m__EmployeeIDIsNull)
			m_EmployeeFirstName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__EmployeeFirstNameIsNull)
			m_EmployeeLastName = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__EmployeeLastNameIsNull)
			m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__CompanyNameIsNull)
			m_CompanyTel = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__CompanyTelIsNull)

			' Builds a new typed row and fills each column from the buffers, using DBNull where
			' the column was null.
			rowOrdersDetails = OrderZeroProductsSet.OrdersDetails.NewOrdersDetailsRow()
			' IIf evaluates both branches and returns an Object, so the null flag only chooses
			' which value is stored.
			rowOrdersDetails("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
			rowOrdersDetails("OrderAccountID") = IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID)
			rowOrdersDetails("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
			rowOrdersDetails("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
			rowOrdersDetails("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
			rowOrdersDetails("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
			rowOrdersDetails("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)
			rowOrdersDetails("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
			rowOrdersDetails("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
			rowOrdersDetails("CompanyTel") = IIf(m__CompanyTelIsNull, Convert.DBNull, m_CompanyTel)
			rowOrdersDetails("ProductID") = IIf(m__ProductIDIsNull, Convert.DBNull, m_ProductID)
			rowOrdersDetails("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode)
			rowOrdersDetails("ProductDescription") = IIf(m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription)
			rowOrdersDetails("ItemQuantity") = IIf(m__ItemQuantityIsNull, Convert.DBNull, m_ItemQuantity)
			rowOrdersDetails("OrderItemType") = IIf(m__OrderItemTypeIsNull, Convert.DBNull, m_OrderItemType)
			rowOrdersDetails("OrderItemNote") = IIf(m__OrderItemNoteIsNull, Convert.DBNull, m_OrderItemNote)
			rowOrdersDetails("OrderItemWeight") = IIf(m__OrderItemWeightIsNull, Convert.DBNull, m_OrderItemWeight)
			rowOrdersDetails("OrderItemQuantity") = IIf(m__OrderItemQuantityIsNull, Convert.DBNull, m_OrderItemQuantity)
			' Adds the row to the table and marks it accepted.
			Call AddRowOrdersdetails(  )
			currentRow = currentRow + 1

            ' Moves to the next row. A False result ends both the loop and the data.
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
        End While
        ' Closes the reader and returns the connection to the store once the wanted rows are
        ' copied.
        OrdersDetailsSelect2.Close()
		dsDefault.CloseConnection(connOrdersDetailsSelect2)

        Cleanup()
    End Sub

    ''' <summary>
    ''' Disposes the data store created in the constructor.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

	''' <summary>
	''' Adds the row built by executePrivate. AcceptChanges marks it Unchanged, so loaded rows do
	''' not show as pending insertions.
	''' </summary>
	Private Sub AddRowOrdersdetails()
	    OrderZeroProductsSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
	    rowOrdersDetails.AcceptChanges()
	End Sub
	
	''' <summary>
	''' The getter returns the raw text. The setter derives the SQL fragment through
	''' QueryHelper.AddFilterString. That fragment goes right after WHERE, in front of the date
	''' condition, in both queries. While it is Nothing, string concatenation treats it as empty.
	''' </summary>
	Public Property Filter() As String
		Get
			Return filterCondition
		End Get
		Set(Value As String)
			filterCondition = Value
        	filterString = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property
    ''' <summary>
    ''' Starts with no sort keys, so queries carry no ORDER BY until Order is filled.
    ''' </summary>
    Private Sub Init_order_Ordersdetails()
		Order = New ArrayList()
    End Sub

    ''' <summary>
    ''' Sortable columns. Each ordinal indexes attributeNames. EmployeeID is selected but has no
    ''' member here, so Order cannot sort on it.
    ''' </summary>
    Public Enum Attribute
		OrderID
		[OrderAccountID]
		[OrderNo]
		[OrderedDate]
		[OrderCheckoutDate]
		[EmployeeFirstName]
		[EmployeeLastName]
		[CompanyID]
		[CompanyName]
		[CompanyTel]
		[ProductID]
		[ProductPLUCode]
		[ProductDescription]
		[ItemQuantity]
		[OrderItemType]
		[OrderItemNote]
		[OrderItemWeight]
		[OrderItemQuantity]
    End Enum
    ''' <summary>
    ''' Aliased columns matching the query joins: T1 OrdersDetails, T2 Product, T3 Orders, T4
    ''' Employee, T5 Company.
    ''' </summary>
    Private Shared attributeNames As [String]() = New [String]() { _
			"T1.[OrderID]", _
			"T3.[OrderAccountID]", _
			"T3.[OrderNo]", _
			"T3.[OrderedDate]", _
			"T3.[OrderCheckoutDate]", _
			"T4.[EmployeeFirstName]", _
			"T4.[EmployeeLastName]", _
			"T3.[CompanyID]", _
			"T5.[CompanyName]", _
			"T5.[CompanyTel]", _
			"T1.[ProductID]", _
			"T2.[ProductPLUCode]", _
			"T2.[ProductDescription]", _
			"T1.[ItemQuantity]", _
			"T1.[OrderItemType]", _
			"T1.[OrderItemNote]", _
			"T1.[OrderItemWeight]", _
			"T1.[OrderItemQuantity]"}
    ''' <summary>
    ''' Returns the aliased SQL column for an attribute, indexed by its ordinal.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As [String]
        Return attributeNames(attribute)
    End Function

    ''' <summary>
    ''' Resets every row buffer and null flag before a fill. CDate(Nothing) yields the default Date.
    ''' The fill then overwrites the date range right after this call.
    ''' </summary>
    Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance
		m_dteStartCheckoutDate = CDate(Nothing)
		m_dteEndCheckoutDate = CDate(Nothing)
		m_RecordCount = 0
		scmdbuf = ""
		m__OrderIDIsNull = False
		m_OrderID = 0
		m__OrderAccountIDIsNull = False
		m_OrderAccountID = ""
		m__OrderNoIsNull = False
		m_OrderNo = ""
		m__OrderedDateIsNull = False
		m_OrderedDate = CDate(Nothing)
		m__OrderCheckoutDateIsNull = False
		m_OrderCheckoutDate = CDate(Nothing)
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
		m__ProductIDIsNull = False
		m_ProductID = 0
		m__ProductPLUCodeIsNull = False
		m_ProductPLUCode = ""
		m__ProductDescriptionIsNull = False
		m_ProductDescription = ""
		m__ItemQuantityIsNull = False
		m_ItemQuantity = 0
		m__OrderItemTypeIsNull = False
		m_OrderItemType = ""
		m__OrderItemNoteIsNull = False
		m_OrderItemNote = ""
		m__OrderItemWeightIsNull = False
		m_OrderItemWeight = 0
		m__OrderItemQuantityIsNull = False
		m_OrderItemQuantity = 0
		m__EmployeeIDIsNull = False
		m_EmployeeID = 0
		' Picks up a transaction stored in a named thread data slot only when none was assigned,
		' so an explicit Transaction wins.
		If Transaction Is Nothing Then _
			Transaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
    End Sub

End Class

''' <summary>
''' What callers reach on OrderZeroProductsDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IOrderZeroProductsDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Implemented by the adapter's Fill(DataSet), which fills a typed set directly or merges from a
  ''' temporary one. It depends on dates supplied through GetFillParameters.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As [DataSet]) As Integer
#End Region
End Interface
