Imports Deklarit.Utils
Imports Deklarit.Data
Imports Deklarit.Utils.StringUtil
Imports Deklarit.Utils.DateTimeUtil

''' <summary>
''' Read-only adapter that fills the Orders table of an OrderViewDataSet. Fill and FillPage reset
''' state with Initialize, copy their filter arguments into the filter fields and call executePrivate.
''' executePrivate builds the SQL from those fields, reads the order rows and runs three per-order
''' detail queries that set the m_ total fields, then copies everything into a new row. All of this
''' state lives in instance fields, so calls on one instance must not overlap.
''' </summary>
Public Class OrderViewDataAdapter
   Inherits MarshalByRefObject
   Implements System.Data.IDataAdapter, IOrderViewDataAdapter

#Region "Persistence"
#Region "Private Vars"

   ''' <summary>
   ''' Target dataset for the current fill. Every public Fill or FillPage entry sets it before
   ''' executePrivate runs, and AddRowOrders adds rows to its Orders table.
   ''' </summary>
   Private OrderViewSet As OrderViewDataSet

   ''' <summary>
   ''' Set only by GetInternalRecordCount. Fill and FillPage never report a row count
   ''' through it.
   ''' </summary>
   Private m_RecordCount As Int32

   ''' <summary>
   ''' The m_ fields hold the current result row. executePrivate overwrites them on each loop pass,
   ''' and the three detail helpers reset and refill the total fields for each order.
   ''' </summary>
   Private m_OrderID As Int32
   Private m_CompanyTruckRunNo As Int32
   Private m_EmployeeID As Int32
   Private m_CompanyID As Int32
   Private m_FreightCompanyID As Int32
   Private m_OrdersLocationID As Int32
   Private m_OrderTotalItemOrdered As Int32
   Private m_OrderTotalItemPickedWeight As Int32
   Private m_OrderTotalItemPicked As Int32
   ''' <summary>
   ''' Subtracted as an amount, not applied as a percentage. For example, a total cost of 120 with a
   ''' discount of 20 gives 100 after discount.
   ''' </summary>
   Private m_OrderDiscount As Decimal
   Private m_OrderTotalCostWithDiscount As Decimal
   Private m_OrderTotalCost As Decimal
   ''' <summary>
   ''' Price of one order line in GetOrderTotalCost, added into m_OrderTotalCost on each pass of its
   ''' loop.
   ''' </summary>
   Private m_ItemTotalPrice As Decimal
   Private m_OrderTotalWeight As Decimal

   ''' <summary>
   ''' SQL text of the query being built: the count query in GetInternalRecordCount, or the select
   ''' in executePrivate.
   ''' </summary>
   Private scmdbuf As String
   ''' <summary>
   ''' Optional filter conditions, each starting with " and ", appended after the mandatory
   ''' company-name and date conditions.
   ''' </summary>
   Private sWhereString As String
   ''' <summary>
   ''' Full WHERE clause of the main select. It always begins with the company-name and date
   ''' conditions, so it is never empty once executePrivate has built it.
   ''' </summary>
   Private sDynWhereString As String
   Private GXt_char2 As String
   Private GXt_char1 As String
   ''' <summary>
   ''' The two order strings are always empty in the shown code, so no ORDER BY clause is ever
   ''' appended.
   ''' </summary>
   Private sDynOrderString As String
   Private sDynRevOrderString As String
   ''' <summary>
   ''' Joins the paging condition onto sDynWhereString. Because that clause always has a WHERE, the
   ''' separator always ends up " AND ".
   ''' </summary>
   Private sWhereSep As String
   ''' <summary>
   ''' Lower and upper checkout-date bounds. Both are always applied to the query; see the date
   ''' handling in executePrivate.
   ''' </summary>
   Private m_dteStartCheckoutDate As DateTime
   Private m_dteEndCheckoutDate As DateTime
   Private m_OrderedDate As DateTime
   Private m_OrderCheckoutDate As DateTime
   ''' <summary>
   ''' Status filters (m_blnUnpackaged to m_blnReady). A True value adds its condition to the query. A False value
   ''' adds nothing and does not require the flag to be 0.
   ''' </summary>
   Private m_blnUnpackaged As Boolean
   Private m_blnHalfPackaged As Boolean
   Private m_blnPackaged As Boolean
   Private m_blnOrderInactive As Boolean
   Private m_blnExported As Boolean
   Private m_blnReady As Boolean


   ''' <summary>
   ''' Null flags for the columns of the main query. Each flag is passed with its column read in
   ''' executePrivate, and a set flag makes the row column DBNull instead of the value.
   ''' </summary>
   Private m__OrderIDIsNull As Boolean
   Private m__EmployeeFirstNameIsNull As Boolean
   Private m__EmployeeLastNameIsNull As Boolean
   Private m__CompanyNameIsNull As Boolean
   Private m__CompanyTelIsNull As Boolean
   Private m__OrderNoIsNull As Boolean
   Private m__OrderDiscountIsNull As Boolean
   Private m__OrderedDateIsNull As Boolean
   Private m__OrderPackagedIsNull As Boolean
   Private m_OrderPackaged As Boolean
   Private m__OrderHalfPackagedIsNull As Boolean
   Private m_OrderHalfPackaged As Boolean
   Private m__OrderCheckoutDateIsNull As Boolean
   Private m__CompanyTruckRunNoIsNull As Boolean
   Private m__FreightCompanyDescriptionIsNull As Boolean
   Private m__OrdersLocationDescriptionIsNull As Boolean
   Private m__OrderInactiveIsNull As Boolean
   Private m_OrderInactive As Boolean
   Private m__OrderReadyIsNull As Boolean
   Private m_OrderReady As Boolean
   Private m__OrderExportedIsNull As Boolean
   Private m_OrderExported As Boolean
   Private m__OrderPrintedIsNull As Boolean
   Private m_OrderPrinted As Boolean
   Private m__OrderAccountIDIsNull As Boolean
   Private m__EmployeeIDIsNull As Boolean
   Private m__CompanyIDIsNull As Boolean
   Private m__FreightCompanyIDIsNull As Boolean
   Private m__OrdersLocationIDIsNull As Boolean
   ''' <summary>
   ''' Only Initialize assigns this flag, and it sets False, so the discount calculation runs for
   ''' every row.
   ''' </summary>
   Private m__OrderTotalCostIsNull As Boolean

   ''' <summary>
   ''' Filter strings for order number, company name and invoice number. executePrivate calls Length
   ''' on the order and invoice strings, so Nothing raises NullReferenceException there.
   ''' </summary>
   Private m_strOrderNo As String
   Private m_strCompanyName As String
   Private m_strInvoiceNo As String
   Private m_EmployeeFirstName As String
   Private m_EmployeeLastName As String
   Private m_CompanyName As String
   Private m_CompanyTel As String
   Private m_OrderNo As String
   Private m_FreightCompanyDescription As String
   Private m_OrdersLocationDescription As String
   Private m_OrderAccountID As String

   ''' <summary>
   ''' Row under construction in executePrivate. AddRowOrders adds this same row to the table.
   ''' </summary>
   Private rowOrders As OrderViewDataSet.OrdersRow
   ''' <summary>
   ''' Truck-run filter. A value of 0 means no truck-run condition.
   ''' </summary>
   Private m_intTruckRun As Short
   ''' <summary>
   ''' Order ID filter. A value of 0 means no order-ID condition.
   ''' </summary>
   Private m_lngOrderID As Int32
   ''' <summary>
   ''' Order-location filter. A value of 0 means no location condition.
   ''' </summary>
   Private m_intOrderLocation As Int32
#End Region

   ''' <summary>
   ''' Every query opens and closes its connection through this store. It is created once per
   ''' adapter instance, and Cleanup disposes it.
   ''' </summary>
   Private dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)

#Region "Transactions"
   ''' <summary>
   ''' When set, only the main select in executePrivate runs on this transaction's connection. The
   ''' count query and the three detail queries always open their own read-only connections.
   ''' </summary>
   Private daCurrentTransaction As IDbTransaction

   Public Property [Transaction]() As IDbTransaction
      Get
         Return daCurrentTransaction
      End Get
      Set(ByVal Value As IDbTransaction)
         daCurrentTransaction = Value
      End Set
   End Property
#End Region

#Region "DataAdapter"

#Region "Unused"

   ''' <summary>
   ''' The setter discards the value, so this property always reports Passthrough.
   ''' </summary>
   Public Property [MissingMappingAction]() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
      Get
         Return System.Data.MissingMappingAction.Passthrough
      End Get
      Set(ByVal Value As System.Data.MissingMappingAction)
      End Set
   End Property

   ''' <summary>
   ''' The setter discards the value, so this property always reports Ignore.
   ''' </summary>
   Public Property [MissingSchemaAction]() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
      Get
         Return System.Data.MissingSchemaAction.Ignore
      End Get
      Set(ByVal Value As System.Data.MissingSchemaAction)
      End Set
   End Property

   ''' <summary>
   ''' Returns a new, empty collection on each call, so mappings added to it are lost and never
   ''' affect a fill.
   ''' </summary>
   Public ReadOnly Property [TableMappings]() As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
      Get
         Dim mappings As New System.Data.Common.DataTableMappingCollection()
         Return mappings
      End Get
   End Property

   ''' <summary>
   ''' Returns the tables already in the dataset, in their current order. It ignores schemaType and
   ''' does not touch the database.
   ''' </summary>
   Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
      Dim datatables(dataSet.Tables.Count - 1) As DataTable
      dataSet.Tables.CopyTo(datatables, 0)
      Return datatables
   End Function

   ''' <summary>
   ''' The adapter is read-only: any attempt to write changes back fails with
   ''' InvalidOperationException.
   ''' </summary>
   Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update
      Throw New System.InvalidOperationException()
   End Function
#End Region

   ''' <summary>
   ''' Created on the first call to GetFillParameters. Callers set each Value, and the parameterless
   ''' Fill and FillPage overloads then parse those values by index.
   ''' </summary>
   Private fillDataParameters() As SqlClient.SqlParameter

   ''' <summary>
   ''' The array index of each parameter is the position Fill(OrderViewDataSet) reads it from (0 =
   ''' order ID through 13 = location). Every Value must be set before filling, because each one is
   ''' turned into text with ToString and then parsed.
   ''' </summary>
   Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
      If fillDataParameters Is Nothing Then
         Dim _p1 As New SqlClient.SqlParameter("lngOrderID", SqlDbType.Int)
         Dim _p2 As New SqlClient.SqlParameter("strOrderNo", SqlDbType.VarChar)
         Dim _p3 As New SqlClient.SqlParameter("strCompanyName", SqlDbType.VarChar)
         Dim _p4 As New SqlClient.SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
         Dim _p5 As New SqlClient.SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
         Dim _p6 As New SqlClient.SqlParameter("blnUnpackaged", SqlDbType.Bit)
         Dim _p7 As New SqlClient.SqlParameter("blnHalfPackaged", SqlDbType.Bit)
         Dim _p8 As New SqlClient.SqlParameter("blnPackaged", SqlDbType.Bit)
         Dim _p9 As New SqlClient.SqlParameter("blnOrderInactive", SqlDbType.Bit)
         Dim _p10 As New SqlClient.SqlParameter("blnExported", SqlDbType.Bit)
         Dim _p11 As New SqlClient.SqlParameter("blnReady", SqlDbType.Bit)
         Dim _p12 As New SqlClient.SqlParameter("intTruckRun", SqlDbType.SmallInt)
         Dim _p13 As New SqlClient.SqlParameter("strInvoiceNo", SqlDbType.VarChar)
         Dim _p14 As New SqlClient.SqlParameter("intOrderLocation", SqlDbType.Int)
         fillDataParameters = New SqlClient.SqlParameter() {_p1, _p2, _p3, _p4, _p5, _p6, _p7, _p8, _p9, _p10, _p11, _p12, _p13, _p14}
      End If
      Return fillDataParameters
   End Function

