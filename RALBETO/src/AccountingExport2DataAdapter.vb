Option Strict Off
Option Explicit On 
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit
Imports Deklarit.Data
Imports Deklarit.Utils
''' <summary>
''' Reads orders whose checkout date falls in a range, joined with their employee and company, and
''' writes into the Orders table of an AccountingExport2DataSet only those whose detail lines add up
''' to a non-zero cost. Rows are only read and added: Update throws, and every added row is accepted
''' at once.
''' </summary>
Public Class AccountingExport2DataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter
	Implements IAccountingExport2DataAdapter
	''' <summary>
	''' The dataset the current fill writes into. Every Fill and FillPage overload sets it, and
	''' executePrivate and AddRowOrders read it, so one instance should not run two fills at the
	''' same time.
	''' </summary>
	Private AccountingExport2Set As AccountingExport2DataSet
	''' <summary>
	''' When set, executePrivate runs the main order query on this transaction's connection.
	''' Initialize fills it from a thread data slot whenever it is still Nothing.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction

	''' <summary>
	''' Raw filter text as the caller gave it to Filter. filterString holds the form QueryHelper
	''' produces, which both the count query and the fill queries place right after WHERE.
	''' </summary>
	Private filterCondition As String
	Private filterString As String
	Private filterStringCond As String

    ''' <summary>
    ''' Rebuilt from Order by the constructor and by each fill. It is empty when the list is empty,
    ''' so the queries then carry no ORDER BY.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get

        Set(ByVal daTransaction As IDbTransaction)
            daCurrentTransaction = daTransaction
        End Set

    End Property

    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal value As ArrayList)
            orderArray = value
        End Set
    End Property


    ''' <summary>
    ''' Builds the ORDER BY clause from OrderAttribute items. For example, OrderNo ascending then
    ''' OrderedDate descending gives " ORDER BY  T1.[OrderNo],  T1.[OrderedDate] DESC", and an empty
    ''' list gives "". A Nothing list throws. An item that is not an OrderAttribute fails the For
    ''' Each conversion.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String

        Dim currentOrder As OrderAttribute
        Dim OrderString As String = ""
        Dim Separator As String = ""

        ' The clause starts with a space so it can be appended straight after the closing
        ' parenthesis of the WHERE conditions.
        If ListOrder.Count > 0 Then
            Separator = " ORDER BY "
        End If

        For Each currentOrder In ListOrder

            If currentOrder.OrderAttributeAscending Then

                OrderString = OrderString & Separator & " " & currentOrder.OrderAttributeString

            Else
                OrderString = OrderString & Separator & " " & currentOrder.OrderAttributeString & " DESC"

            End If

            ' Only the first column gets " ORDER BY " in front of it; every later column is
            ' preceded by a comma.
            Separator = ", "
        Next

        Return OrderString

    End Function

    ''' <summary>
    ''' The getter returns fixed values and the setter drops its input, so setting mapping or schema
    ''' actions has no effect on how rows are filled.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
            ' do nothing 
        End Set
    End Property

    Public Property MissingSchemaAction() As MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
            ' do nothing
        End Set
    End Property

    ''' <summary>
    ''' A new, empty collection is returned on every call, so any mapping added to it is lost and
    ''' never used by Fill.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            Return New Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Runs no query and ignores schemaType. It returns the tables already in dataSet as an array,
    ''' which is empty when dataSet has no tables.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim list(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(list, 0)
        Return list
    End Function

    Public Overridable Function Update(ByVal dataSet As DataSet) As Int32 Implements System.Data.IDataAdapter.Update
        ' do nothing, don't allow update
        Throw New InvalidOperationException
    End Function

    ''' <summary>
    ''' Created on first call to GetFillParameters. The parameterless Fill and FillPage overloads
    ''' read the two dates from the Value of these objects, so a caller must get them and set both
    ''' values before calling those overloads, or they throw ArgumentException.
    ''' </summary>
    Private fillDataParameters() As SqlParameter

    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim parameter As SqlParameter
            ' These names have no @. Only the Value of these objects is ever read; each query
            ' command builds its own @ parameters.
            parameter = New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
            Dim parameter1 As SqlParameter
            parameter1 = New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
            ' The bound 1 makes a two-element array: index 0 holds the start date and index 1 the
            ' end date, which is the order the Fill overloads read them in.
            fillDataParameters = New SqlParameter(1) {parameter, parameter1}
        End If

        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Resets the per-row state, truncates both dates to whole seconds and rebuilds the sort
    ''' clause. It then reads every matching row (startRow 0, maxRows -1). The result is the growth
    ''' of the Orders table, so rows already present are not counted: for example, 3 rows before and
    ''' 5 after returns 2.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExport2DataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Int32
        AccountingExport2Set = dataSet
        ' This must run before the dates are stored, because Initialize resets both date fields to
        ' MinValue.
        Initialize()

        m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        orderString = GetOrderString(Order)

        Dim rowsBefore As Int32 = dataSet.Orders.Rows.Count
        Try

            executePrivate(0, -1)
        Finally
            ' Runs in Finally so dsDefault is disposed even when the query or row building throws.
            Cleanup()
        End Try

        Return dataSet.Orders.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Prepares the same state as Fill but passes the paging values through to executePrivate. It
    ''' returns 0 whatever was added, so callers must count rows in dataSet.Orders themselves.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExport2DataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Int32, ByVal maxRows As Int32) As Int32
        AccountingExport2Set = dataSet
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
    ''' Counts with the same joins, filter and date range as the fill queries. It passes the dates
    ''' without truncating milliseconds, and it skips the non-zero cost test, so it can report more
    ''' orders than a fill adds.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Int32
        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
    End Function

    Private m_dteStartCheckoutDate As DateTime
    Private m_dteEndCheckoutDate As DateTime

    Private scmdbuf As String

    ''' <summary>
    ''' Built in the constructor from Configuration.ConnectionString. Every connection and command
    ''' goes through it, and Cleanup disposes it at the end of each fill.
    ''' </summary>
    Private dsDefault As DataStore
    Private resourceManager As System.Resources.ResourceManager

    ''' <summary>
    ''' Order starts as an empty list, so until a caller adds sort columns orderString is "" and
    ''' rows come back in whatever order the server returns them.
    ''' </summary>
    Public Sub New()
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        Init_order_Orders()
        orderString = GetOrderString(Order)
    End Sub

    ''' <summary>
    ''' Select1 serves the count query, Select2 the main order query, and OrdersDetailsSelect1 the
    ''' per-order detail query run once for each order read.
    ''' </summary>
    Private connOrdersSelect1 As ReadOnlyConnection
    Private cmOrdersSelect1 As ReadOnlyCommand
    Private OrdersSelect1 As IDataReader


    Private connOrdersSelect2 As ReadOnlyConnection
    Private cmOrdersSelect2 As ReadOnlyCommand
    Private OrdersSelect2 As IDataReader

    Private connOrdersDetailsSelect1 As ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader


    ''' <summary>
    ''' The row being built for the current order. It is only added to the table if that order's
    ''' cost is non-zero.
    ''' </summary>
    Private rowOrders As AccountingExport2DataSet.OrdersRow
    ''' <summary>
    ''' The m_ fields hold the current reader row's values. Each matching m__…IsNull flag is passed
    ''' to the Db read for its column and then decides whether DBNull goes into the row.
    ''' </summary>
    Private m_RecordCount As Int32
    Private m_OrderID As Int32
    Private m_OrderAccountID As String
    Private m_OrderNo As String
    Private m_OrderedDate As DateTime
    Private m_OrderCheckoutDate As DateTime
    Private m_CompanyName As String
    Private m_CompanyCode As String
    Private m_CompanyTruckRunNo As Int32
    Private m_EmployeeFirstName As String
    Private m_EmployeeLastName As String
    Private m_OrderPackaged As Boolean
    Private m_OrderHalfPackaged As Boolean
    Private m_OrderReady As Boolean
    Private m_OrderInactive As Boolean
    Private m_OrderExported As Boolean
    Private m_EmployeeID As Int32
    Private m_CompanyID As Int32
    Private m_CompanyCustomText5 As String
    ''' <summary>
    ''' Set by GetOrderTotalCost for the current order. m_ItemTotalPrice holds the price of a single
    ''' detail line.
    ''' </summary>
    Private m_OrderTotalCost As Decimal
    Private m_OrderTotalWeight As Decimal
    Private m_ItemTotalPrice As Decimal

    Private m__OrderIDIsNull As Boolean
    Private m__OrderAccountIDIsNull As Boolean
    Private m__OrderNoIsNull As Boolean
    Private m__OrderedDateIsNull As Boolean
    Private m__OrderCheckoutDateIsNull As Boolean
    Private m__CompanyNameIsNull As Boolean
    Private m__CompanyCodeIsNull As Boolean
    Private m__CompanyTruckRunNoIsNull As Boolean
    Private m__EmployeeFirstNameIsNull As Boolean
    Private m__EmployeeLastNameIsNull As Boolean
    Private m__OrderPackagedIsNull As Boolean
    Private m__OrderHalfPackagedIsNull As Boolean
    Private m__OrderReadyIsNull As Boolean
    Private m__OrderInactiveIsNull As Boolean
    Private m__OrderExportedIsNull As Boolean
    Private m__EmployeeIDIsNull As Boolean
    Private m__CompanyIDIsNull As Boolean
    Private m__CompanyCustomText5IsNull As Boolean

    ''' <summary>
    ''' Uses its own read-only connection, never the transaction, and does not call Initialize, so
    ''' the Filter value set beforehand applies. A DBNull count becomes 0. The reader and connection
    ''' are closed in Finally even if the command fails.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Int32

        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        OrdersSelect1 = Nothing
        Try
        ' The company join is LEFT, but under SQL comparison rules the CompanyCustomText5 <> 'Y'
        ' condition is unknown when that value is NULL. That excludes orders with no company, as
        ' well as those whose text is NULL.
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[CompanyCustomText5] <> 'Y') ", False)

        ' Parameters are added only when the command has none, so a command that already carries
        ' them keeps exactly two, and positions 0 and 1 stay start and end date.
        If (cmOrdersSelect1.IDbCommand.Parameters.Count = 0) Then

            cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))

        End If

        cmOrdersSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)

        cmOrdersSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersSelect1.ErrorMask = (ErrorMask.Default)
        OrdersSelect1 = cmOrdersSelect1.FetchData()

        If OrdersSelect1.IsDBNull(0) Then

            m_RecordCount = 0
        Else
            m_RecordCount = OrdersSelect1.GetInt32(0)
        End If

        Finally
            If Not (OrdersSelect1 Is Nothing) Then
                OrdersSelect1.Close()
            End If

            dsDefault.CloseConnection(connOrdersSelect1)
        End Try

        Return m_RecordCount
    End Function

    ''' <summary>
    ''' A typed dataset is filled directly. Any other DataSet gets a fresh AccountingExport2DataSet
    ''' filled and merged into it, and the count returned is what the fresh set received. Both paths
    ''' rely on the fill parameters having been set.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Int32 Implements System.Data.IDataAdapter.Fill, IAccountingExport2DataAdapter.Fill
        AccountingExport2Set = TryCast(dataSet, AccountingExport2DataSet)

        If Not (AccountingExport2Set Is Nothing) Then

            Return Fill(AccountingExport2Set)
        End If

        ' create a new AccountingExport2DataSet
        AccountingExport2Set = New AccountingExport2DataSet()

        Dim rowsAdded As Int32 = Fill(AccountingExport2Set)

        ' merge the data into the new schema
        dataSet.Merge(AccountingExport2Set)

        Return rowsAdded
    End Function

    ''' <summary>
    ''' Same dispatch as Fill(DataSet), but for one page. It returns 0 on both paths.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Int32, ByVal maxRows As Int32) As Int32
        AccountingExport2Set = TryCast(dataSet, AccountingExport2DataSet)

        If Not (AccountingExport2Set Is Nothing) Then
            Return FillPage(AccountingExport2Set, startRow, maxRows)
        End If

        ' create a new AccountingExport2DataSet
        AccountingExport2Set = New AccountingExport2DataSet()

        FillPage(AccountingExport2Set, startRow, maxRows)

        ' merge the data into the new schema
        dataSet.Merge(AccountingExport2Set)

        Return 0
    End Function

    ''' <summary>
    ''' The dates come from the text of each parameter's Value, parsed with DateTime.Parse. A Value
    ''' that is Nothing, or whose text is not a date, throws before any query runs.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExport2DataSet) As Int32

        If Not (fillDataParameters Is Nothing) Then

            Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()))
        Else

            Throw New ArgumentException
        End If

        Return 0
    End Function

    Public Overridable Function FillPage(ByVal dataSet As AccountingExport2DataSet, ByVal startRow As Int32, ByVal maxRows As Int32) As Int32
        If Not (fillDataParameters Is Nothing) Then

            FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), startRow, maxRows)
        Else

            Throw New ArgumentException
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Picks a connection, builds the SQL for the paging mode and binds both dates. It then walks
    ''' the reader, computing totals for each order and adding rows with non-zero cost until maxRows
    ''' rows are added. At the end it closes the reader and connection and disposes dsDefault.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Int32, ByVal maxRows As Int32)

        ' Running on the transaction's own connection lets this read see work done earlier in that
        ' transaction.
        If Not (daCurrentTransaction Is Nothing) Then

            connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else

            connOrdersSelect2 = dsDefault.GetReadOnlyConnection()
        End If

        ' There are three shapes of query. With maxRows 0 or more and startRow 0, the query takes
        ' TOP maxRows. With maxRows 0 or more and startRow above 0, it nests TOP queries; for
        ' example, startRow 20 and maxRows 10 drop the first 20 IDs in sort order and keep the
        ' next 10. With a negative maxRows, it reads everything and skips rows on the client.
        If (maxRows >= 0) Then

            If (startRow = 0) Then

                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderID], T1.[OrderAccountID], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyName], T3.[CompanyCode], T3.[CompanyTruckRunNo], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID], T3.[CompanyCustomText5] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[CompanyCustomText5] <> 'Y')" + orderString + ""
            Else

                ' TOP limits orders before the zero-cost test runs, so a page can hold fewer than
                ' maxRows rows. An OrderID can appear only once per page because pages are picked
                ' by ID.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyName], T3.[CompanyCode], T3.[CompanyTruckRunNo], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID], T3.[CompanyCustomText5] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[CompanyCustomText5] <> 'Y') AND T1.[OrderID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[CompanyCustomText5] <> 'Y')" + orderString + ")" + orderString + ")" + orderString + ""
            End If
        Else

            scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyName], T3.[CompanyCode], T3.[CompanyTruckRunNo], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID], T3.[CompanyCustomText5] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[CompanyCustomText5] <> 'Y')" + orderString + " "
        End If

        cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)
        If (cmOrdersSelect2.IDbCommand.Parameters.Count = 0) Then

                cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
                cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))

            End If

            cmOrdersSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)

            cmOrdersSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
            cmOrdersSelect2.ErrorMask = (ErrorMask.Default)
            OrdersSelect2 = cmOrdersSelect2.FetchData()


            ' Skipping happens here only when maxRows is negative; the SQL has already skipped in
            ' the other modes. The loop below reads the current row before advancing, so each pass
            ' moves one row: startRow 3 starts reading at the fourth row.
            While cmOrdersSelect2.HasMoreRows AndAlso (maxRows < 0) AndAlso (startRow > 0)
                cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read()
                startRow = startRow - 1

            End While

            Dim count As Int32 = 0

            ' count counts rows added, not rows read, so zero-cost orders don't use up the page.
            ' With maxRows -1 the count never matches and every row is read. With maxRows 0
            ' nothing is read.
            Do While cmOrdersSelect2.HasMoreRows AndAlso (count <> maxRows)


                m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
                m_OrderAccountID = dsDefault.Db.GetString(OrdersSelect2, 1, m__OrderAccountIDIsNull)
                m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 2, m__OrderNoIsNull)
                m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 3, m__OrderedDateIsNull)
                m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersSelect2, 4, m__OrderCheckoutDateIsNull)
                m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyNameIsNull)
                ' Trailing spaces are removed from the company code before it is stored.
                m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 6, m__CompanyCodeIsNull).TrimEnd(" "c)
                m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 7, m__CompanyTruckRunNoIsNull)
                m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 8, m__EmployeeFirstNameIsNull)
                m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 9, m__EmployeeLastNameIsNull)
                m_OrderPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 10, m__OrderPackagedIsNull)
                m_OrderHalfPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 11, m__OrderHalfPackagedIsNull)
                m_OrderReady = dsDefault.Db.GetBoolean(OrdersSelect2, 12, m__OrderReadyIsNull)
                m_OrderInactive = dsDefault.Db.GetBoolean(OrdersSelect2, 13, m__OrderInactiveIsNull)
                m_OrderExported = dsDefault.Db.GetBoolean(OrdersSelect2, 14, m__OrderExportedIsNull)
                m_EmployeeID = dsDefault.Db.GetInt32(OrdersSelect2, 15, m__EmployeeIDIsNull)
                m_CompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 16, m__CompanyIDIsNull)
                m_CompanyCustomText5 = dsDefault.Db.GetString(OrdersSelect2, 17, m__CompanyCustomText5IsNull)

                m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 8, m__EmployeeFirstNameIsNull)
                m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 9, m__EmployeeLastNameIsNull)
                m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyNameIsNull)
                m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 6, m__CompanyCodeIsNull).TrimEnd(" "c)
                m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 7, m__CompanyTruckRunNoIsNull)

                m_CompanyCustomText5 = dsDefault.Db.GetString(OrdersSelect2, 17, m__CompanyCustomText5IsNull)

                ' Sets m_OrderTotalCost and m_OrderTotalWeight for this order. It opens a separate
                ' connection for each order, outside any transaction.
                GetOrderTotalCost(m_OrderID)

                ' Orders whose detail lines add up to exactly zero are never added, and neither
                ' are orders with no detail lines.
                If Not (m_OrderTotalCost = Convert.ToDecimal(0)) Then

                    rowOrders = AccountingExport2Set.Orders.NewOrdersRow()
                    ' Each column gets DBNull when its null flag was set by the read, otherwise
                    ' the value read.
                    rowOrders("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
                    rowOrders("OrderAccountID") = IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID)
                    rowOrders("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
                    rowOrders("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
                    rowOrders("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
                    rowOrders("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
                    rowOrders("CompanyCode") = IIf(m__CompanyCodeIsNull, Convert.DBNull, m_CompanyCode)
                    rowOrders("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
                    rowOrders("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
                    rowOrders("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)

                    '<posting modification - 2003-06-20>

                    rowOrders.OrderTotalWeight = m_OrderTotalWeight
                    ' The totals are written without null checks because GetOrderTotalCost always
                    ' leaves them numeric, at least zero.
                    rowOrders.OrderTotalCost = m_OrderTotalCost

                    '</posting modification - 2003-06-20>

                    rowOrders("OrderPackaged") = IIf(m__OrderPackagedIsNull, Convert.DBNull, m_OrderPackaged)
                    rowOrders("OrderHalfPackaged") = IIf(m__OrderHalfPackagedIsNull, Convert.DBNull, m_OrderHalfPackaged)
                    rowOrders("OrderReady") = IIf(m__OrderReadyIsNull, Convert.DBNull, m_OrderReady)
                    rowOrders("OrderInactive") = IIf(m__OrderInactiveIsNull, Convert.DBNull, m_OrderInactive)
                    rowOrders("OrderExported") = IIf(m__OrderExportedIsNull, Convert.DBNull, m_OrderExported)

                    ' AddRowOrders also accepts the row, so it enters the table as Unchanged
                    ' rather than as a pending insert.
                    AddRowOrders()
                    count = count + 1

                End If
                ' The reader advances after every row, whether or not the row was added.
                cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read()
            Loop

            OrdersSelect2.Close()

            dsDefault.CloseConnection(connOrdersSelect2)

            Cleanup()
    End Sub

    ''' <summary>
    ''' Walks the detail lines for one order. A line not marked weight-based costs quantity times
    ''' unit price; a weight-based line costs weight times unit price. For example, quantity 3 at
    ''' 2.50 gives 7.50, and weight 1.2 at 4.00 gives 4.80, so the total is 12.30. Total weight adds
    ''' the weight column of every line, weight-based or not.
    ''' </summary>
    Protected Sub GetOrderTotalCost(ByVal OrderID As Int32)

        m_OrderTotalCost = Convert.ToDecimal(0.0)
        m_OrderTotalWeight = Convert.ToDecimal(0)
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)

        If (cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0) Then

            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmOrdersDetailsSelect1.SetParameter(0, OrderID)
        cmOrdersDetailsSelect1.ErrorMask = (ErrorMask.Default)
        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()

        ' The loop also stops at the first row with another OrderID. The typed getters expect
        ' non-null values in these columns, and a DBNull there makes them throw.
        While cmOrdersDetailsSelect1.HasMoreRows AndAlso (OrdersDetailsSelect1.GetInt32(0) = OrderID)

            If Not OrdersDetailsSelect1.GetBoolean(3) Then

                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
            Else

                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
            End If
            m_OrderTotalCost = m_OrderTotalCost + m_ItemTotalPrice
            m_OrderTotalWeight = m_OrderTotalWeight + OrdersDetailsSelect1.GetDecimal(2)
            cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read()

        End While

        OrdersDetailsSelect1.Close()

        dsDefault.CloseConnection(connOrdersDetailsSelect1)

    End Sub

    ''' <summary>
    ''' Disposes the data store. Fill and FillPage call this from Finally, and executePrivate calls
    ''' it after closing its reader.
    ''' </summary>
    Protected Sub Cleanup()

        dsDefault.Dispose()

    End Sub

    ''' <summary>
    ''' Accepting right after adding keeps the row free of pending changes. That suits this adapter,
    ''' whose Update never writes anything back.
    ''' </summary>
    Private Sub AddRowOrders()

        AccountingExport2Set.Orders.AddOrdersRow(rowOrders)

        rowOrders.AcceptChanges()

    End Sub

    ''' <summary>
    ''' The getter returns the raw text. The converted form is placed into the SQL text between
    ''' WHERE and the date condition of both the count and fill queries, not passed as a parameter.
    ''' </summary>
    Public Property Filter() As String Implements IAccountingExport2DataAdapter.Filter
        Get
            Return filterCondition
        End Get
        Set(ByVal value As String)
            filterCondition = value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    ''' <summary>
    ''' Leaves the sort list empty, so orderString stays "" until columns are added.
    ''' </summary>
    Private Sub Init_order_Orders()
        Order = New ArrayList
    End Sub

    ''' <summary>
    ''' Indexed by the numeric value of Attribute, so the two must stay in the same order. A new
    ''' enum member needs its column inserted here at the same position.
    ''' </summary>
    Private Shared attributeNames() As String = {"T1.[OrderID]", "T1.[OrderAccountID]", "T1.[OrderNo]", "T1.[OrderedDate]", "T1.[OrderCheckoutDate]", "T3.[CompanyName]", "T3.[CompanyCode]", "T3.[CompanyTruckRunNo]", "T2.[EmployeeFirstName]", "T2.[EmployeeLastName]", "T1.[OrderPackaged]", "T1.[OrderHalfPackaged]", "T1.[OrderReady]", "T1.[OrderInactive]", "T1.[OrderExported]"}

    ''' <summary>
    ''' One sort column for Order. The column text is looked up once in the constructor, so changing
    ''' OrderAttributeName afterwards does not change what GetOrderString emits.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal attributeName As Attribute, ByVal ascending As Boolean)
            OrderAttributeName = attributeName
            OrderAttributeAscending = ascending
            OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Without a direction argument the column sorts ascending.
        ''' </summary>
        Public Sub New(ByVal attributeName As Attribute)
            OrderAttributeName = attributeName
            OrderAttributeAscending = True
            OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Values run from 0 to 14 and each one picks the column at that index of attributeNames.
    ''' </summary>
    Enum Attribute
        OrderID
        OrderAccountID
        OrderNo
        OrderedDate
        OrderCheckoutDate
        CompanyName
        CompanyCode
        CompanyTruckRunNo
        EmployeeFirstName
        EmployeeLastName
        OrderPackaged
        OrderHalfPackaged
        OrderReady
        OrderInactive
        OrderExported
    End Enum

    ''' <summary>
    ''' A value outside the enum range indexes past attributeNames and throws.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return attributeNames(attribute)
    End Function

    ''' <summary>
    ''' Clears the dates, the per-row values, their null flags and the totals before each fill.
    ''' </summary>
    Private Sub Initialize()

        resourceManager = Utils.ResourceManager.Instance

        m_dteStartCheckoutDate = DateTime.MinValue
        m_dteEndCheckoutDate = DateTime.MinValue

        m_RecordCount = 0

        scmdbuf = ""


        m__OrderIDIsNull = False
        m_OrderID = 0


        m__OrderAccountIDIsNull = False
        m_OrderAccountID = ""


        m__OrderNoIsNull = False
        m_OrderNo = ""


        m__OrderedDateIsNull = False
        m_OrderedDate = DateTime.MinValue


        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = DateTime.MinValue


        m__CompanyNameIsNull = False
        m_CompanyName = ""


        m__CompanyCodeIsNull = False
        m_CompanyCode = ""


        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0


        m__EmployeeFirstNameIsNull = False
        m_EmployeeFirstName = ""


        m__EmployeeLastNameIsNull = False
        m_EmployeeLastName = ""


        m__OrderPackagedIsNull = False
        m_OrderPackaged = false


        m__OrderHalfPackagedIsNull = False
        m_OrderHalfPackaged = false


        m__OrderReadyIsNull = False
        m_OrderReady = false


        m__OrderInactiveIsNull = False
        m_OrderInactive = false


        m__OrderExportedIsNull = False
        m_OrderExported = false


        m__EmployeeIDIsNull = False
        m_EmployeeID = 0


        m__CompanyIDIsNull = False
        m_CompanyID = 0


        m__CompanyCustomText5IsNull = False
        m_CompanyCustomText5 = ""

        m_OrderTotalCost = Convert.ToDecimal(0.0)
        m_OrderTotalWeight = Convert.ToDecimal(0)
        m_ItemTotalPrice = Convert.ToDecimal(0.0)

        ' The thread slot is read only while no transaction is set. Once one is found it stays on
        ' this instance for later fills until a caller replaces it.
        If (Transaction Is Nothing) Then

            Transaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
    End Sub

End Class

''' <summary>
''' What callers reach on AccountingExport2DataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExport2DataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Called through this interface, Fill reads its dates from the fill parameters, so
  ''' GetFillParameters values must be set first.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As DataSet) As Int32
  Property Filter() As String
#End Region
End Interface
