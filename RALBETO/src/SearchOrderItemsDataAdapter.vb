Imports System
Imports System.Data
Imports System.Collections
Imports Deklarit.Data
Imports Deklarit.Utils


''' <summary>
''' Runs a read-only search over order line items joined to their product, order, employee and
''' optional company, and loads each match as a row of the typed dataset's OrdersDetails table.
''' Callers pass the note text, product code and checkout date range to Fill or FillPage, or set
''' them on the array from GetFillParameters and use the parameterless-search overloads; either way
''' the values land in instance fields that executePrivate binds into its SQL. The Order list and
''' Filter text become ORDER BY and extra WHERE text spliced into every row query. Paging asks for
''' TOP startRow+maxRows rows and skips the first startRow on the reader, while GetRecordCount runs
''' a separate COUNT over the same joins and four conditions.
''' </summary>
Public Class SearchOrderItemsDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter, ISearchOrderItemsDataAdapter
  Private SearchOrderItemsSet As SearchOrderItemsDataSet
  ''' <summary>
  ''' When set, executePrivate reads through a connection bound to this transaction; Initialize
  ''' fills it from the thread's "_Deklarit_Transaction" slot if it is still Nothing.
  ''' </summary>
  Private daCurrentTransaction As IDbTransaction

	Public Property Transaction() As IDbTransaction Implements ISearchOrderItemsDataAdapter.Transaction
		Get
			Return daCurrentTransaction
		End Get

		Set(ByVal Value As IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property

	''' <summary>
	''' Values index attributeNames by position, so this enum and that array must keep the same
	''' order and length; adding a member here without a matching entry there makes OrderAttribute's
	''' constructor fail with an index error.
	''' </summary>
	Enum Attribute
		OrderID
		OrderedDate
		OrderNo
		OrderCheckoutDate
		CompanyName
		EmployeeFirstName
		EmployeeLastName
		OrderNote
		OrderInstructions
		ProductPLUCode
		ItemQuantity
		ProductDescription
		OrderItemType
		OrderItemNote
	End Enum

	''' <summary>
	''' One sort key for the Order list; the SQL column text is looked up once in the constructor,
	''' so OrderAttributeString no longer follows later changes to OrderAttributeName.
	''' </summary>
	Public Class OrderAttribute

		Public Sub New(ByVal attributeName As Attribute, ByVal attributeAscending As Boolean)
			OrderAttributeName = attributeName
			OrderAttributeAscending = attributeAscending
			OrderAttributeString = attributeNames(OrderAttributeName)
		End Sub

		''' <summary>
		''' Defaults to ascending order.
		''' </summary>
		Public Sub New(ByVal attributeName As Attribute)
			Me.New(attributeName, True)
		End Sub

		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String
	End Class

	''' <summary>
	''' The list holds OrderAttribute items; Fill and FillPage rebuild orderString from it on every
	''' call, so changes made after construction take effect on the next fill.
	''' </summary>
	Public Property Order() As ArrayList Implements ISearchOrderItemsDataAdapter.Order
		Get
			Return orderArray
		End Get

		Set(ByVal Value As ArrayList)
			orderArray = Value
		End Set
	End Property

	''' <summary>
	''' Builds the trailing ORDER BY text for the row queries. An empty list gives "", so the query
	''' gets no ORDER BY. For example, OrderNo ascending then OrderCheckoutDate descending gives "
	''' ORDER BY  T3.[OrderNo],  T3.[OrderCheckoutDate] DESC"; the first key gets " ORDER BY " and
	''' every later key ", ".
	''' </summary>
	Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
		Dim OrderString As String = ""
		Dim joinString As String = ""

		If ListOrder.Count > 0 Then
			joinString = " ORDER BY "
		End If

		' Every element must be an OrderAttribute, or the For Each conversion throws.
		For Each o As OrderAttribute In ListOrder
			If o.OrderAttributeAscending Then
				OrderString += joinString + " " + o.OrderAttributeString
			Else
				OrderString += joinString + " " + o.OrderAttributeString + " DESC"
			End If
			joinString = ", "
		Next

		Return OrderString
	End Function

	''' <summary>
	''' Creates the SQL Server DataStore from the configured connection string and starts with an
	''' empty Order list, so orderString starts as "".
	''' </summary>
	Public Sub New()
	  MyBase.New
	  dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
		Init_order_Ordersdetails()
		orderString = GetOrderString(Order)
	
	End Sub

	''' <summary>
	''' The setter discards its value; the getter always reports Passthrough.
	''' </summary>
	Public Property MissingMappingAction() _
		As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
		Get
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As System.Data.MissingMappingAction)
		End Set
	End Property

	''' <summary>
	''' The setter discards its value; the getter always reports Ignore.
	''' </summary>
	Public Property MissingSchemaAction() _
		As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As System.Data.MissingSchemaAction)
		End Set
	End Property

	''' <summary>
	''' Each get returns a new empty collection, and no code here reads table mappings.
	''' </summary>
	Public ReadOnly Property TableMappings() _
		As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
		Get
		  Return New System.Data.Common.DataTableMappingCollection()
		End Get
	End Property

  Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As SchemaType) As DataTable() Implements ISearchOrderItemsDataAdapter.FillSchema, System.Data.IDataAdapter.FillSchema
		Dim resultTables As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}
		dataSet.Tables.CopyTo(resultTables, 0)
		Return resultTables
	End Function

  ''' <summary>
  ''' The adapter only reads; any call to Update throws InvalidOperationException.
  ''' </summary>
  Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
    Throw New InvalidOperationException
  End Function

  ''' <summary>
  ''' The four parameters are created once and cached, in the order search text, product code, start
  ''' date, end date. Callers set their Value properties, and the Fill(dataSet) and
  ''' FillPage(dataSet, startRow, maxRows) overloads read them back by index 0 to 3.
  ''' </summary>
  Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
    If fillDataParameters Is Nothing Then
      Dim strSearchDataParam As SqlClient.SqlParameter = New System.Data.SqlClient.SqlParameter("strSearchData", System.Data.SqlDbType.VarChar)
      Dim strProductCodeParam As SqlClient.SqlParameter = New System.Data.SqlClient.SqlParameter("strProductCode", System.Data.SqlDbType.VarChar)
      Dim dteStartCheckoutDateParam As SqlClient.SqlParameter = New System.Data.SqlClient.SqlParameter("dteStartCheckoutDate", System.Data.SqlDbType.DateTime)
      Dim dteEndCheckoutDateParam As SqlClient.SqlParameter = New System.Data.SqlClient.SqlParameter("dteEndCheckoutDate", System.Data.SqlDbType.DateTime)

      Me.fillDataParameters = New SqlClient.SqlParameter(3) {strSearchDataParam, strProductCodeParam, dteStartCheckoutDateParam, dteEndCheckoutDateParam}
    End If
    Return fillDataParameters
  End Function

  ''' <summary>
  ''' Loads every matching row into dataSet and returns how many it added. Initialize must run before the
  ''' arguments are stored because it resets those same fields to empty values.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As SearchOrderItemsDataSet, ByVal strSearchData As String, ByVal strProductCode As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer Implements ISearchOrderItemsDataAdapter.Fill
    Me.SearchOrderItemsSet = dataSet
    Initialize()
    m_strSearchData = strSearchData
    m_strProductCode = strProductCode
    ' Both dates pass through DateTimeUtil.ResetMilliseconds before they are bound as parameters.
    m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
    m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
	  ' Rebuilt here so the current Order list is used, not the one seen by the constructor.
	  orderString = GetOrderString(Order)
    Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
    Try
      ' A maxRows of -1 never equals the row counter, so the read loop runs to the end of the
      ' results.
      executePrivate(0, -1)
    Finally
      ' Runs even when the query throws, so the DataStore is released on both paths.
      Cleanup
    End Try
    Return dataSet.OrdersDetails.Rows.Count - rowsBefore
  End Function

  ''' <summary>
  ''' Same steps as Fill, but passes startRow and maxRows so only that slice of the sorted results
  ''' is added.
  ''' </summary>
  Public Overridable Function FillPage(ByVal dataSet As SearchOrderItemsDataSet, ByVal strSearchData As String, ByVal strProductCode As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ISearchOrderItemsDataAdapter.FillPage
    Me.SearchOrderItemsSet = dataSet
    Initialize()
    m_strSearchData = strSearchData
    m_strProductCode = strProductCode
    m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
    m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
	  orderString = GetOrderString(Order)
    Try
      executePrivate(startRow, maxRows)
    Finally
      Cleanup
    End Try
    Return 0
  End Function

	''' <summary>
	''' Counts matches for the same four search values and Filter; Order plays no part in the count.
	''' </summary>
	Public Overridable Function GetRecordCount( _
	ByVal strSearchData As String, _
	ByVal strProductCode As String, _
	ByVal dteStartCheckoutDate As DateTime, _
    ByVal dteEndCheckoutDate As DateTime) As Integer
    Return GetInternalRecordCount( _
      strSearchData, _
      strProductCode, _
      dteStartCheckoutDate, _
      dteEndCheckoutDate)
  End Function

  ''' <summary>
  ''' Opens a fresh read-only connection, runs SELECT COUNT(*) over the same joins and four
  ''' conditions, and closes the reader and connection before returning.
  ''' </summary>
  Private Function GetInternalRecordCount(ByVal strSearchData As String, ByVal strProductCode As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
    connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
    OrdersDetailsSelect1 = Nothing
    Try
    Dim scmdbuf As String
    scmdbuf = "SELECT COUNT(*) " + _
    "FROM " + _
    "(((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " + _
    "INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) " + _
    "INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) " + _
    "LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) " + _
    "WHERE " + _
    filterString + " " + _
    "(T1.[OrderItemNote] like '%' + @strSearchData + '%') AND " + _
    "(T2.[ProductPLUCode] like '%' + @strProductCode + '%') AND " + _
    "(T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and " + _
    "T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) " + _
    ""
    cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand(scmdbuf, False)
    ' Parameters are added only when the returned command has none yet; otherwise the existing
    ' ones are reused and just get new values below.
    If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
      cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strSearchData", SqlDbType.VarChar, 500))
      cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strProductCode", SqlDbType.VarChar, 16))
      cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
      cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))

    Else
    End If
    ' The right-trimmed text is padded with '%' up to the parameter size. For example, "abc"
    ' becomes "abc" plus 497 '%', so with the surrounding '%' wildcards the LIKE still matches any
    ' note containing "abc". An empty search becomes all '%' and matches every non-null note.
    m_strSearchDataPattern = StringUtil.PadRight(StringUtil.RTrim(strSearchData), 500, "%")
    m_strProductCodePattern = StringUtil.PadRight(StringUtil.RTrim(strProductCode), 16, "%")
    cmOrdersDetailsSelect1.SetParameter(0, m_strSearchDataPattern)
    cmOrdersDetailsSelect1.SetParameter(1, m_strProductCodePattern)
    cmOrdersDetailsSelect1.SetParameterDateTimeObject(2, dteStartCheckoutDate)
    cmOrdersDetailsSelect1.SetParameterDateTimeObject(3, dteEndCheckoutDate)
    cmOrdersDetailsSelect1.ErrorMask = ErrorMask.DBNull
    OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
    ' A DBNull count is reported as 0.
    If OrdersDetailsSelect1.IsDBNull(0) Then
      m_RecordCount = 0
    Else
      m_RecordCount = OrdersDetailsSelect1.GetInt32(0)

    End If
    Finally
      If Not OrdersDetailsSelect1 Is Nothing Then
        OrdersDetailsSelect1.Close()
      End If
      dsDefault.CloseConnection(connOrdersDetailsSelect1)
    End Try

    Return m_RecordCount
  End Function

  ''' <summary>
  ''' Casts to the typed dataset and fills it from the values stored in the GetFillParameters array.
  ''' </summary>
  Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, ISearchOrderItemsDataAdapter.Fill
    Me.SearchOrderItemsSet = TryCast(dataSet, SearchOrderItemsDataSet)
    If Not (Me.SearchOrderItemsSet Is Nothing) Then
      Return Fill(Me.SearchOrderItemsSet)
    Else
      Me.SearchOrderItemsSet = New SearchOrderItemsDataSet
      Dim rowsLoaded As Integer = Fill(Me.SearchOrderItemsSet)
      dataSet.Merge(Me.SearchOrderItemsSet)

      Return rowsLoaded
    End If
  End Function

  Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
    Me.SearchOrderItemsSet = TryCast(dataSet, SearchOrderItemsDataSet)
    If Not (Me.SearchOrderItemsSet Is Nothing) Then
      Return FillPage(Me.SearchOrderItemsSet, startRow, maxRows)
    Else
      Me.SearchOrderItemsSet = New SearchOrderItemsDataSet
      FillPage(Me.SearchOrderItemsSet, startRow, maxRows)
      dataSet.Merge(Me.SearchOrderItemsSet)

      Return 0
    End If
	End Function

	''' <summary>
	''' Needs GetFillParameters to have been called and its values set; the dates are rebuilt with
	''' DateTime.Parse from each Value's string form. Without the array it throws ArgumentException.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As SearchOrderItemsDataSet) As Integer
		If Not fillDataParameters Is Nothing Then
			Return Fill( _
        dataSet, _
      fillDataParameters(0).Value.ToString(),  _
      fillDataParameters(1).Value.ToString(),  _
        DateTime.Parse(fillDataParameters(2).Value.ToString()),  _
        DateTime.Parse(fillDataParameters(3).Value.ToString()))
		Else
			Throw New System.ArgumentException()
		End If

		Return 0
	End Function

	''' <summary>
	''' Paged form of the stored-parameter fill, with the same preconditions as the Fill overload
	''' above.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As SearchOrderItemsDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		If Not fillDataParameters Is Nothing Then
			FillPage( _
        dataSet, _
		fillDataParameters(0).Value.ToString(),  _
		fillDataParameters(1).Value.ToString(),  _
        DateTime.Parse(fillDataParameters(2).Value.ToString()),  _
        DateTime.Parse(fillDataParameters(3).Value.ToString()), _
          startRow, _
        maxRows)
		Else
			Throw New System.ArgumentException()
		End If

		Return 0
	End Function

	''' <summary>
	''' Builds and runs the row query, skips startRow rows, then copies up to maxRows rows into
	''' SearchOrderItemsSet. Example: startRow 20 and maxRows 10 ask SQL Server for TOP 30, read
	''' past 20, and add the next 10. A negative maxRows selects every row.
	''' </summary>
	Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
		Dim nRowCount As Integer
        ' With a transaction, the read runs on its connection so it can see rows that transaction
        ' has written but not committed.
        If Not Transaction Is Nothing Then
          connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(Transaction.Connection, Transaction)
        Else
          connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
        End If
        If maxRows >= 0 Then
          ' The first page needs only TOP maxRows; later pages must fetch startRow+maxRows rows
          ' because the skipping happens on the reader.
          If startRow = 0 Then
            ' Inner joins drop items whose product, order or employee row is missing, while the
            ' left join to Company keeps orders without a company, giving a null CompanyName.
            ' filterString sits right after WHERE, and orderString is appended after the fixed
            ' conditions.
            scmdbuf = "SELECT TOP " + maxRows.ToString() + _
        "  T1.[OrderID], " + _
        "T3.[OrderedDate], " + _
        "T3.[OrderNo], " + _
        "T3.[OrderCheckoutDate], " + _
        "T5.[CompanyName], " + _
        "T4.[EmployeeFirstName], " + _
        "T4.[EmployeeLastName], " + _
        "T3.[OrderNote], " + _
        "T3.[OrderInstructions], " + _
        "T2.[ProductPLUCode], " + _
        "T1.[ItemQuantity], " + _
        "T2.[ProductDescription], " + _
        "T1.[OrderItemType], " + _
        "T1.[OrderItemNote], T3.[EmployeeID], " + _
        "T3.[CompanyID], T1.[ProductID] " + _
        "FROM " + _
        "(((([OrdersDetails] T1 " + _
        "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) " + _
        "LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + _
        filterString + " " + _
        "(T1.[OrderItemNote] like '%' + @strSearchData + '%') " + _
        "AND (T2.[ProductPLUCode] like '%' + @strProductCode + '%') " + _
        "AND (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate)" + _
        orderString + _
        ""
          Else
            scmdbuf = "SELECT TOP " + (startRow + maxRows).ToString() + _
        "  T1.[OrderID], " + _
        "T3.[OrderedDate], " + _
        "T3.[OrderNo], " + _
        "T3.[OrderCheckoutDate], " + _
        "T5.[CompanyName], " + _
        "T4.[EmployeeFirstName], " + _
        "T4.[EmployeeLastName], " + _
        "T3.[OrderNote], " + _
        "T3.[OrderInstructions], " + _
        "T2.[ProductPLUCode], " + _
        "T1.[ItemQuantity], " + _
        "T2.[ProductDescription], " + _
        "T1.[OrderItemType], " + _
        "T1.[OrderItemNote], T3.[EmployeeID], " + _
        "T3.[CompanyID], T1.[ProductID] " + _
        "FROM " + _
        "(((([OrdersDetails] T1 " + _
        "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) " + _
        "LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + _
        filterString + " " + _
        "(T1.[OrderItemNote] like '%' + @strSearchData + '%') " + _
        "AND (T2.[ProductPLUCode] like '%' + @strProductCode + '%') " + _
        "AND (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate)" + _
        orderString + _
        ""
          End If
        Else
          ' Unpaged form: the same select list, joins, filter and sort without TOP.
          scmdbuf = "SELECT " + _
              "T1.[OrderID], " + _
              "T3.[OrderedDate], " + _
              "T3.[OrderNo], " + _
              "T3.[OrderCheckoutDate], " + _
              "T5.[CompanyName], " + _
              "T4.[EmployeeFirstName], " + _
              "T4.[EmployeeLastName], " + _
              "T3.[OrderNote], " + _
              "T3.[OrderInstructions], " + _
              "T2.[ProductPLUCode], " + _
              "T1.[ItemQuantity], " + _
              "T2.[ProductDescription], " + _
              "T1.[OrderItemType], " + _
              "T1.[OrderItemNote], " + _
              "T3.[EmployeeID], " + _
              "T3.[CompanyID], " + _
              "T1.[ProductID] " + _
            "FROM " + _
            "(((([OrdersDetails] T1 " + _
            "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " + _
            "INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) " + _
            "INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) " + _
            "LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) " + _
            "WHERE " + _
            filterString + " " + _
            "(T1.[OrderItemNote] like '%' + @strSearchData + '%') " + _
            "AND (T2.[ProductPLUCode] like '%' + @strProductCode + '%') " + _
              "AND (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate)" + _
              orderString + _
              " "
        End If
        cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, False)


		' As in the count query, parameters are created only when the command has none yet.
		If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
		  cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strSearchData", SqlDbType.VarChar, 500))
		  cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strProductCode", SqlDbType.VarChar, 16))
		  cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
		  cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))

		Else
		End If
		' Patterns are built from the values Fill stored, padded with '%' up to the 500 and 16
		' character parameter sizes.
		m_strSearchDataPattern = StringUtil.PadRight(StringUtil.RTrim(m_strSearchData), 500, "%")
		m_strProductCodePattern = StringUtil.PadRight(StringUtil.RTrim(m_strProductCode), 16, "%")
		cmOrdersDetailsSelect2.SetParameter(0, m_strSearchDataPattern)
		cmOrdersDetailsSelect2.SetParameter(1, m_strProductCodePattern)
		cmOrdersDetailsSelect2.SetParameterDateTimeObject(2, m_dteStartCheckoutDate)
		cmOrdersDetailsSelect2.SetParameterDateTimeObject(3, m_dteEndCheckoutDate)
		cmOrdersDetailsSelect2.ErrorMask = ErrorMask.DBNull
        OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()

		' Skip the records till startRow is reached
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0
			cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
			startRow -= 1
		End While
		' nRowCount starts at 0, so maxRows 0 adds nothing and a negative maxRows never stops the
		' loop early.
		While cmOrdersDetailsSelect2.HasMoreRows AndAlso nRowCount <> maxRows
            ' Each getter also sets the matching IsNull flag, which decides below whether the
            ' column gets DBNull.
            m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 1, m__OrderedDateIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderNoIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderCheckoutDateIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 4, m__CompanyNameIsNull)
            m_EmployeeFirstName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__EmployeeLastNameIsNull)
            m_OrderNote = dsDefault.Db.GetString(OrdersDetailsSelect2, 7, m__OrderNoteIsNull)
            m_OrderInstructions = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__OrderInstructionsIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__ProductPLUCodeIsNull)
            m_ItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 10, m__ItemQuantityIsNull)
            m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductDescriptionIsNull)
            m_OrderItemType = dsDefault.Db.GetString(OrdersDetailsSelect2, 12, m__OrderItemTypeIsNull)
            m_OrderItemNote = dsDefault.Db.GetString(OrdersDetailsSelect2, 13, m__OrderItemNoteIsNull)
            m_EmployeeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 14, m__EmployeeIDIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 15, m__CompanyIDIsNull)
            m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 16, m__ProductIDIsNull)
      m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__ProductPLUCodeIsNull)
      m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductDescriptionIsNull)
      m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 1, m__OrderedDateIsNull)
      m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderNoIsNull)
      m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderCheckoutDateIsNull)
      m_OrderNote = dsDefault.Db.GetString(OrdersDetailsSelect2, 7, m__OrderNoteIsNull)
      m_OrderInstructions = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__OrderInstructionsIsNull)
      m_EmployeeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 14, m__EmployeeIDIsNull)
      m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 15, m__CompanyIDIsNull)
      m_EmployeeFirstName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__EmployeeFirstNameIsNull)
      m_EmployeeLastName = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__EmployeeLastNameIsNull)
      m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 4, m__CompanyNameIsNull)
      ' Only the fourteen display columns are written to the new row; the three key columns read
      ' above stay in fields.
      rowOrdersDetails = SearchOrderItemsSet.OrdersDetails.NewOrdersDetailsRow
      ' IIf evaluates both branches, which causes no error here because the m_ fields always hold
      ' a value of the right type.
      rowOrdersDetails.Item("OrderID") = IIf(m__OrderIDIsNull, DBNull.Value, m_OrderID)
      rowOrdersDetails.Item("OrderedDate") = IIf(m__OrderedDateIsNull, DBNull.Value, m_OrderedDate)
      rowOrdersDetails.Item("OrderNo") = IIf(m__OrderNoIsNull, DBNull.Value, m_OrderNo)
      rowOrdersDetails.Item("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, DBNull.Value, m_OrderCheckoutDate)
      rowOrdersDetails.Item("CompanyName") = IIf(m__CompanyNameIsNull, DBNull.Value, m_CompanyName)
      rowOrdersDetails.Item("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, DBNull.Value, m_EmployeeFirstName)
      rowOrdersDetails.Item("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, DBNull.Value, m_EmployeeLastName)
      rowOrdersDetails.Item("OrderNote") = IIf(m__OrderNoteIsNull, DBNull.Value, m_OrderNote)
      rowOrdersDetails.Item("OrderInstructions") = IIf(m__OrderInstructionsIsNull, DBNull.Value, m_OrderInstructions)
      rowOrdersDetails.Item("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, DBNull.Value, m_ProductPLUCode)
      rowOrdersDetails.Item("ItemQuantity") = IIf(m__ItemQuantityIsNull, DBNull.Value, m_ItemQuantity)
      rowOrdersDetails.Item("ProductDescription") = IIf(m__ProductDescriptionIsNull, DBNull.Value, m_ProductDescription)
      rowOrdersDetails.Item("OrderItemType") = IIf(m__OrderItemTypeIsNull, DBNull.Value, m_OrderItemType)
      rowOrdersDetails.Item("OrderItemNote") = IIf(m__OrderItemNoteIsNull, DBNull.Value, m_OrderItemNote)
      AddRowOrdersdetails()
			nRowCount += 1
            ' The reader is advanced only after the current row is stored, and the result decides
            ' whether the loop continues.
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
		End While
      OrdersDetailsSelect2.Close()
      dsDefault.CloseConnection(connOrdersDetailsSelect2)
		Cleanup()
	End Sub

	''' <summary>
	''' Disposes the DataStore created in the constructor.
	''' </summary>
	Protected Sub Cleanup()
     dsDefault.Dispose()
	End Sub

	''' <summary>
	''' AcceptChanges marks each loaded row Unchanged, so the filled table shows no pending inserts.
	''' </summary>
	Private Sub AddRowOrdersdetails()
		SearchOrderItemsSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
		rowOrdersDetails.AcceptChanges()
	End Sub

	''' <summary>
	''' The raw condition is kept for the getter, while filterString, built from it by
	''' QueryHelper.AddFilterString, is what the row queries place directly after WHERE. While
	''' Filter is unset, filterString is Nothing and concatenates as empty text.
	''' </summary>
	Public Property Filter() As String Implements ISearchOrderItemsDataAdapter.Filter
		Get
            Return filterCondition
		End Get

		Set(ByVal Value As String)
            filterCondition = Value
            filterString = DeKlarit.Data.QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property

	Private Sub Init_order_Ordersdetails()
		Order = New ArrayList()
		
	End Sub

    ''' <summary>
    ''' Column text used for sorting, indexed by the Attribute enum; the table aliases T1 to T5
    ''' match the FROM clause of the row queries.
    ''' </summary>
    Private Shared attributeNames() As String = { _
    "T1.[OrderID]", _
      "T3.[OrderedDate]", _
      "T3.[OrderNo]", _
      "T3.[OrderCheckoutDate]", _
      "T5.[CompanyName]", _
      "T4.[EmployeeFirstName]", _
      "T4.[EmployeeLastName]", _
      "T3.[OrderNote]", _
      "T3.[OrderInstructions]", _
      "T2.[ProductPLUCode]", _
      "T1.[ItemQuantity]", _
      "T2.[ProductDescription]", _
      "T1.[OrderItemType]", _
      "T1.[OrderItemNote]"}

	''' <summary>
	''' Gives the SQL column text for an attribute, the same text OrderAttribute uses in ORDER BY.
	''' </summary>
	Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
		Return attributeNames(attributeValue)
	End Function

	Private filterCondition As String
	Private filterString As String

    Private filterStringCond As String


	Private orderString As String
	Private orderArray As ArrayList 

	Private connOrdersDetailsSelect1 As  ReadOnlyConnection

  Private dsDefault As DataStore

  ''' <summary>
  ''' Stays Nothing until GetFillParameters runs; the stored-parameter fills reject that state.
  ''' </summary>
  Private fillDataParameters As SqlClient.SqlParameter()

	Private OrdersDetailsSelect1 As IDataReader
  Private cmOrdersDetailsSelect1 As ReadOnlyCommand
  Private connOrdersDetailsSelect2 As  ReadOnlyConnection


  Private OrdersDetailsSelect2 As IDataReader
  Private cmOrdersDetailsSelect2 As ReadOnlyCommand

  ''' <summary>
  ''' Search values from the latest Fill or FillPage call, read by executePrivate when it binds
  ''' parameters.
  ''' </summary>
  Private m_strSearchData As String 
  Private m_strProductCode As String 
  Private m_dteStartCheckoutDate As DateTime 
  Private m_dteEndCheckoutDate As DateTime 
  ''' <summary>
  ''' The '%'-padded LIKE patterns actually bound to the commands.
  ''' </summary>
  Private m_strSearchDataPattern As String 
  Private m_strProductCodePattern As String 

  Private resourceManager As System.Resources.ResourceManager

   ''' <summary>
   ''' Per-row scratch values: executePrivate overwrites them for each record before copying them
   ''' into the new DataRow.
   ''' </summary>
   Private m_RecordCount As Integer
   Private m_OrderID As Integer
   Private m_EmployeeID As Integer
   Private m_CompanyID As Integer
   Private m_ProductID As Integer
   Private m_ItemQuantity As Decimal
   Private scmdbuf As String
   Private m_OrderedDate As DateTime
   Private m_OrderCheckoutDate As DateTime

  ''' <summary>
  ''' Set by each Db getter when its column is DBNull, and turned into DBNull.Value in the row.
  ''' </summary>
  Private m__OrderIDIsNull As Boolean
  Private m__OrderedDateIsNull As Boolean
  Private m__OrderNoIsNull As Boolean
  Private m__OrderCheckoutDateIsNull As Boolean
  Private m__CompanyNameIsNull As Boolean
  Private m__EmployeeFirstNameIsNull As Boolean
  Private m__EmployeeLastNameIsNull As Boolean
  Private m__OrderNoteIsNull As Boolean
  Private m__OrderInstructionsIsNull As Boolean
  Private m__ProductPLUCodeIsNull As Boolean
  Private m__ItemQuantityIsNull As Boolean
  Private m__ProductDescriptionIsNull As Boolean
  Private m__OrderItemTypeIsNull As Boolean
  Private m__OrderItemNoteIsNull As Boolean
  Private m__EmployeeIDIsNull As Boolean
  Private m__CompanyIDIsNull As Boolean
  Private m__ProductIDIsNull As Boolean

   Private m_OrderNo As String
   Private m_CompanyName As String
   Private m_EmployeeFirstName As String
   Private m_EmployeeLastName As String
   Private m_OrderNote As String
  Private m_OrderInstructions As String
  Private m_ProductPLUCode As String
  Private m_ProductDescription As String
  Private m_OrderItemType As String
  Private m_OrderItemNote As String

  Private rowOrdersDetails As SearchOrderItemsDataSet.OrdersDetailsRow

  ''' <summary>
  ''' Resets every search and scratch field before a fill so nothing carries over from an earlier
  ''' call, and picks up an ambient transaction.
  ''' </summary>
  Private Sub Initialize()
    resourceManager = Deklarit.Utils.ResourceManager.Instance
    m_strSearchData = ""
    m_strProductCode = ""
    m_dteStartCheckoutDate = DateTime.MinValue
    m_dteEndCheckoutDate = DateTime.MinValue
    m_strSearchDataPattern = ""
    m_strProductCodePattern = ""
    m_RecordCount = 0
    scmdbuf = ""
    m__OrderIDIsNull = False 
    m_OrderID = 0
    m__OrderedDateIsNull = False 
    m_OrderedDate = DateTime.MinValue
    m__OrderNoIsNull = False 
    m_OrderNo = ""
    m__OrderCheckoutDateIsNull = False 
    m_OrderCheckoutDate = DateTime.MinValue
    m__CompanyNameIsNull = False 
    m_CompanyName = ""
    m__EmployeeFirstNameIsNull = False 
    m_EmployeeFirstName = ""
    m__EmployeeLastNameIsNull = False 
    m_EmployeeLastName = ""
    m__OrderNoteIsNull = False 
    m_OrderNote = ""
    m__OrderInstructionsIsNull = False 
    m_OrderInstructions = ""
    m__ProductPLUCodeIsNull = False 
    m_ProductPLUCode = ""
    m__ItemQuantityIsNull = False 
    m_ItemQuantity = 0
    m__ProductDescriptionIsNull = False 
    m_ProductDescription = ""
    m__OrderItemTypeIsNull = False 
    m_OrderItemType = ""
    m__OrderItemNoteIsNull = False 
    m_OrderItemNote = ""
    m__EmployeeIDIsNull = False 
    m_EmployeeID = 0
    m__CompanyIDIsNull = False 
    m_CompanyID = 0
    m__ProductIDIsNull = False 
    m_ProductID = 0

    ' A transaction already assigned through the property is kept; only when none is set does the
    ' thread's named data slot supply one, which may also be Nothing.
    If Transaction Is Nothing Then
      Transaction = System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction"))
    End If

  End Sub
End Class

''' <summary>
''' What callers reach on SearchOrderItemsDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ISearchOrderItemsDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Property Order() As ArrayList
  Overloads Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As SchemaType) As DataTable()
  Overloads Function Fill(ByVal dataSet As SearchOrderItemsDataSet, ByVal strSearchData As String, ByVal strProductCode As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
  Function FillPage(ByVal dataSet As SearchOrderItemsDataSet, ByVal strSearchData As String, ByVal strProductCode As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Property Filter() As String
#End Region
End Interface