#End Region

#Region "Fill with parameters"
   ''' <summary>
   ''' Fills all matching orders. Returns the number of rows added. Cleanup runs in the
   ''' Finally block even when the query fails.
   ''' </summary>
   Public Overridable Function Fill(ByVal dataSet As OrderViewDataSet, ByVal lngOrderID As Int32, ByVal strOrderNo As String, ByVal strCompanyName As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal blnUnpackaged As Boolean, ByVal blnHalfPackaged As Boolean, ByVal blnPackaged As Boolean, ByVal blnOrderInactive As Boolean, ByVal blnExported As Boolean, ByVal blnReady As Boolean, ByVal intTruckRun As Short, ByVal strInvoiceNo As String, ByVal intOrderLocation As Int32) As Integer Implements IOrderViewDataAdapter.Fill
      OrderViewSet = dataSet
      Dim rowsBefore As Integer = dataSet.Orders.Rows.Count
      ' Must run before the assignments below, because it zeroes every filter field and all per-row
      ' state.
      Initialize()
      m_lngOrderID = lngOrderID
      m_strOrderNo = strOrderNo
      m_strCompanyName = strCompanyName
      m_dteStartCheckoutDate = ResetMilliseconds(dteStartCheckoutDate)
      m_dteEndCheckoutDate = ResetMilliseconds(dteEndCheckoutDate)
      m_blnUnpackaged = blnUnpackaged
      m_blnHalfPackaged = blnHalfPackaged
      m_blnPackaged = blnPackaged
      m_blnOrderInactive = blnOrderInactive
      m_blnExported = blnExported
      m_blnReady = blnReady
      m_intTruckRun = intTruckRun
      m_strInvoiceNo = strInvoiceNo
      m_intOrderLocation = intOrderLocation
      Try
         ' startRow 0 with maxRows -1 selects the unpaged query, and the read loop's count never
         ' equals -1, so every matching row is read.
         executePrivate(0, -1)
      Finally
         Cleanup()
      End Try
      Return dataSet.Orders.Rows.Count - rowsBefore
   End Function

   ''' <summary>
   ''' Same as Fill, but skips startRow matching orders and adds at most maxRows. For example,
   ''' startRow 20 with maxRows 10 adds the 21st to 30th orders in the order the server returns
   ''' them.
   ''' </summary>
   Public Overridable Function FillPage(ByVal dataSet As OrderViewDataSet, ByVal lngOrderID As Int32, ByVal strOrderNo As String, ByVal strCompanyName As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal blnUnpackaged As Boolean, ByVal blnHalfPackaged As Boolean, ByVal blnPackaged As Boolean, ByVal blnOrderInactive As Boolean, ByVal blnExported As Boolean, ByVal blnReady As Boolean, ByVal intTruckRun As Short, ByVal strInvoiceNo As String, ByVal intOrderLocation As Int32, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderViewDataAdapter.FillPage
      OrderViewSet = dataSet
      Initialize()
      m_lngOrderID = lngOrderID
      m_strOrderNo = strOrderNo
      m_strCompanyName = strCompanyName
      m_dteStartCheckoutDate = ResetMilliseconds(dteStartCheckoutDate)
      m_dteEndCheckoutDate = ResetMilliseconds(dteEndCheckoutDate)
      m_blnUnpackaged = blnUnpackaged
      m_blnHalfPackaged = blnHalfPackaged
      m_blnPackaged = blnPackaged
      m_blnOrderInactive = blnOrderInactive
      m_blnExported = blnExported
      m_blnReady = blnReady
      m_intTruckRun = intTruckRun
      m_strInvoiceNo = strInvoiceNo
      m_intOrderLocation = intOrderLocation
      Try
         executePrivate(startRow, maxRows)
      Finally
         Cleanup()
      End Try
      Return 0
   End Function
#End Region

#Region "GetRecordCount"
   ''' <summary>
   ''' Counts the orders that match the given filters. It works from the arguments directly, without
   ''' Initialize, ResetMilliseconds or the Transaction property.
   ''' </summary>
   Public Overridable Function GetRecordCount(ByVal lngOrderID As Int32, ByVal strOrderNo As String, ByVal strCompanyName As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal blnUnpackaged As Boolean, ByVal blnHalfPackaged As Boolean, ByVal blnPackaged As Boolean, ByVal blnOrderInactive As Boolean, ByVal blnExported As Boolean, ByVal blnReady As Boolean, ByVal intTruckRun As Short, ByVal strInvoiceNo As String, ByVal intOrderLocation As Int32) As Integer

      Return GetInternalRecordCount(lngOrderID, strOrderNo, strCompanyName, dteStartCheckoutDate, dteEndCheckoutDate, blnUnpackaged, blnHalfPackaged, blnPackaged, blnOrderInactive, blnExported, blnReady, intTruckRun, strInvoiceNo, intOrderLocation)
   End Function

   Private Function GetInternalRecordCount(ByVal lngOrderID As Int32, ByVal strOrderNo As String, ByVal strCompanyName As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal blnUnpackaged As Boolean, ByVal blnHalfPackaged As Boolean, ByVal blnPackaged As Boolean, ByVal blnOrderInactive As Boolean, ByVal blnExported As Boolean, ByVal blnReady As Boolean, ByVal intTruckRun As Short, ByVal strInvoiceNo As String, ByVal intOrderLocation As Int32) As Int32
      ' Uses the same joins as the main select. Because Employee is an inner join, an order
      ' without a matching employee is neither counted nor listed.
      scmdbuf = "SELECT COUNT(*) FROM (((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = " &
          "T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT " &
          "JOIN [FreightCompany] T4 ON T4.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT " &
          "JOIN [OrdersLocation] T5 ON T5.[OrdersLocationID] = T1.[OrdersLocationID])"
      ' Single quotes are doubled, trailing spaces trimmed and the text padded to 50 characters
      ' with %. For example, "Acme" becomes "Acme" followed by 46 % signs. An empty name becomes
      ' all % and matches any non-null company name. Orders without a company have a null name and
      ' never match.
      scmdbuf +=
          " WHERE (T3.[CompanyName] like '" + PadRight(RTrim(StringReplace(strCompanyName, "'", "''")), 50, "%") +
          "')"
      ' A bound later than 1753-01-01 is formatted with TToC and converted with style 120. Any
      ' other bound, including DateTime.MinValue, becomes 1753-01-01 (style 112). Both bounds are
      ' always applied, so callers must pass a real end date or almost nothing matches.
      scmdbuf += " and (T1.[OrderCheckoutDate] >= " +
                 CType(
                     IIf(dteStartCheckoutDate > YMDToD(1753, 1, 1),
                         ("convert( DATETIME,'" + TToC(dteStartCheckoutDate, 10, 8, 0, 0) + "',120)"),
                         "convert( DATETIME, '17530101', 112 )"), String) + " and T1.[OrderCheckoutDate] <= " +
                 CType(
                     IIf(dteEndCheckoutDate > YMDToD(1753, 1, 1),
                         ("convert( DATETIME,'" + TToC(dteEndCheckoutDate, 10, 8, 0, 0) + "',120)"),
                         "convert( DATETIME, '17530101', 112 )"), String) + ")"
      sWhereString = ""
      ' Order number is matched as a prefix: the quote-escaped, trimmed text is padded to 24
      ' characters with %.
      If (strOrderNo.Length <> 0) Then
         sWhereString +=
             " and (T1.[OrderNo] like '" + PadRight(RTrim(StringReplace(strOrderNo, "'", "''")), 24, "%") + "')"
      End If

      ' The invoice number is matched against OrderAccountID as a prefix, padded to 50 characters
      ' with %.
      If (strInvoiceNo.Length <> 0) Then
         sWhereString +=
             " and (T1.[OrderAccountID] like '" + PadRight(RTrim(StringReplace(strInvoiceNo, "'", "''")), 50, "%") +
             "')"
      End If

      ' Unpackaged means both packaging flags are 0. Combined with blnPackaged or blnHalfPackaged,
      ' the conditions contradict each other and no order matches.
      If (blnUnpackaged) Then
         sWhereString += " and (T1.[OrderPackaged] = 0 and T1.[OrderHalfPackaged] = 0)"
      End If

      If (blnHalfPackaged) Then
         sWhereString += " and (T1.[OrderHalfPackaged] = 1)"
      End If

      If (blnPackaged) Then
         sWhereString += " and (T1.[OrderPackaged] = 1)"
      End If

      If (blnOrderInactive) Then
         sWhereString += " and (T1.[OrderInactive] = 1)"
      End If

      If (blnExported) Then
         sWhereString += " and (T1.[OrderExported] = 1)"
      End If

      If (blnReady) Then
         sWhereString += " and (T1.[OrderReady] = 1)"
      End If

      ' Numeric filters are turned into text with Str and embedded as literals rather than passed
      ' as parameters.
      If (intTruckRun <> 0) Then
         sWhereString += " and (T3.[CompanyTruckRunNo] = " + Str(CDec(intTruckRun), 2, 0) + ")"
      End If

      If (intOrderLocation <> 0) Then
         sWhereString += " and (T1.[OrdersLocationID] = " + Str(CDec(intOrderLocation), 5, 0) + ")"
      End If

      If (lngOrderID <> 0) Then
         sWhereString += " and (T1.[OrderID] = " + lngOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
      End If

      scmdbuf += sWhereString
      scmdbuf += ""
      ' Always runs on its own read-only connection, outside any transaction set on this adapter.
      connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
      OrdersSelect1 = Nothing
      Try
         cmOrdersSelect1 = connOrdersSelect1.GetCommand(scmdbuf, False)
         cmOrdersSelect1.ErrorMask = ErrorMask.NotFound
         OrdersSelect1 = cmOrdersSelect1.FetchData()
         ' A DBNull count is treated as 0.
         If OrdersSelect1.IsDBNull(0) Then
            m_RecordCount = 0
         Else
            m_RecordCount = OrdersSelect1.GetInt32(0)
         End If
      Finally
         ' The reader is closed before the connection is returned to the store.
         If OrdersSelect1 IsNot Nothing Then OrdersSelect1.Close()
         dsDefault.CloseConnection(connOrdersSelect1)
      End Try
      Return m_RecordCount

   End Function
#End Region

#Region "Where"
   ''' <summary>
   ''' Select1 serves the count query only.
   ''' </summary>
   Private connOrdersSelect1 As Deklarit.Data.ReadOnlyConnection
   Private cmOrdersSelect1 As Deklarit.Data.ReadOnlyCommand
   Private OrdersSelect1 As System.Data.IDataReader

   ''' <summary>
   ''' Select2 serves the main order query in executePrivate.
   ''' </summary>
   Private connOrdersSelect2 As Deklarit.Data.ReadOnlyConnection
   Private cmOrdersSelect2 As Deklarit.Data.ReadOnlyCommand
   Private OrdersSelect2 As System.Data.IDataReader

   ''' <summary>
   ''' The three OrdersDetails triples each belong to one total helper: 1 to GetOrderTotalCost, 2 to
   ''' GetOrderTotalItemOrdered and 3 to GetOrderTotalItemPickedWeight.
   ''' </summary>
   Private connOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyConnection
   Private cmOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyCommand
   Private OrdersDetailsSelect1 As System.Data.IDataReader

   Private connOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyConnection
   Private cmOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyCommand
   Private OrdersDetailsSelect2 As System.Data.IDataReader

   Private connOrdersDetailsSelect3 As Deklarit.Data.ReadOnlyConnection
   Private cmOrdersDetailsSelect3 As Deklarit.Data.ReadOnlyCommand
   Private OrdersDetailsSelect3 As System.Data.IDataReader

#End Region

#Region "Fill"

#Region "Non-Generic"
   ''' <summary>
   ''' Fills a typed dataset through the parameterless typed overload, which reads the filter values
   ''' from GetFillParameters.
   ''' </summary>
   Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill,
                                                                                    IOrderViewDataAdapter.Fill
      OrderViewSet = TryCast(dataSet, OrderViewDataSet)
      If OrderViewSet IsNot Nothing Then
         Return Fill(OrderViewSet)
      Else
         OrderViewSet = New OrderViewDataSet()
         Dim rowsLoaded As Integer = Fill(OrderViewSet)
         dataSet.Merge(OrderViewSet)
         Return rowsLoaded
      End If
   End Function

   ''' <summary>
   ''' Paged counterpart of Fill(DataSet). It passes startRow and maxRows on to the typed FillPage.
   ''' </summary>
   Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
      OrderViewSet = TryCast(dataSet, OrderViewDataSet)
      If OrderViewSet IsNot Nothing Then
         Return FillPage(OrderViewSet, startRow, maxRows)
      Else
         OrderViewSet = New OrderViewDataSet()
         FillPage(OrderViewSet, startRow, maxRows)
         dataSet.Merge(OrderViewSet)
         Return 0
      End If
   End Function

