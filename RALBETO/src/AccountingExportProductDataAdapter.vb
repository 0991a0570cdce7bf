Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter that fills the OrdersDetails table of an AccountingExportProductDataSet with
''' order lines whose order checkout date lies within an inclusive range. Callers may set Order,
''' Filter and Transaction before a fill, and Update always throws.
''' </summary>
Public Class AccountingExportProductDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter, IAccountingExportProductDataAdapter

    ''' <summary>
    ''' Target of the current fill. Every Fill and FillPage overload assigns it before the query
    ''' runs, and executePrivate adds its rows to this dataset's OrdersDetails table.
    ''' </summary>
    Private AccountingExportProductSet As AccountingExportProductDataSet

    ''' <summary>
    ''' When not Nothing, executePrivate reads through this transaction's connection instead of
    ''' opening its own read-only connection. Initialize fills it from a thread data slot while it
    ''' is unset or was itself taken from that slot.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction

    Private daTransactionFromSlot As Boolean

    ''' <summary>
    ''' One ORDER BY term: a column taken from the Attribute enum plus its direction. GetOrderString
    ''' joins a list of these into SQL text.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New( _
            ByVal orderAttributeName As Attribute, _
            ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            ' Resolves the enum value through attributeNames, whose entries follow the enum's
            ' order. A value outside the array's bounds throws IndexOutOfRangeException here.
            Me.OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub

        ''' <summary>
        ''' When no direction is given, the order is ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.New(orderAttributeName, True)
        End Sub
    End Class

    ''' <summary>
    ''' Raw filter text as set through Filter. filterString holds the form that is placed into the
    ''' WHERE clause.
    ''' </summary>
    Private filterCondition As String

    ''' <summary>
    ''' Built from filterCondition by QueryHelper.AddFilterString. It is placed between WHERE and
    ''' the checkout-date predicate in all three SELECT variants of executePrivate. Until Filter is
    ''' set it is Nothing, and String concatenation then adds no text.
    ''' </summary>
    Private filterString As String

    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY fragment appended after the date predicate. It is rebuilt from Order at the start
    ''' of every dated Fill and FillPage, so changes to Order take effect on the next fill.
    ''' </summary>
    Private orderString As String

    ''' <summary>
    ''' List of OrderAttribute items. It is read only when a fill builds its ORDER BY text.
    ''' </summary>
    Private orderArray As ArrayList

    ''' <summary>
    ''' Starts with an empty ordering list, so the first orderString is empty and the query has no
    ''' ORDER BY.
    ''' </summary>
    Public Sub New()
        Init_order_Ordersdetails()
        orderString = GetOrderString(Order)
    End Sub

    ''' <summary>
    ''' Set this before filling to read inside an existing transaction. A value found in the thread
    ''' slot by Initialize is read again from the slot on each later fill.
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal value As IDbTransaction)
            daCurrentTransaction = value
            daTransactionFromSlot = False
        End Set
    End Property

    ''' <summary>
    ''' Every element must be an OrderAttribute, or the loop in GetOrderString throws
    ''' InvalidCastException when the next fill builds its ORDER BY.
    ''' </summary>
    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal value As ArrayList)
            orderArray = value
        End Set
    End Property

    ''' <summary>
    ''' Return an ORDER BY fragment as a String for a given ArrayList
    ''' containing the ordering specification.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        ' The result starts with a leading space so it can be appended directly after the date
        ' predicate. For example, [OrderNo ascending, OrderedDate descending] yields " ORDER BY
        ' T4.[OrderNo],  T4.[OrderedDate] DESC".
        Dim result As String
        Dim separator As String
        Dim attr As OrderAttribute

        result = ""
        separator = ""

        ' The keyword is emitted only when there is at least one term. An empty list returns "",
        ' so nothing is added to the query. A Nothing list throws NullReferenceException at the
        ' Count check.
        If ListOrder.Count > 0 Then
            separator = " ORDER BY "
        End If

        ' The loop variable is typed OrderAttribute, so each element is cast as it is read.
        For Each attr In ListOrder
            If attr.OrderAttributeAscending Then
                result = result & separator & " " & attr.OrderAttributeString
            Else
                result = result & separator & " " & attr.OrderAttributeString & " DESC"
            End If

            ' Only the first term is preceded by ORDER BY. Every later term is preceded by a
            ' comma, which produces the comma-separated list shown above.
            separator = ", "
        Next

        Return result
    End Function

#Region " IDataAdapter methods "


    ' ---------------------------------------------------------------------
    ' Property MissingMappingAction
    ' ---------------------------------------------------------------------

    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            ' Always reports Passthrough, and the setter discards its value, so this setting
            ' cannot be changed.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    ' ---------------------------------------------------------------------
    ' Property MissingSchemaAction
    ' ---------------------------------------------------------------------

    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            ' Always reports Ignore, and assignments are discarded as with MissingMappingAction.
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    ' ---------------------------------------------------------------------
    ' Property TableMappings
    ' ---------------------------------------------------------------------

    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            ' A new, empty collection is built on every call. Mappings added to it are not kept
            ' and play no part in any fill.
            Return New System.Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ' ---------------------------------------------------------------------
    ' Function FillSchema()
    ' ---------------------------------------------------------------------

    Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        ' Reads no schema from the database and ignores schemaType. It works only with the tables
        ' already present in dataSet.
        Dim result(dataSet.Tables.Count - 1) As DataTable

        dataSet.Tables.CopyTo(result, 0)

        Return result
    End Function

    ' ---------------------------------------------------------------------
    ' GetFillParameters()
    ' ---------------------------------------------------------------------

    Private fillDataParameters() As System.Data.SqlClient.SqlParameter

    ' ---------------------------------------------------------------------
    ' Function Update()
    ' ---------------------------------------------------------------------

    Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        ' The adapter cannot write a dataset back, so every call fails with
        ' InvalidOperationException.
        Throw New InvalidOperationException()
    End Function

    ''' <summary>
    ''' Creates the two DateTime parameters on the first call and returns the same array afterwards.
    ''' Callers set each parameter's Value, and the Fill and FillPage overloads that take no dates
    ''' then parse those values as the range.
    ''' </summary>
    Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        ' Until this method has run once, fillDataParameters stays Nothing, and the dateless Fill
        ' and FillPage overloads throw ArgumentException.
        If fillDataParameters Is Nothing Then
            Dim dteStartCheckoutDate As System.Data.SqlClient.SqlParameter = New System.Data.SqlClient.SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
            Dim dteEndCheckoutDate As System.Data.SqlClient.SqlParameter = New System.Data.SqlClient.SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)

            fillDataParameters = New System.Data.SqlClient.SqlParameter() { _
              dteStartCheckoutDate, _
              dteEndCheckoutDate _
              }
        End If

        GetFillParameters = fillDataParameters
    End Function

    ''' <summary>
    ''' Sequence: store the target dataset, reset the per-row fields, set the date bounds, rebuild
    ''' orderString, then read every matching row. The return value is the number of
    ''' rows added.
    ''' </summary>
    Overridable Overloads Function Fill(ByVal dataSet As AccountingExportProductDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
        AccountingExportProductSet = dataSet

        ' Populate unchanged fields from DBMS
        Initialize()

        ' Must come after Initialize, which clears m_dteStartCheckoutDate and m_dteEndCheckoutDate. executePrivate takes
        ' its bounds from these fields, not from the arguments.
        m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)

        ' Rebuilt here so that Order changes made after construction are used.
        orderString = GetOrderString(Order)

        ' The Finally makes Cleanup dispose dsDefault even when the query throws. On success
        ' executePrivate has already called Cleanup, so it runs twice.
        Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
        Try
            ' startRow 0 and maxRows -1 select the unpaged path: no TOP clause, no rows skipped,
            ' and a read loop whose counter never equals -1.
            executePrivate(0, -1)
        Finally
            Cleanup()
        End Try
        Return dataSet.OrdersDetails.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Same sequence as the dated Fill, except the paging values are passed through. executePrivate
    ''' skips startRow rows and then adds at most maxRows rows.
    ''' </summary>
    Overridable Overloads Function FillPage(ByVal dataSet As AccountingExportProductDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, _
      ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        AccountingExportProductSet = dataSet

        ' Populate unchanged fields from DBMS
        Initialize()

        m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)

        orderString = GetOrderString(Order)

        Try
            ' Example: startRow 20 and maxRows 10 run SELECT TOP 30, discard the first 20 rows and
            ' add the next 10. Return value is always 0.
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Uses the same joins, date range and Filter as the fills but not the paging values, so the
    ''' count matches the number of rows an unpaged fill adds.
    ''' </summary>
    Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
    End Function

    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer

        ' Always opens its own read-only connection from dsDefault, even when Transaction is set.
        ' The dates are sent as given, without the ResetMilliseconds step the fills apply.
        connOrdersDetailsSelect1 = _
              dsDefault.GetReadOnlyConnection()

        OrdersDetailsSelect1 = Nothing
        Try
        cmOrdersDetailsSelect1 = _
          connOrdersDetailsSelect1.GetCommand( _
            "SELECT COUNT(*) FROM " + _
            "(((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) " + _
            "WHERE " + filterString + " T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate ", _
            False)

        ' The two parameters are added only when the command has none, so they are never added
        ' twice. They are then set by position: 0 is the start bound and 1 is the end bound,
        ' matching the order in which they were added.
        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add _
              (New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add _
              (New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)

        cmOrdersDetailsSelect1.ErrorMask = ErrorMask.NoRowsAllowed

        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()

        ' COUNT(*) returns a single row. A DBNull there is reported as 0.
        If OrdersDetailsSelect1.IsDBNull(0) Then
            m_RecordCount = 0
        Else
            m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
        End If

        ' The reader and connection are closed here, but dsDefault is not disposed, unlike after a
        ' fill.
        Finally
            If Not (OrdersDetailsSelect1 Is Nothing) Then
                OrdersDetailsSelect1.Close()
            End If
            dsDefault.CloseConnection(connOrdersDetailsSelect1)
        End Try

        Return m_RecordCount
    End Function

#End Region

    ' ---------------------------------------------------------------------
    ' datastore links to the DBMS.
    ' ---------------------------------------------------------------------

    Private dsDefault As New DataStore(New SqlServerHandler, Configuration.ConnectionString)

    ' ---------------------------------------------------------------------
    ' The default resource manager.
    ' ---------------------------------------------------------------------

    Private resourceManager As System.Resources.ResourceManager

    ' ---------------------------------------------------------------------
    ' Used for all data manipulation operations.
    ' ---------------------------------------------------------------------

    Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Fill
        AccountingExportProductSet = TryCast(dataSet, AccountingExportProductDataSet)

        If Not (AccountingExportProductSet Is Nothing) Then
            Return Fill(AccountingExportProductSet)
        Else
            If dataSet Is Nothing Then
                Throw New ArgumentNullException("dataSet")
            End If
            AccountingExportProductSet = New AccountingExportProductDataSet()
            Dim rowsAdded As Integer = Fill(AccountingExportProductSet)
            dataSet.Merge(AccountingExportProductSet)
            Return rowsAdded

        End If
    End Function

    Private Function IAccountingExportProductDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IAccountingExportProductDataAdapter.Fill
        Return Fill(dataSet)
    End Function

    Public Overridable Overloads Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        AccountingExportProductSet = TryCast(dataSet, AccountingExportProductDataSet)

        If Not (AccountingExportProductSet Is Nothing) Then
            Return FillPage(AccountingExportProductSet, startRow, maxRows)
        Else
            If dataSet Is Nothing Then
                Throw New ArgumentNullException("dataSet")
            End If
            AccountingExportProductSet = New AccountingExportProductDataSet()
            FillPage(AccountingExportProductSet, startRow, maxRows)
            dataSet.Merge(AccountingExportProductSet)
            Return 0

        End If
    End Function

    '------------------------------------------------------------------------------------------------------
    Public Overridable Overloads Function Fill(ByVal dataSet As AccountingExportProductDataSet) As Integer

        'Sync with data parameters if necessary (useful for Preview mode)
        If Not (fillDataParameters Is Nothing) Then

            Return Me.Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString), DateTime.Parse(fillDataParameters(1).Value.ToString))

        Else

            Throw New System.ArgumentException

        End If

        Return 0

    End Function

    Public Overridable Overloads Function FillPage(ByVal dataSet As AccountingExportProductDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        'Sync with data parameters if necessary (useful for Preview mode)
        If Not (fillDataParameters Is Nothing) Then

            Me.FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString), DateTime.Parse(fillDataParameters(1).Value.ToString), startRow, maxRows)

        Else

            Throw New System.ArgumentException

        End If
        Return 0

    End Function

    ''' <summary>
    ''' Connection, command and reader of the row query in executePrivate. They are kept in fields
    ''' and closed at the end of that method.
    ''' </summary>
    Dim connOrdersDetailsSelect2 As ReadOnlyConnection
    Dim cmOrdersDetailsSelect2 As ReadOnlyCommand
    Dim OrdersDetailsSelect2 As System.Data.IDataReader

    ''' <summary>
    ''' Row being built for the current record. AddRowOrdersdetails adds it to the target table.
    ''' </summary>
    Dim rowOrdersDetails As AccountingExportProductDataSet.OrdersDetailsRow

    ''' <summary>
    ''' Builds the SELECT from filterString, orderString and the paging values, and runs it with
    ''' m_dteStartCheckoutDate and m_dteEndCheckoutDate as bounds. It skips startRow rows, then copies rows until maxRows
    ''' rows have been added or the reader is exhausted. Because it is Public, calling it directly
    ''' bypasses the setup done by the Fill overloads, including setting the target dataset.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        Dim loadedCount As Integer
        ' Reuses the transaction's connection so the read sees that transaction's uncommitted
        ' work; otherwise it opens a separate read-only connection.
        If Not (daCurrentTransaction Is Nothing) Then
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connOrdersDetailsSelect2 = _
                  dsDefault.GetReadOnlyConnection()

        End If
        ' A negative maxRows means unpaged: the SELECT has no TOP clause, and the read loop's
        ' limit never matches.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' The column order fixes the ordinals read in the loop below (0 = T1.[OrderID] …
                ' 18 = T1.[ItemUnitPrice]). All three SELECT variants must list the same columns
                ' in the same order.
                scmdbuf = "SELECT TOP " + maxRows.ToString + "  " + _
                  "T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], " + _
                  "T5.[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], " + _
                  "T3.[SpecieDescription], " + _
                  "T2.[ProductPLUCode], T2.[ProductDescription], " + _
                  "T1.[OrderItemWeight], " + _
                  "T1.[OrderItemQuantity], " + _
                  "T2.[ProductWeightBased], " + _
                  "T4.[CompanyID], T1.[ProductID], " + _
                  "T2.[SpecieCode], " + _
                  "T1.[OrderItemWeightBased], " + _
                  "T1.[ItemUnitPrice] " + _
                  "FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " + _
                  filterString + " T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate" + orderString + _
                  ""
            Else
                ' The query has no offset clause, so TOP must cover the skipped rows as well as
                ' the page. For startRow 40 and maxRows 20 it requests TOP 60, and the skip loop
                ' discards the first 40. Without any Order terms the query has no ORDER BY, so
                ' which rows land on a page is up to the database.
                scmdbuf = "SELECT TOP " + (startRow + maxRows).ToString + "  " + _
                  "T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], " + _
                  "T5.[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], " + _
                  "T3.[SpecieDescription], " + _
                  "T2.[ProductPLUCode], T2.[ProductDescription], " + _
                  "T1.[OrderItemWeight], " + _
                  "T1.[OrderItemQuantity], " + _
                  "T2.[ProductWeightBased], " + _
                  "T4.[CompanyID], T1.[ProductID], " + _
                  "T2.[SpecieCode], " + _
                  "T1.[OrderItemWeightBased], " + _
                  "T1.[ItemUnitPrice] " + _
                  "FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " + _
                  filterString + " T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate" + orderString + _
                  ""
            End If
        Else
            ' Unpaged variant: same columns, joins and predicate, with no TOP clause.
            scmdbuf = "SELECT " + _
              "T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], " + _
              "T5.[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], " + _
              "T3.[SpecieDescription], " + _
              "T2.[ProductPLUCode], T2.[ProductDescription], " + _
              "T1.[OrderItemWeight], " + _
              "T1.[OrderItemQuantity], " + _
              "T2.[ProductWeightBased], " + _
              "T4.[CompanyID], T1.[ProductID], " + _
              "T2.[SpecieCode], " + _
              "T1.[OrderItemWeightBased], " + _
              "T1.[ItemUnitPrice] " + _
              "FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " + _
              filterString + " T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate" + orderString + " "
        End If

        cmOrdersDetailsSelect2 = _
          connOrdersDetailsSelect2.GetCommand( _
            scmdbuf, False)

        ' Same guard as the count query: parameters are added only when missing and then set by
        ' position.
        If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add _
              (New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add _
              (New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        ' These bounds are whatever the dated Fill or FillPage stored. After Initialize alone,
        ' both are Nothing, which for DateTime is DateTime.MinValue.
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)

        cmOrdersDetailsSelect2.ErrorMask = ErrorMask.NoRowsAllowed

        OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()

        ' Skip loop. It advances past startRow rows without building any dataset rows. Each Read
        ' result is written back to HasMoreRows, so both loops stop when the reader runs out.
        While cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
            startRow = startRow - 1
        End While

        loadedCount = 0

        ' loadedCount <> maxRows stops the loop once maxRows rows have been added. With maxRows -1 the
        ' condition never fails, so every remaining row is copied.
        While cmOrdersDetailsSelect2.HasMoreRows AndAlso loadedCount <> maxRows
            ' Each getter reads the column at the given ordinal and receives the matching IsNull
            ' flag. The flags later decide whether DBNull is written into the dataset row.
            m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderNoIsNull)
            m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderAccountIDIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderedDateIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__CompanyNameIsNull)
            ' Trailing spaces are removed from CompanyCode before it is stored.
            m_CompanyCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 7, m__CompanyTruckRunNoIsNull)
            m_SpecieDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__SpecieDescriptionIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 10, m__ProductDescriptionIsNull)
            m_OrderItemWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 11, m__OrderItemWeightIsNull)
            m_OrderItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 12, m__OrderItemQuantityIsNull)
            m_ProductWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 13, m__ProductWeightBasedIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 14, m__CompanyIDIsNull)
            m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 15, m__ProductIDIsNull)
            m_SpecieCode = dsDefault.Db.GetInt16(OrdersDetailsSelect2, 16, m__SpecieCodeIsNull)
            m_OrderItemWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 17, m__OrderItemWeightBasedIsNull)
            m_ItemUnitPrice = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 18, m__ItemUnitPriceIsNull)

            m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 10, m__ProductDescriptionIsNull)
            m_ProductWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 13, m__ProductWeightBasedIsNull)
            m_SpecieCode = dsDefault.Db.GetInt16(OrdersDetailsSelect2, 16, m__SpecieCodeIsNull)
            m_SpecieDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__SpecieDescriptionIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderNoIsNull)
            m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderAccountIDIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderedDateIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 14, m__CompanyIDIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__CompanyNameIsNull)
            m_CompanyCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 7, m__CompanyTruckRunNoIsNull)
            ' The line total uses the line's own OrderItemWeightBased flag, not the product's
            ' ProductWeightBased. Quantity 3 at a unit price of 2.50 gives 7.50; a weight-based
            ' line with weight 1.2 at 10.00 gives 12.00.
            If m_OrderItemWeightBased = False Then
                m_ItemTotalPrice = m_OrderItemQuantity * m_ItemUnitPrice
            Else
                m_ItemTotalPrice = m_OrderItemWeight * m_ItemUnitPrice
            End If

            ' NewOrdersDetailsRow creates a row with the table's schema. The row is not in the
            ' table until AddRowOrdersdetails adds it.
            rowOrdersDetails = AccountingExportProductSet.OrdersDetails.NewOrdersDetailsRow

            ' IIf evaluates both branches, but only the one chosen by the IsNull flag is stored:
            ' DBNull for a null column, the read value otherwise.
            rowOrdersDetails("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
            rowOrdersDetails("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
            rowOrdersDetails("OrderAccountID") = IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID)
            rowOrdersDetails("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
            rowOrdersDetails("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
            rowOrdersDetails("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
            rowOrdersDetails("CompanyCode") = IIf(m__CompanyCodeIsNull, Convert.DBNull, m_CompanyCode)
            rowOrdersDetails("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
            rowOrdersDetails("SpecieDescription") = IIf(m__SpecieDescriptionIsNull, Convert.DBNull, m_SpecieDescription)
            rowOrdersDetails("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode)
            rowOrdersDetails("ProductDescription") = IIf(m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription)

            ' ItemTotalPrice has no query column behind it. It is always set from the computed
            ' total, with no null check.
            rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
            rowOrdersDetails("OrderItemWeight") = IIf(m__OrderItemWeightIsNull, Convert.DBNull, m_OrderItemWeight)
            rowOrdersDetails("OrderItemQuantity") = IIf(m__OrderItemQuantityIsNull, Convert.DBNull, m_OrderItemQuantity)
            rowOrdersDetails("ProductWeightBased") = IIf(m__ProductWeightBasedIsNull, Convert.DBNull, m_ProductWeightBased)
            rowOrdersDetails("SpecieDescription") = IIf(m__SpecieDescriptionIsNull, Convert.DBNull, m_SpecieDescription)

            ' The row must be fully populated before it is added, because AcceptChanges is called
            ' right after.
            AddRowOrdersdetails()

            ' loadedCount counts only added rows, not skipped ones, so the limit applies to the page
            ' alone.
            loadedCount = loadedCount + 1
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
        End While
        ' Closes the reader and connection once both loops end. The calling Fill or FillPage then
        ' runs Cleanup again in its Finally.
        OrdersDetailsSelect2.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect2)
        Cleanup()
    End Sub

    ' ---------------------------------------------------------------------
    ' datareaders.
    ' ---------------------------------------------------------------------

    Dim connOrdersDetailsSelect1 As ReadOnlyConnection
    ''' <summary>
    ''' Command and reader used only by GetInternalRecordCount.
    ''' </summary>
    Dim cmOrdersDetailsSelect1 As ReadOnlyCommand
    Dim OrdersDetailsSelect1 As System.Data.IDataReader

    ' ---------------------------------------------------------------------
    ' Releases all resources used by the dataset adapter.
    ' ---------------------------------------------------------------------

    Protected Sub Cleanup()
        ' Disposes the shared DataStore. It is called at the end of executePrivate and again in
        ' the Finally of each dated Fill and FillPage.
        dsDefault.Dispose()
    End Sub

    ' ---------------------------------------------------------------------
    ' Editing variables.
    ' ---------------------------------------------------------------------

    Private m_SpecieCode As [Int16]
    ''' <summary>
    ''' Result of the last GetInternalRecordCount. Initialize resets it to 0.
    ''' </summary>
    Private m_RecordCount As Int32
    Private m_OrderID As Int32
    Private m_CompanyTruckRunNo As Int32
    Private m_CompanyID As Int32
    Private m_ProductID As Int32
    Private m_OrderItemWeight As [Decimal]
    Private m_OrderItemQuantity As [Decimal]
    Private m_ItemUnitPrice As [Decimal]
    ''' <summary>
    ''' Computed for each row in executePrivate from quantity or weight times unit price.
    ''' </summary>
    Private m_ItemTotalPrice As [Decimal]

    ''' <summary>
    ''' SELECT text built by executePrivate for the current fill.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' Date bounds for executePrivate. The dated Fill and FillPage set them after Initialize has
    ''' cleared them.
    ''' </summary>
    Private m_dteStartCheckoutDate As DateTime
    Private m_dteEndCheckoutDate As DateTime

    Private m_OrderedDate As DateTime
    Private m_OrderCheckoutDate As DateTime
    ''' <summary>
    ''' The IsNull flags below pair with the m_ fields of the same name. They are set per row by the
    ''' getters and reset to False by Initialize.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean
    Private m__OrderNoIsNull As Boolean
    Private m__OrderAccountIDIsNull As Boolean
    Private m__OrderedDateIsNull As Boolean
    Private m__OrderCheckoutDateIsNull As Boolean
    Private m__CompanyNameIsNull As Boolean
    Private m__CompanyCodeIsNull As Boolean
    Private m__CompanyTruckRunNoIsNull As Boolean
    Private m__SpecieDescriptionIsNull As Boolean
    Private m__ProductPLUCodeIsNull As Boolean
    Private m__ProductDescriptionIsNull As Boolean
    Private m__OrderItemWeightIsNull As Boolean
    Private m__OrderItemQuantityIsNull As Boolean
    Private m__ProductWeightBasedIsNull As Boolean
    Private m_ProductWeightBased As Boolean
    Private m__CompanyIDIsNull As Boolean
    Private m__ProductIDIsNull As Boolean
    Private m__SpecieCodeIsNull As Boolean
    Private m__OrderItemWeightBasedIsNull As Boolean
    Private m_OrderItemWeightBased As Boolean
    Private m__ItemUnitPriceIsNull As Boolean
    Private m_OrderNo As String
    Private m_OrderAccountID As String
    Private m_CompanyName As String
    Private m_CompanyCode As String
    Private m_SpecieDescription As String
    Private m_ProductPLUCode As String
    Private m_ProductDescription As String

    Private Sub AddRowOrdersdetails()
        ' Calling AcceptChanges right after adding leaves the row in the Unchanged state rather
        ' than Added, so the dataset shows no pending inserts after a fill.
        AccountingExportProductSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        rowOrdersDetails.AcceptChanges()
    End Sub

    ' ---------------------------------------------------------------------
    ' Properties.
    ' ---------------------------------------------------------------------
    Public Property Filter() As String
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            ' The raw text is stored and filterString is rebuilt immediately. The result is used
            ' by every later fill, but never by GetRecordCount.
            Me.filterCondition = Value
            filterString = Deklarit.Data.QueryHelper.AddFilterString(Me.filterCondition)
        End Set
    End Property


    Private Sub Init_order_Ordersdetails()
        ' Called from the constructor. It gives Order a new, empty list, so any previous ordering
        ' is dropped.
        Order = New ArrayList()
    End Sub

#Region " Attributes Enumeration "

    ''' <summary>
    ''' Columns available for ordering. Each value indexes attributeNames, so the enum and the array
    ''' must keep the same order and length. ItemTotalPrice, CompanyID, ProductID and SpecieCode are
    ''' not listed, so they cannot be sorted on.
    ''' </summary>
    Public Enum Attribute
        OrderID
        OrderNo
        OrderAccountID
        OrderedDate
        OrderCheckoutDate
        CompanyName
        CompanyCode
        CompanyTruckRunNo
        SpecieDescription
        ProductPLUCode
        ProductDescription
        OrderItemWeight
        OrderItemQuantity
        ProductWeightBased
    End Enum

#End Region

    ''' <summary>
    ''' Column names carry the aliases T1 to T5 used in executePrivate's FROM clause, so each one
    ''' can be placed directly into its ORDER BY.
    ''' </summary>
    Private Shared attributeNames() As String = _
      { _
      "T1.[OrderID]", _
      "T4.[OrderNo]", _
      "T4.[OrderAccountID]", _
      "T4.[OrderedDate]", _
      "T4.[OrderCheckoutDate]", _
      "T5.[CompanyName]", _
      "T5.[CompanyCode]", _
      "T5.[CompanyTruckRunNo]", _
      "T3.[SpecieDescription]", _
      "T2.[ProductPLUCode]", _
      "T2.[ProductDescription]", _
      "T1.[OrderItemWeight]", _
      "T1.[OrderItemQuantity]", _
      "T2.[ProductWeightBased]" _
    }

    ''' <summary>
    ''' Returns the same aliased column that OrderAttribute stores. An out-of-range value throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return attributeNames(attribute)
    End Function

    ' ---------------------------------------------------------------------
    ' Initialize()
    '
    ' Populate unchanged fields from DBMS.
    ' ---------------------------------------------------------------------

    Private Sub Initialize()
        Me.resourceManager = Deklarit.Utils.ResourceManager.Instance

        ' Resets every per-row value and flag before a fill, so nothing carries over from the
        ' previous fill. DateTime fields go back to Nothing, that is DateTime.MinValue.
        m_dteStartCheckoutDate = Nothing
        m_dteEndCheckoutDate = Nothing
        m_RecordCount = 0
        scmdbuf = ""
        m__OrderIDIsNull = False
        m_OrderID = 0
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__OrderAccountIDIsNull = False
        m_OrderAccountID = ""
        m__OrderedDateIsNull = False
        m_OrderedDate = Nothing
        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = Nothing
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyCodeIsNull = False
        m_CompanyCode = ""
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        m__SpecieDescriptionIsNull = False
        m_SpecieDescription = ""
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
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m__ProductIDIsNull = False
        m_ProductID = 0
        m__SpecieCodeIsNull = False
        m_SpecieCode = 0
        m__OrderItemWeightBasedIsNull = False
        m_OrderItemWeightBased = False
        m__ItemUnitPriceIsNull = False
        m_ItemUnitPrice = 0
        m_ItemTotalPrice = 0


        ' An ambient transaction is picked up only when none was set explicitly. The thread's
        ' named data slot "_Deklarit_Transaction" is read and cast to IDbTransaction. An empty
        ' slot leaves Transaction as Nothing, and executePrivate then opens its own connection.
        If (Transaction Is Nothing) OrElse daTransactionFromSlot Then
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
            daTransactionFromSlot = True
        End If

    End Sub


End Class

''' <summary>
''' What callers reach on AccountingExportProductDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportProductDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