#End Region

#Region "Generic"

   ''' <summary>
   ''' Parses each stored parameter value from its text form. DateTime.Parse uses the current
   ''' culture, and Boolean.Parse accepts only "True" or "False", so a bit value stored as 1 fails
   ''' to parse.
   ''' </summary>
   Public Overridable Function Fill(ByVal dataSet As OrderViewDataSet) As Integer
      If fillDataParameters IsNot Nothing Then
         Return Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString),
              fillDataParameters(1).Value.ToString,
              fillDataParameters(2).Value.ToString, DateTime.Parse(fillDataParameters(3).Value.ToString),
              DateTime.Parse(fillDataParameters(4).Value.ToString),
              Boolean.Parse(fillDataParameters(5).Value.ToString),
              Boolean.Parse(fillDataParameters(6).Value.ToString),
              Boolean.Parse(fillDataParameters(7).Value.ToString),
              Boolean.Parse(fillDataParameters(8).Value.ToString),
              Boolean.Parse(fillDataParameters(9).Value.ToString),
              Boolean.Parse(fillDataParameters(10).Value.ToString),
              Int16.Parse(fillDataParameters(11).Value.ToString),
              fillDataParameters(12).Value.ToString,
              Int32.Parse(fillDataParameters(13).Value.ToString))
      Else
         ' Raised when GetFillParameters was never called, so there are no stored filter values to
         ' use.
         Throw New ArgumentException()
      End If

      Return 0
   End Function

   ''' Fill with Paging. Only retrieves number of rows specified by <paramref name="maxRows"/>
   ''' starting from row number <paramref name="startRow"/>.
   Public Overridable Function FillPage(ByVal dataSet As OrderViewDataSet, ByVal startRow As Integer,
                                        ByVal maxRows As Integer) As Integer
      If fillDataParameters IsNot Nothing Then
         FillPage(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString),
                  fillDataParameters(1).Value.ToString,
                  fillDataParameters(2).Value.ToString, DateTime.Parse(fillDataParameters(3).Value.ToString),
                  DateTime.Parse(fillDataParameters(4).Value.ToString),
                  Boolean.Parse(fillDataParameters(5).Value.ToString),
                  Boolean.Parse(fillDataParameters(6).Value.ToString),
                  Boolean.Parse(fillDataParameters(7).Value.ToString),
                  Boolean.Parse(fillDataParameters(8).Value.ToString),
                  Boolean.Parse(fillDataParameters(9).Value.ToString),
                  Boolean.Parse(fillDataParameters(10).Value.ToString),
                  Int16.Parse(fillDataParameters(11).Value.ToString),
                  fillDataParameters(12).Value.ToString,
                  Int32.Parse(fillDataParameters(13).Value.ToString), startRow, maxRows)
      Else
         Throw New ArgumentException()
      End If

      Return 0
   End Function
#End Region
#End Region

   ''' <summary>
   ''' Builds the WHERE clause from the filter fields and picks one of three query shapes from startRow
   ''' and maxRows. It then reads the order rows, computes each order's totals with three detail
   ''' queries and adds one dataset row per order.
   ''' </summary>
   Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
      sDynWhereString = ""
      ' The company-name and date conditions are always present, so every later condition can
      ' start with " and ".
      sDynWhereString +=
          " WHERE (T3.[CompanyName] like '" + PadRight(RTrim(StringReplace(m_strCompanyName, "'", "''")), 50, "%") + "')"
      sDynWhereString += " and (T1.[OrderCheckoutDate] >= " +
                         CType(
                             IIf(m_dteStartCheckoutDate > YMDToD(1753, 1, 1),
                                 ("convert( DATETIME,'" + TToC(m_dteStartCheckoutDate, 10, 8, 0, 0) + "',120)"),
                                 "convert( DATETIME, '17530101', 112 )"), String) + " and T1.[OrderCheckoutDate] <= " +
                         CType(
                             IIf(m_dteEndCheckoutDate > YMDToD(1753, 1, 1),
                                 ("convert( DATETIME,'" + TToC(m_dteEndCheckoutDate, 10, 8, 0, 0) + "',120)"),
                                 "convert( DATETIME, '17530101', 112 )"), String) + ")"
      ' Optional conditions follow the same rules as in GetInternalRecordCount: a condition is
      ' added only for non-empty strings, True flags and non-zero numbers.
      sWhereString = ""

      If (m_strOrderNo.Length <> 0) Then
         sWhereString +=
             " and (T1.[OrderNo] like '" + PadRight(RTrim(StringReplace(m_strOrderNo, "'", "''")), 24, "%") + "')"
      End If

      If (m_strInvoiceNo.Length <> 0) Then
         sWhereString +=
             " and (T1.[OrderAccountID] like '" + PadRight(RTrim(StringReplace(m_strInvoiceNo, "'", "''")), 50, "%") + "')"
      End If

      If (m_blnUnpackaged) Then
         sWhereString += " and (T1.[OrderPackaged] = 0 and T1.[OrderHalfPackaged] = 0)"
      End If

      If (m_blnHalfPackaged) Then
         sWhereString += " and (T1.[OrderHalfPackaged] = 1)"
      End If

      If (m_blnPackaged) Then
         sWhereString += " and (T1.[OrderPackaged] = 1)"
      End If

      If (m_blnOrderInactive) Then
         sWhereString += " and (T1.[OrderInactive] = 1)"
      End If

      If (m_blnExported) Then
         sWhereString += " and (T1.[OrderExported] = 1)"
      End If

      If (m_blnReady) Then
         sWhereString += " and (T1.[OrderReady] = 1)"
      End If

      If (m_intTruckRun <> 0) Then
         sWhereString += " and (T3.[CompanyTruckRunNo] = " + Str(CDec(m_intTruckRun), 2, 0) + ")"
      End If

      If (m_intOrderLocation <> 0) Then
         sWhereString += " and (T1.[OrdersLocationID] = " + Str(CDec(m_intOrderLocation), 5, 0) + ")"
      End If

      If (m_lngOrderID <> 0) Then
         sWhereString += " and (T1.[OrderID] = " + m_lngOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
      End If

      sDynWhereString += sWhereString

      sDynOrderString = ""
      sDynRevOrderString = ""
      sDynOrderString += ""
      sDynRevOrderString += ""

      sWhereSep = ""

      ' Since sDynWhereString always holds at least the mandatory conditions, this comparison
      ' always picks " AND ".
      If (String.Compare(sDynWhereString.TrimEnd(" "c), "".TrimEnd(" "c), False, System.Globalization.CultureInfo.CurrentCulture) <> 0) Then
         sWhereSep = " AND "
      Else
         sWhereSep = " WHERE "
      End If

      ' maxRows 0 or more pages the result, and a negative maxRows returns everything. With
      ' maxRows 0 and startRow 0, TOP 0 returns no rows, and the loop would stop at once anyway.
      If (maxRows >= 0) Then

         If (startRow = 0) Then
            ' First page: TOP maxRows of the filtered join. Column positions 0 to 22 must stay in
            ' step with the index reads in the loop below.
            scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], " _
                      + "T3.[CompanyName], T3.[CompanyTel], T1.[OrderNo], T1.[OrderDiscount], T1.[OrderedDate], " _
                      + "T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderCheckoutDate], T3.[CompanyTruckRunNo], " _
                      + "T4.[FreightCompanyDescription], T5.[OrdersLocationDescription], T1.[OrderInactive], " _
                      + "T1.[OrderReady], T1.[OrderExported], T1.[OrderPrinted], T1.[OrderAccountID], T1.[EmployeeID], " _
                      + "T1.[CompanyID], T1.[FreightCompanyID], T1.[OrdersLocationID] FROM (((([Orders] T1 " _
                      + "INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) " _
                      + "LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) " _
                      + "LEFT JOIN [FreightCompany] T4 ON T4.[FreightCompanyID] = T1.[FreightCompanyID]) " _
                      + "LEFT JOIN [OrdersLocation] T5 ON T5.[OrdersLocationID] = T1.[OrdersLocationID])" _
                      + sDynWhereString + sDynOrderString
         Else
            ' Later pages use nested queries. The innermost takes the first startRow matching
            ' OrderIDs, the middle takes the first maxRows matching IDs not among them, and the
            ' outer query returns full columns for those IDs. For example, startRow 20 with
            ' maxRows 10 gives the 21st to 30th IDs.
            scmdbuf = "SELECT T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], " _
                      + "T3.[CompanyName], T3.[CompanyTel], T1.[OrderNo], T1.[OrderDiscount], T1.[OrderedDate], " _
                      + "T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderCheckoutDate], T3.[CompanyTruckRunNo], " _
                      + "T4.[FreightCompanyDescription], T5.[OrdersLocationDescription], T1.[OrderInactive], " _
                      + "T1.[OrderReady], T1.[OrderExported], T1.[OrderPrinted], T1.[OrderAccountID], T1.[EmployeeID], " _
                      + "T1.[CompanyID], T1.[FreightCompanyID], T1.[OrdersLocationID] FROM (((([Orders] T1 " _
                      + "INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) " _
                      + "LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) " _
                      + "LEFT JOIN [FreightCompany] T4 ON T4.[FreightCompanyID] = T1.[FreightCompanyID]) " _
                      + "LEFT JOIN [OrdersLocation] T5 ON T5.[OrdersLocationID] = T1.[OrdersLocationID])" _
                      + " WHERE T1.[OrderID] IN ( SELECT TOP " + maxRows.ToString() _
                      + " T1.[OrderID]  FROM (((([Orders] T1 " _
                      + "INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) " _
                      + "LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) " _
                      + "LEFT JOIN [FreightCompany] T4 ON T4.[FreightCompanyID] = T1.[FreightCompanyID]) " _
                      + "LEFT JOIN [OrdersLocation] T5 ON T5.[OrdersLocationID] = T1.[OrdersLocationID])" _
                      + sDynWhereString + sWhereSep _
                      + "T1.[OrderID] NOT IN ( SELECT TOP " + startRow.ToString() _
                      + " T1.[OrderID]  FROM (((([Orders] T1 " _
                      + "INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) " _
                      + "LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) " _
                      + "LEFT JOIN [FreightCompany] T4 ON T4.[FreightCompanyID] = T1.[FreightCompanyID]) " _
                      + "LEFT JOIN [OrdersLocation] T5 ON T5.[OrdersLocationID] = T1.[OrdersLocationID])" _
                      + sDynWhereString + sDynOrderString + ")" + sDynOrderString + ")" + sDynOrderString
         End If
      Else
         ' Unpaged: every matching order, with no TOP clause.
         scmdbuf = "SELECT T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], " _
                   + "T3.[CompanyName], T3.[CompanyTel], T1.[OrderNo], T1.[OrderDiscount], T1.[OrderedDate], " _
                   + "T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderCheckoutDate], T3.[CompanyTruckRunNo], " _
                   + "T4.[FreightCompanyDescription], T5.[OrdersLocationDescription], T1.[OrderInactive], " _
                   + "T1.[OrderReady], T1.[OrderExported], T1.[OrderPrinted], T1.[OrderAccountID], T1.[EmployeeID], " _
                   + "T1.[CompanyID], T1.[FreightCompanyID], T1.[OrdersLocationID] FROM (((([Orders] T1 " _
                   + "INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) " _
                   + "LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) " _
                   + "LEFT JOIN [FreightCompany] T4 ON T4.[FreightCompanyID] = T1.[FreightCompanyID]) " _
                   + "LEFT JOIN [OrdersLocation] T5 ON T5.[OrdersLocationID] = T1.[OrdersLocationID])" _
                   + sDynWhereString + sDynOrderString
      End If

      ' Runs inside the caller's transaction when one is set, either directly or picked up by
      ' Initialize.
      If (daCurrentTransaction IsNot Nothing) Then
         connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)

      Else
         connOrdersSelect2 = dsDefault.GetReadOnlyConnection()
      End If

      cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)
      cmOrdersSelect2.ErrorMask = ErrorMask.NotFound
      ' The loop reads columns before its first Read call. It therefore treats the reader as
      ' already on a row, with HasMoreRows already reflecting that.
      OrdersSelect2 = cmOrdersSelect2.FetchData()
      Dim count As Integer = 0
      ' count stops the loop at maxRows rows. With maxRows -1 the count never matches, so the loop
      ' runs until the rows run out.
      While cmOrdersSelect2.HasMoreRows AndAlso Not count = maxRows
         ' Columns are read by position, matching the order of the SELECT list above.
         m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
         m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 1, m__EmployeeFirstNameIsNull)
         m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 2, m__EmployeeLastNameIsNull)
         m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 3, m__CompanyNameIsNull)
         m_CompanyTel = dsDefault.Db.GetString(OrdersSelect2, 4, m__CompanyTelIsNull)
         m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 5, m__OrderNoIsNull)
         m_OrderDiscount = dsDefault.Db.GetDecimal(OrdersSelect2, 6, m__OrderDiscountIsNull)
         m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 7, m__OrderedDateIsNull)
         m_OrderPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 8, m__OrderPackagedIsNull)
         m_OrderHalfPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 9, m__OrderHalfPackagedIsNull)
         m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersSelect2, 10, m__OrderCheckoutDateIsNull)
         m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 11, m__CompanyTruckRunNoIsNull)
         m_FreightCompanyDescription = dsDefault.Db.GetString(OrdersSelect2, 12, m__FreightCompanyDescriptionIsNull)
         m_OrdersLocationDescription = dsDefault.Db.GetString(OrdersSelect2, 13, m__OrdersLocationDescriptionIsNull)
         m_OrderInactive = dsDefault.Db.GetBoolean(OrdersSelect2, 14, m__OrderInactiveIsNull)
         m_OrderReady = dsDefault.Db.GetBoolean(OrdersSelect2, 15, m__OrderReadyIsNull)
         m_OrderExported = dsDefault.Db.GetBoolean(OrdersSelect2, 16, m__OrderExportedIsNull)
         m_OrderPrinted = dsDefault.Db.GetBoolean(OrdersSelect2, 17, m__OrderPrintedIsNull)
         m_OrderAccountID = dsDefault.Db.GetString(OrdersSelect2, 18, m__OrderAccountIDIsNull)
         m_EmployeeID = dsDefault.Db.GetInt32(OrdersSelect2, 19, m__EmployeeIDIsNull)
         m_CompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 20, m__CompanyIDIsNull)
         m_FreightCompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 21, m__FreightCompanyIDIsNull)
         m_OrdersLocationID = dsDefault.Db.GetInt32(OrdersSelect2, 22, m__OrdersLocationIDIsNull)
         m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 1, m__EmployeeFirstNameIsNull)
         m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 2, m__EmployeeLastNameIsNull)
         m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 3, m__CompanyNameIsNull)
         m_CompanyTel = dsDefault.Db.GetString(OrdersSelect2, 4, m__CompanyTelIsNull)
         m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 11, m__CompanyTruckRunNoIsNull)
         m_FreightCompanyDescription = dsDefault.Db.GetString(OrdersSelect2, 12, m__FreightCompanyDescriptionIsNull)
         m_OrdersLocationDescription = dsDefault.Db.GetString(OrdersSelect2, 13, m__OrdersLocationDescriptionIsNull)

         ' Each helper opens its own connection and query per order, so a page of 50 orders costs
         ' 150 extra round trips. GetOrderTotalCost must run before the discount line below,
         ' because that line reads its result.
         GetOrderTotalItemPickedWeight(m_OrderID)

         GetOrderTotalItemOrdered(m_OrderID)

         GetOrderTotalCost(m_OrderID)
         ' A null OrderDiscount reads as 0, leaving the total cost. For example, lines
         ' totalling 150 with a discount of 15 give 135.
         If Not m__OrderTotalCostIsNull Then
            m_OrderTotalCostWithDiscount = m_OrderTotalCost - m_OrderDiscount
         End If

         ' Nullable columns are set through Item so that a set null flag stores DBNull in the row.
         rowOrders = OrderViewSet.Orders.NewOrdersRow
         rowOrders.Item("OrderID") = IIf(m__OrderIDIsNull, System.Convert.DBNull, m_OrderID)
         rowOrders.Item("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, System.Convert.DBNull, m_EmployeeFirstName)
         rowOrders.Item("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, System.Convert.DBNull, m_EmployeeLastName)
         rowOrders.Item("CompanyName") = IIf(m__CompanyNameIsNull, System.Convert.DBNull, m_CompanyName)
         rowOrders.Item("CompanyTel") = IIf(m__CompanyTelIsNull, System.Convert.DBNull, m_CompanyTel)
         rowOrders.Item("OrderNo") = IIf(m__OrderNoIsNull, System.Convert.DBNull, m_OrderNo)
         rowOrders.Item("OrderDiscount") = IIf(m__OrderDiscountIsNull, System.Convert.DBNull, m_OrderDiscount)
         rowOrders.Item("OrderedDate") = IIf(m__OrderedDateIsNull, System.Convert.DBNull, m_OrderedDate)
         rowOrders.Item("OrderPackaged") = IIf(m__OrderPackagedIsNull, System.Convert.DBNull, m_OrderPackaged)
         rowOrders.Item("OrderHalfPackaged") = IIf(m__OrderHalfPackagedIsNull, System.Convert.DBNull, m_OrderHalfPackaged)
         rowOrders.Item("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, System.Convert.DBNull, m_OrderCheckoutDate)
         rowOrders.Item("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, System.Convert.DBNull, m_CompanyTruckRunNo)
         rowOrders.Item("FreightCompanyDescription") = IIf(m__FreightCompanyDescriptionIsNull, System.Convert.DBNull, m_FreightCompanyDescription)
         rowOrders.Item("OrdersLocationDescription") = IIf(m__OrdersLocationDescriptionIsNull, System.Convert.DBNull, m_OrdersLocationDescription)
         rowOrders.Item("OrderInactive") = IIf(m__OrderInactiveIsNull, System.Convert.DBNull, m_OrderInactive)
         rowOrders.Item("OrderReady") = IIf(m__OrderReadyIsNull, System.Convert.DBNull, m_OrderReady)
         rowOrders.Item("OrderExported") = IIf(m__OrderExportedIsNull, System.Convert.DBNull, m_OrderExported)
         rowOrders.Item("OrderPrinted") = IIf(m__OrderPrintedIsNull, System.Convert.DBNull, m_OrderPrinted)
         rowOrders.Item("OrderAccountID") = IIf(m__OrderAccountIDIsNull, System.Convert.DBNull, m_OrderAccountID)
         ' The computed totals go through typed properties and are never DBNull: an order with no
         ' lines gets 0 for each.
         rowOrders.OrderTotalCost = m_OrderTotalCost
         rowOrders.OrderTotalWeight = m_OrderTotalWeight
         rowOrders.OrderTotalCostWithDiscount = m_OrderTotalCostWithDiscount
         rowOrders.OrderTotalItemOrdered = m_OrderTotalItemOrdered
         rowOrders.OrderTotalItemPicked = m_OrderTotalItemPicked
         rowOrders.OrderTotalItemPickedWeight = m_OrderTotalItemPickedWeight

         ' The row is added and its changes accepted before the next row replaces rowOrders.
         AddRowOrders()
         count = count + 1
         ' Advances the reader and updates the loop condition in the same step.
         cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read()
      End While
      ' The reader and connection are released on the normal path. Cleanup here disposes the
      ' store, and Fill and FillPage call Cleanup again in their Finally blocks, which also covers
      ' a failure inside the loop.
      OrdersSelect2.Close()
      dsDefault.CloseConnection(connOrdersSelect2)
      Cleanup()
   End Sub

   ''' <summary>
   ''' Sums line prices for one order. A line that is not weight-based costs quantity (column 5)
   ''' times unit price (column 4), and a weight-based line costs weight (column 2) times unit
   ''' price. For example, 3 units at 4.50 plus 2.5 weight at 8.00 gives 13.50 + 20.00 = 33.50.
   ''' </summary>
   Protected Sub GetOrderTotalCost(ByVal OrderID As Int32)
      m_OrderTotalCost = 0

      connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
      cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWei" _
                                                                   + "ght], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDet" _
                                                                   + "ails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)
      ' The parameter is added only when the command has none, so a command that already carries
      ' @OrderID does not get a second one.
      If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
         cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
      End If
      cmOrdersDetailsSelect1.SetParameter(0, OrderID)
      cmOrdersDetailsSelect1.ErrorMask = ErrorMask.NotFound
      OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
      ' The OrderID check also ends the loop. Since the WHERE clause already restricts the rows to
      ' OrderID, it holds for every row returned.
      Do While cmOrdersDetailsSelect1.HasMoreRows AndAlso (OrdersDetailsSelect1.GetInt32(0) = OrderID)
         If OrdersDetailsSelect1.GetBoolean(3) = False Then
            m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
         Else
            m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
         End If
         m_OrderTotalCost = m_OrderTotalCost + m_ItemTotalPrice
         cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read()
      Loop
      OrdersDetailsSelect1.Close()
      dsDefault.CloseConnection(connOrdersDetailsSelect1)
   End Sub

   ''' <summary>
   ''' Sums ItemQuantity into the ordered-item count and OrderItemWeight into the total weight for
   ''' one order. The weight stays decimal, but CInt rounds the running count to a whole number
   ''' after each line (halves round to even in VB).
   ''' </summary>
   Protected Sub GetOrderTotalItemOrdered(ByVal OrderID As Int32)
      m_OrderTotalItemOrdered = 0
      m_OrderTotalWeight = 0

      connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
      cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWei" _
                                                                   + "ght], [ItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [Ord" _
                                                                   + "erID] ", False)
      If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
         cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
      End If
      cmOrdersDetailsSelect2.SetParameter(0, OrderID)
      cmOrdersDetailsSelect2.ErrorMask = ErrorMask.NotFound
      OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()
      Do While cmOrdersDetailsSelect2.HasMoreRows AndAlso (OrdersDetailsSelect2.GetInt32(0) = OrderID)
         ' For example, line quantities of 2 and 5 give 0 + 2 = 2, then 2 + 5 = 7.
         m_OrderTotalItemOrdered = CInt(m_OrderTotalItemOrdered + OrdersDetailsSelect2.GetDecimal(3))
         m_OrderTotalWeight = m_OrderTotalWeight + OrdersDetailsSelect2.GetDecimal(2)
         cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
      Loop
      OrdersDetailsSelect2.Close()
      dsDefault.CloseConnection(connOrdersDetailsSelect2)
   End Sub

   ''' <summary>
   ''' Sums OrderItemWeight (column 3) into the picked weight and OrderItemQuantity (column 2) into
   ''' the picked count for one order. Both totals are Int32; the weight is summed in Decimal and
   ''' rounded once by CInt, while the count is rounded by CInt after every line.
   ''' </summary>
   Protected Sub GetOrderTotalItemPickedWeight(ByVal OrderID As Int32)
      m_OrderTotalItemPickedWeight = 0
      m_OrderTotalItemPicked = 0

      connOrdersDetailsSelect3 = dsDefault.GetReadOnlyConnection()
      cmOrdersDetailsSelect3 = connOrdersDetailsSelect3.GetCommand("SELECT [OrderID], [ProductID], [OrderItemQua" _
                                                                   + "ntity], [OrderItemWeight] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER B" _
                                                                   + "Y [OrderID] ", False)
      If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
         cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
      End If
      cmOrdersDetailsSelect3.SetParameter(0, OrderID)
      cmOrdersDetailsSelect3.ErrorMask = ErrorMask.NotFound
      OrdersDetailsSelect3 = cmOrdersDetailsSelect3.FetchData()
      Dim pickedWeight As Decimal = 0D
      Do While cmOrdersDetailsSelect3.HasMoreRows AndAlso (OrdersDetailsSelect3.GetInt32(0) = OrderID)
         pickedWeight += OrdersDetailsSelect3.GetDecimal(3)
         m_OrderTotalItemPicked = CInt(m_OrderTotalItemPicked + OrdersDetailsSelect3.GetDecimal(2))
         cmOrdersDetailsSelect3.HasMoreRows = OrdersDetailsSelect3.Read()
      Loop
      m_OrderTotalItemPickedWeight = CInt(pickedWeight)
      OrdersDetailsSelect3.Close()
      dsDefault.CloseConnection(connOrdersDetailsSelect3)
   End Sub


#Region "Setup DBMS and Disposable Error"
   ''' <summary>
   ''' Disposes the shared data store. It runs at the end of executePrivate and in the Finally
   ''' blocks of the typed Fill and FillPage.
   ''' </summary>
   Protected Sub Cleanup()
      dsDefault.Dispose()
   End Sub
#End Region

#Region "AddRow"
   ''' <summary>
   ''' Accepting changes right after the add marks the row Unchanged, so GetChanges on the dataset
   ''' does not report filled orders as new rows.
   ''' </summary>
   Private Sub AddRowOrders()
      OrderViewSet.Orders.AddOrdersRow(rowOrders)
      rowOrders.AcceptChanges()
   End Sub
#End Region

#End Region

   Private resourceManager As System.Resources.ResourceManager
   ''' <summary>
   ''' Resets every filter, query string and per-row field so nothing carries over from an earlier
   ''' fill. The Transaction property is not cleared.
   ''' </summary>
   Private Sub Initialize()
      resourceManager = Deklarit.Utils.ResourceManager.Instance
      m_lngOrderID = 0
      m_strOrderNo = ""
      m_strCompanyName = ""
      m_dteStartCheckoutDate = DateTime.MinValue
      m_dteEndCheckoutDate = DateTime.MinValue
      m_blnUnpackaged = False
      m_blnHalfPackaged = False
      m_blnPackaged = False
      m_blnOrderInactive = False
      m_blnExported = False
      m_blnReady = False
      m_intTruckRun = 0
      m_strInvoiceNo = ""
      m_intOrderLocation = 0
      scmdbuf = ""
      sWhereString = ""
      m_RecordCount = 0
      sDynWhereString = ""
      GXt_char2 = ""
      GXt_char1 = ""
      sDynOrderString = ""
      sDynRevOrderString = ""
      sWhereSep = ""
      m__OrderIDIsNull = False
      m_OrderID = 0
      m__EmployeeFirstNameIsNull = False
      m_EmployeeFirstName = ""
      m__EmployeeLastNameIsNull = False
      m_EmployeeLastName = ""
      m__CompanyNameIsNull = False
      m_CompanyName = ""
      m__CompanyTelIsNull = False
      m_CompanyTel = ""
      m__OrderNoIsNull = False
      m_OrderNo = ""
      m__OrderDiscountIsNull = False
      m_OrderDiscount = 0
      m__OrderedDateIsNull = False
      m_OrderedDate = DateTime.MinValue
      m__OrderPackagedIsNull = False
      m_OrderPackaged = False
      m__OrderHalfPackagedIsNull = False
      m_OrderHalfPackaged = False
      m__OrderCheckoutDateIsNull = False
      m_OrderCheckoutDate = DateTime.MinValue
      m__CompanyTruckRunNoIsNull = False
      m_CompanyTruckRunNo = 0
      m__FreightCompanyDescriptionIsNull = False
      m_FreightCompanyDescription = ""
      m__OrdersLocationDescriptionIsNull = False
      m_OrdersLocationDescription = ""
      m__OrderInactiveIsNull = False
      m_OrderInactive = False
      m__OrderReadyIsNull = False
      m_OrderReady = False
      m__OrderExportedIsNull = False
      m_OrderExported = False
      m__OrderPrintedIsNull = False
      m_OrderPrinted = False
      m__OrderAccountIDIsNull = False
      m_OrderAccountID = ""
      m__EmployeeIDIsNull = False
      m_EmployeeID = 0
      m__CompanyIDIsNull = False
      m_CompanyID = 0
      m__FreightCompanyIDIsNull = False
      m_FreightCompanyID = 0
      m__OrdersLocationIDIsNull = False
      m_OrdersLocationID = 0
      m_OrderTotalCostWithDiscount = 0
      m__OrderTotalCostIsNull = False
      m_OrderTotalCost = 0
      m_ItemTotalPrice = 0
      m_OrderTotalItemOrdered = 0
      m_OrderTotalWeight = 0
      m_OrderTotalItemPickedWeight = 0
      m_OrderTotalItemPicked = 0
      ' When no transaction was set on the adapter, it takes one stored in the current thread's
      ' named data slot. Once found, that transaction stays on the adapter for later fills.
      If (Me.Transaction Is Nothing) Then
         Me.Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
      End If
   End Sub

End Class

''' <summary>
''' What callers reach on OrderViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IOrderViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As OrderViewDataSet, ByVal lngOrderID As Int32, ByVal strOrderNo As String, ByVal strCompanyName As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal blnUnpackaged As Boolean, ByVal blnHalfPackaged As Boolean, ByVal blnPackaged As Boolean, ByVal blnOrderInactive As Boolean, ByVal blnExported As Boolean, ByVal blnReady As Boolean, ByVal intTruckRun As Short, ByVal strInvoiceNo As String, ByVal intOrderLocation As Int32) As Integer
  Function FillPage(ByVal dataSet As OrderViewDataSet, ByVal lngOrderID As Int32, ByVal strOrderNo As String, ByVal strCompanyName As String, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal blnUnpackaged As Boolean, ByVal blnHalfPackaged As Boolean, ByVal blnPackaged As Boolean, ByVal blnOrderInactive As Boolean, ByVal blnExported As Boolean, ByVal blnReady As Boolean, ByVal intTruckRun As Short, ByVal strInvoiceNo As String, ByVal intOrderLocation As Int32, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
