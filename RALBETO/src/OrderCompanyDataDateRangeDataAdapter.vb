Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Threading
Imports Deklarit.Data
Imports Deklarit.Utils.ResourceManager
Imports System.Resources


''' <summary>
''' Runs read-only queries that load one company's orders with a checkout date in a given range into
''' the typed Orders table, joining each order's employee and left-joining its company. Callers set
''' Order, Filter and, if needed, Transaction or the fill parameters, then call a Fill or FillPage
''' overload. Every overload ends in executePrivate, which builds the SELECT from filterString and
''' orderString, reads each row into the m_ member fields and calls GetOrderTotalCost to sum that
''' order's detail lines before adding an OrdersRow. Because per-row values live in shared instance
''' fields, calls on one instance must not overlap. GetRecordCount runs its own COUNT query, and
''' Update throws, so the adapter only reads.
''' </summary>
Public Class OrderCompanyDataDateRangeDataAdapter
    Inherits System.MarshalByRefObject
	Implements IDataAdapter, IOrderCompanyDataDateRangeDataAdapter

    ' Declare class variables to be filled
    Private OrderCompanyDataDateRangeSet As OrderCompanyDataDateRangeDataSet
	''' <summary>
	''' When set, executePrivate runs its main query on this transaction's connection instead of
	''' opening its own. Initialize fills it from the thread's named data slot if it is still
	''' Nothing.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction
    Private filterCondition As String
    ''' <summary>
    ''' Text returned by QueryHelper.AddFilterString, pasted verbatim into every WHERE clause of
    ''' executePrivate in front of the fixed date and company conditions; it stays Nothing until
    ''' Filter is set.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    Private orderString As String
    ''' <summary>
    ''' List of OrderAttribute items that GetOrderString turns into the ORDER BY text; it must never
    ''' be Nothing, because GetOrderString reads its Count.
    ''' </summary>
    Private orderArray As ArrayList
	
    ''' <summary>
    ''' Created once by GetFillParameters and then reused; the parameterless Fill and FillPage
    ''' overloads read the start date, end date and company id from positions 0, 1 and 2.
    ''' </summary>
    Private fillDataParameters As SqlParameter()

    Private rowOrders As OrderCompanyDataDateRangeDataSet.OrdersRow
    ''' <summary>
    ''' m_dteStartCheckoutDate, m_dteEndCheckoutDate and m_lngCompanyID hold the arguments of the last Fill or FillPage, and
    ''' executePrivate binds them to the three query parameters.
    ''' </summary>
    Private m_lngCompanyID As Integer
    ''' <summary>
    ''' Holds only the result of the last GetRecordCount call; the fill methods reset it and never
    ''' set it otherwise.
    ''' </summary>
    Private m_RecordCount As Integer
    Private m_OrderID As Integer
    Private m_CompanyTruckRunNo As Integer
    Private m_EmployeeID As Integer
    Private m_CompanyID As Integer
    Private m_OrderDiscount As Decimal
    Private m_OrderTotalCostWithDiscount As Decimal
    Private m_OrderTotalCost As Decimal
    Private m_OrderTotalWeight As Decimal
    Private m_ItemTotalPrice As Decimal
    ''' <summary>
    ''' SQL text built by executePrivate; which of three shapes it takes depends on startRow and
    ''' maxRows.
    ''' </summary>
    Private scmdbuf As String
    Private m_dteStartCheckoutDate As Date
    Private m_dteEndCheckoutDate As Date
    Private m_OrderedDate As Date
    Private m_OrderCheckoutDate As Date
    ''' <summary>
    ''' Each IsNull flag is passed with its dsDefault.Db read and checked when the row is written,
    ''' where True stores DBNull in that column instead of the m_ value.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean
    Private m__EmployeeFirstNameIsNull As Boolean
    Private m__EmployeeLastNameIsNull As Boolean
    Private m__CompanyNameIsNull As Boolean
    Private m__OrderNoIsNull As Boolean
    Private m__OrderedDateIsNull As Boolean
    Private m__OrderCheckoutDateIsNull As Boolean
    Private m__OrderDiscountIsNull As Boolean
    Private m__OrderPackagedIsNull As Boolean
    Private m_OrderPackaged As Boolean
    Private m__OrderHalfPackagedIsNull As Boolean
    Private m_OrderHalfPackaged As Boolean
    Private m__CompanyTruckRunNoIsNull As Boolean
    Private m__OrderInactiveIsNull As Boolean
    Private m_OrderInactive As Boolean
    Private m__OrderReadyIsNull As Boolean
    Private m_OrderReady As Boolean
    Private m__EmployeeIDIsNull As Boolean
    Private m__CompanyIDIsNull As Boolean
    Private m__OrderTotalCostIsNull As Boolean
    Private m_EmployeeFirstName As String
    Private m_EmployeeLastName As String
    Private m_CompanyName As String
    Private m_OrderNo As String
    ''' <summary>
    ''' Built once in the constructor, and all connections for the fill, detail and count queries
    ''' come from it.
    ''' </summary>
    Private dsDefault As DataStore
    Private resourceManager As ResourceManager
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
    ''' One ORDER BY term: a column from Attribute and its direction, with the SQL column text
    ''' resolved when the term is built.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            ' The enum value is used directly as an index into attributeNames, so the two must
            ' stay in the same order.
            Me.OrderAttributeString = attributeNames(orderAttributeName)
        End Sub

        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(orderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' The values are positions in attributeNames; a new member needs its column text added at the
    ''' same position there.
    ''' </summary>
    Public Enum Attribute
        OrderID
        EmployeeFirstName
        EmployeeLastName
        CompanyName
        OrderNo
        OrderedDate
        OrderCheckoutDate
        OrderDiscount
        OrderPackaged
        OrderHalfPackaged
        CompanyTruckRunNo
        OrderInactive
        OrderReady
    End Enum

    ''' <summary>
    ''' Alias-qualified columns matching the FROM clause of executePrivate: T1 is Orders, T2 is
    ''' Employee and T3 is Company.
    ''' </summary>
    Private Shared attributeNames As String() =
    New String() {
        "T1.[OrderID]",
        "T2.[EmployeeFirstName]",
        "T2.[EmployeeLastName]",
        "T3.[CompanyName]",
        "T1.[OrderNo]",
        "T1.[OrderedDate]",
        "T1.[OrderCheckoutDate]",
        "T1.[OrderDiscount]",
        "T1.[OrderPackaged]",
        "T1.[OrderHalfPackaged]",
        "T3.[CompanyTruckRunNo]",
        "T1.[OrderInactive]",
        "T1.[OrderReady]"
    }

    Public Sub New()
        MyBase.New()

        ' The constructor builds the data store, then Init_order_Orders, then the default
        ' orderString; Order must exist before GetOrderString reads its Count.
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        Init_order_Orders()

        ' The default order of the result set
        orderString = GetOrderString(Order)

    End Sub

    ' Define the current, if any, transaction
    Public Property Transaction As IDbTransaction Implements IOrderCompanyDataDateRangeDataAdapter.Transaction
		Get
			Return daCurrentTransaction
		End Get

		Set(ByVal Value As IDbTransaction)
			daCurrentTransaction = Value
		End Set
	End Property

    ' Define the current order
    Public Property Order As ArrayList Implements IOrderCompanyDataDateRangeDataAdapter.Order
        Get
            Return orderArray
        End Get

        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Example: [OrderNo ascending, OrderedDate descending] gives " ORDER BY  T1.[OrderNo],
    ''' T1.[OrderedDate] DESC". An empty list gives "", so the query is left unsorted.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim orderString As String = ""
        Dim delimiterString As String = ""
        If (ListOrder.Count > 0) Then
            delimiterString = " ORDER BY "
        End If
        Dim orderItem As OrderAttribute
        For Each orderItem In ListOrder
            If (orderItem.OrderAttributeAscending) Then
                orderString = orderString & delimiterString & " " &
                    orderItem.OrderAttributeString
            Else
                orderString = orderString & delimiterString & " " &
                    orderItem.OrderAttributeString & " DESC"
            End If
            ' After the first term the prefix becomes a comma, so " ORDER BY " appears only once.
            delimiterString = ", "
        Next orderItem

        Return orderString
    End Function

    ' Dummy implementation of adapter properties
	Public Property MissingMappingAction As MissingMappingAction Implements IOrderCompanyDataDateRangeDataAdapter.MissingMappingAction
		Get
			' Both mapping properties report fixed values, and their setters discard whatever is
			' assigned.
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As MissingMappingAction)
		End Set
	End Property

    Public Property MissingSchemaAction As MissingSchemaAction Implements IOrderCompanyDataDateRangeDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
        Set(ByVal Value As MissingSchemaAction)
		End Set
    End Property

    Public ReadOnly Property TableMappings As ITableMappingCollection Implements IOrderCompanyDataDateRangeDataAdapter.TableMappings
		Get
			' A new empty collection is returned on every read, so mappings added to it are not
			' kept.
			Dim tableMappingCollection As New DataTableMappingCollection()

			Return tableMappingCollection
		End Get
	End Property

    ' Dummy implementation of interface method
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IOrderCompanyDataDateRangeDataAdapter.FillSchema
		' No schema is read from the database; this returns the tables the dataset already holds.
		' An upper bound of Count - 1 gives an array of Count slots, which is empty for a dataset
		' with no tables.
		Dim dataTables As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}

        dataSet.Tables.CopyTo(dataTables, 0)

        Return dataTables
    End Function

    ' Dummy implementation of interface method
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IOrderCompanyDataDateRangeDataAdapter.Update
		' Always throws, since the adapter writes nothing back.
		Throw New InvalidOperationException()
    End Function

    ' Dataset parameters may be set on the data adapter
    Public Overridable Function GetFillParameters As IDataParameter() Implements IOrderCompanyDataDateRangeDataAdapter.GetFillParameters
        ' Built only on the first call, so callers that set Value on the returned parameters
        ' affect later parameterless Fill and FillPage calls.
        If (fillDataParameters Is Nothing) Then
            Dim dteStartCheckoutDateParm As SqlParameter =
                New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
            Dim dteEndCheckoutDateParm As SqlParameter =
                New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
            Dim lngCompanyIDParm As SqlParameter = New SqlParameter("lngCompanyID", SqlDbType.Int)
            fillDataParameters = New SqlParameter() {dteStartCheckoutDateParm, _
                dteEndCheckoutDateParm, _
                lngCompanyIDParm}
        End If
        Return fillDataParameters
    End Function

    ' Typed dataset fill method
    Public Overridable Function Fill(ByVal dataSet As OrderCompanyDataDateRangeDataSet, _
        ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As Integer) As Integer

        ' Initialize clears m_dteStartCheckoutDate, m_dteEndCheckoutDate and m_lngCompanyID, so it must run before they are
        ' assigned here.
        OrderCompanyDataDateRangeSet = dataSet
        Dim rowsBefore As Integer = dataSet.Orders.Rows.Count

        Initialize()

        m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        m_lngCompanyID = lngCompanyID

        ' orderString is rebuilt on every fill, so changes made to Order after construction take
        ' effect here.
        orderString = GetOrderString(Order)
        Try
            ' A maxRows of -1 makes executePrivate choose the unpaged query and never stop early,
            ' because recordCount never equals -1.
            executePrivate(0, -1)
        Finally
            Cleanup()
        End Try

        ' Returns the number of rows loaded; call GetRecordCount for the total count.
        Return dataSet.Orders.Rows.Count - rowsBefore

    End Function

    Public Overridable Function FillPage(ByVal dataSet As OrderCompanyDataDateRangeDataSet, _
        ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As Integer, _
        ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        OrderCompanyDataDateRangeSet = dataSet

        Initialize()

        m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        m_lngCompanyID = lngCompanyID

        orderString = GetOrderString(Order)
        Try
            ' Example: startRow 20 and maxRows 10 load the 21st to 30th matching orders in
            ' orderString order; startRow 0 and maxRows 10 load the first 10.
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try

        Return 0

    End Function

    Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As Integer) As Integer
        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate, lngCompanyID)
    End Function

    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As Integer) As Integer
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        OrdersSelect1 = Nothing
        Try
            ' Counts with the same joins, date range, company and filterString as executePrivate,
            ' on a new connection that ignores Transaction; the dates are bound without
            ' ResetMilliseconds.
            cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[CompanyID] = @lngCompanyID) ", False)
            If (cmOrdersSelect1.IDbCommand.Parameters.Count = 0) Then
                cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
                cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
                cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@lngCompanyID", SqlDbType.Int))
            End If

            cmOrdersSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
            cmOrdersSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
            cmOrdersSelect1.SetParameter(2, lngCompanyID)
            cmOrdersSelect1.ErrorMask = CType(1, ErrorMask)

            OrdersSelect1 = cmOrdersSelect1.FetchData
            ' The COUNT result is checked for DBNull before being read, with null counted as 0.
            If (OrdersSelect1.IsDBNull(0)) Then
                m_RecordCount = 0
            Else
                m_RecordCount = OrdersSelect1.GetInt32(0)
            End If
        Finally
            If OrdersSelect1 IsNot Nothing Then OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
        End Try

        Return (m_RecordCount)
    End Function

    ' Dataset fill method matching interface (IDataAdapter)
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IOrderCompanyDataDateRangeDataAdapter.Fill

        ' A typed dataset goes straight to the typed overload. Any other DataSet is filled through
        ' a new typed set whose rows are merged into it afterwards.
        OrderCompanyDataDateRangeSet = TryCast(dataSet, OrderCompanyDataDateRangeDataSet)

        If (OrderCompanyDataDateRangeSet IsNot Nothing) Then
            ' The variable is typed as OrderCompanyDataDateRangeDataSet, so this call resolves to
            ' the typed overload rather than calling this method again.
            Return Fill(OrderCompanyDataDateRangeSet)
        End If

        OrderCompanyDataDateRangeSet = New OrderCompanyDataDateRangeDataSet()

        Dim rowsLoaded As Integer = Fill(OrderCompanyDataDateRangeSet)

        ' Merge copies the Orders table and its rows into the caller's dataset.
        dataSet.Merge(OrderCompanyDataDateRangeSet)

        Return rowsLoaded

    End Function

    ' Page fill method matching interface
    Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderCompanyDataDateRangeDataAdapter.FillPage

        OrderCompanyDataDateRangeSet = TryCast(dataSet, OrderCompanyDataDateRangeDataSet)

        If (OrderCompanyDataDateRangeSet IsNot Nothing) Then
            Return FillPage(OrderCompanyDataDateRangeSet, startRow, maxRows)
        End If

        OrderCompanyDataDateRangeSet = New OrderCompanyDataDateRangeDataSet()

        FillPage(OrderCompanyDataDateRangeSet, startRow, maxRows)

        dataSet.Merge(OrderCompanyDataDateRangeSet)

        Return 0

    End Function

    ' Typed fill method using existing data set fill parameters
    Public Overridable Function Fill(ByVal dataSet As OrderCompanyDataDateRangeDataSet) As Integer Implements IOrderCompanyDataDateRangeDataAdapter.Fill

        ' The values set on the GetFillParameters array go through ToString and Parse, so the
        ' dates must be text that DateTime.Parse accepts under the current culture. A parameter
        ' whose Value is Nothing throws NullReferenceException.
        If (fillDataParameters IsNot Nothing) Then
            Return Fill(dataSet, _
                DateTime.Parse(fillDataParameters(0).Value.ToString()), _
                DateTime.Parse(fillDataParameters(1).Value.ToString()), _
                Integer.Parse(fillDataParameters(2).Value.ToString()))
        Else
            ' Thrown when GetFillParameters has never been called, since there are then no stored
            ' arguments to use.
            Throw (New ArgumentException)
        End If

        Return 0

    End Function

    ' Typed fill method using existing data set fill parameters
    Public Overridable Function FillPage(ByVal dataSet As OrderCompanyDataDateRangeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderCompanyDataDateRangeDataAdapter.FillPage

        If (fillDataParameters IsNot Nothing) Then
            FillPage(dataSet, _
                DateTime.Parse(fillDataParameters(0).Value.ToString()), _
                DateTime.Parse(fillDataParameters(1).Value.ToString()), _
                Integer.Parse(fillDataParameters(2).Value.ToString()), _
                startRow, _
                maxRows)
        Else
            Throw (New ArgumentException)
        End If

        Return 0

    End Function

    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
       
        ' With a transaction the query runs on that transaction's own connection and inside it, so
        ' it sees the transaction's uncommitted changes.
        If (daCurrentTransaction IsNot Nothing) Then
            connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connOrdersSelect2 = dsDefault.GetReadOnlyConnection()
        End If

        ' A negative maxRows means no paging. A maxRows of 0 or more picks TOP on the first page
        ' or a nested query for later pages.
        If (maxRows >= 0) Then ' Paging

            If startRow = 0 Then

                Me.scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyName], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderDiscount], T1.[OrderPackaged], T1.[OrderHalfPackaged], T3.[CompanyTruckRunNo], T1.[OrderInactive], T1.[OrderReady], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[CompanyID] = @lngCompanyID)" + orderString + ""

            Else

                ' Pages by exclusion: the innermost query takes the first startRow OrderIDs in
                ' orderString order, the middle one takes the next maxRows OrderIDs not among
                ' them, and the outer query loads those orders sorted again. This relies on
                ' OrderID identifying a row uniquely.
                Me.scmdbuf = "SELECT T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyName], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderDiscount], T1.[OrderPackaged], T1.[OrderHalfPackaged], T3.[CompanyTruckRunNo], T1.[OrderInactive], T1.[OrderReady], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[CompanyID] = @lngCompanyID) AND T1.[OrderID] NOT IN ( SELECT TOP " + startRow.ToString + " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[CompanyID] = @lngCompanyID)" + orderString + ")" + orderString + ")" + orderString + ""

            End If
        Else ' No paging
            ' filterString is placed directly before the fixed conditions, so whatever
            ' AddFilterString returns must join to them as valid SQL.
            Me.scmdbuf = "SELECT T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyName], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderDiscount], T1.[OrderPackaged], T1.[OrderHalfPackaged], T3.[CompanyTruckRunNo], T1.[OrderInactive], T1.[OrderReady], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[CompanyID] = @lngCompanyID)" + orderString + " "
        End If
        cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)
        ' The parameters are added only when the command has none yet, and values are then set by
        ' position 0 to 2 in that order.
        If (cmOrdersSelect2.IDbCommand.Parameters.Count = 0) Then
            cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@lngCompanyID", SqlDbType.Int))
        End If

        cmOrdersSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
        cmOrdersSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
        cmOrdersSelect2.SetParameter(2, m_lngCompanyID)
        cmOrdersSelect2.ErrorMask = CType(1, ErrorMask)

        OrdersSelect2 = cmOrdersSelect2.FetchData
        Dim recordCount As Integer = 0 
        ' Stops at maxRows even when more rows remain, which limits the TOP-only first page too.
        ' With maxRows -1 the test never matches, so every row is read.
        While cmOrdersSelect2.HasMoreRows AndAlso recordCount <> maxRows
            m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
            m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 1, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 2, m__EmployeeLastNameIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 3, m__CompanyNameIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 4, m__OrderNoIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 5, m__OrderedDateIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersSelect2, 6, m__OrderCheckoutDateIsNull)
            m_OrderDiscount = dsDefault.Db.GetDecimal(OrdersSelect2, 7, m__OrderDiscountIsNull)
            m_OrderPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 8, m__OrderPackagedIsNull)
            m_OrderHalfPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 9, m__OrderHalfPackagedIsNull)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 10, m__CompanyTruckRunNoIsNull)
            m_OrderInactive = dsDefault.Db.GetBoolean(OrdersSelect2, 11, m__OrderInactiveIsNull)
            m_OrderReady = dsDefault.Db.GetBoolean(OrdersSelect2, 12, m__OrderReadyIsNull)
            m_EmployeeID = dsDefault.Db.GetInt32(OrdersSelect2, 13, m__EmployeeIDIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 14, m__CompanyIDIsNull)
            m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 1, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 2, m__EmployeeLastNameIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 3, m__CompanyNameIsNull)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 10, m__CompanyTruckRunNoIsNull)
            ' Runs a separate detail query for each order row and leaves the sums in
            ' m_OrderTotalCost and m_OrderTotalWeight.
            GetOrderTotalCost(m_OrderID)
            ' Example: a cost of 120.00 and a discount of 15.00 give 105.00. When the discount is
            ' null, it reads as 0 and the cost is kept.
            If Not m__OrderTotalCostIsNull Then
                m_OrderTotalCostWithDiscount = m_OrderTotalCost - m_OrderDiscount
            End If

            rowOrders = OrderCompanyDataDateRangeSet.Orders.NewOrdersRow()
            ' IIf returns Object, so each column gets either DBNull or the boxed value read above.
            rowOrders.Item("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
            rowOrders.Item("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
            rowOrders.Item("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)
            rowOrders.Item("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
            rowOrders.Item("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
            rowOrders.Item("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
            rowOrders.Item("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
            rowOrders.Item("OrderDiscount") = IIf(m__OrderDiscountIsNull, Convert.DBNull, m_OrderDiscount)

            ' The three computed columns are set through typed properties and never receive
            ' DBNull.
            rowOrders.OrderTotalWeight = m_OrderTotalWeight
            rowOrders.OrderTotalCost = m_OrderTotalCost
            rowOrders.OrderTotalCostWithDiscount = m_OrderTotalCostWithDiscount
            rowOrders.Item("OrderPackaged") = IIf(m__OrderPackagedIsNull, Convert.DBNull, m_OrderPackaged)
            rowOrders.Item("OrderHalfPackaged") = IIf(m__OrderHalfPackagedIsNull, Convert.DBNull, m_OrderHalfPackaged)
            rowOrders.Item("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
            rowOrders.Item("OrderInactive") = IIf(m__OrderInactiveIsNull, Convert.DBNull, m_OrderInactive)
            rowOrders.Item("OrderReady") = IIf(m__OrderReadyIsNull, Convert.DBNull, m_OrderReady)

            ' Adds the row and accepts it, so the Orders table holds no pending inserts after a
            ' fill.
            Me.AddRowOrders()
            recordCount += 1
            ' Advancing the reader here sets HasMoreRows, which the loop condition reads before
            ' the next row.
            cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read()
        End While

        OrdersSelect2.Close()
        dsDefault.CloseConnection(connOrdersSelect2)

        Cleanup()
    End Sub

    Protected Sub GetOrderTotalCost(ByVal OrderID As Integer)
        ' The sums are zeroed for each order, so an order with no detail lines ends with a cost
        ' and weight of 0.
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0

        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
        ' Opens its own connection on every call, even while the main reader stays open, and does
        ' not use Transaction.
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)

        If (cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0) Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmOrdersDetailsSelect1.SetParameter(0, OrderID)
        cmOrdersDetailsSelect1.ErrorMask = CType(1, ErrorMask)

        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData
        ' The query filters on this OrderID, so the id check only ends the loop when the rows run
        ' out.
        While cmOrdersDetailsSelect1.HasMoreRows AndAlso OrdersDetailsSelect1.GetInt32(0) = OrderID
            ' Example: not weight-based, quantity 3 and unit price 2.50 give 7.50. Weight-based,
            ' weight 1.2 and unit price 10 give 12.00.
            If OrdersDetailsSelect1.GetBoolean(3) = False Then
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
            Else
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
            End If
            m_OrderTotalCost = m_OrderTotalCost + m_ItemTotalPrice
            ' Every line's weight column is added to the total weight, whether or not the line is
            ' weight-based.
            m_OrderTotalWeight = m_OrderTotalWeight + OrdersDetailsSelect1.GetDecimal(2)
            cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read()
        End While
        OrdersDetailsSelect1.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect1)

    End Sub

    Protected Sub Cleanup()
        ' Disposes the shared data store; executePrivate calls this at its end, and Fill and
        ' FillPage call it again in their Finally blocks.
        dsDefault.Dispose()
    End Sub

    Private Sub AddRowOrders()
        OrderCompanyDataDateRangeSet.Orders.AddOrdersRow(rowOrders)
        ' Marks the new row Unchanged so that a later update does not treat it as an insert.
        rowOrders.AcceptChanges()
    End Sub

    ' Implement the filter
    Public Property Filter As String Implements IOrderCompanyDataDateRangeDataAdapter.Filter
        Get
            Return filterCondition
        End Get

        Set(ByVal Value As String)
            filterCondition = Value
            ' The raw condition is kept for the getter, and the text from AddFilterString is what
            ' the queries use.
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

   Private Sub Init_order_Orders()
       ' An empty list yields an empty orderString, so queries have no ORDER BY until terms are
       ' added.
       Order = New ArrayList()
   End Sub

   Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        ' Returns the alias-qualified SQL column for an Attribute, using the same table as
        ' OrderAttribute.
        Return attributeNames(attribute)
    End Function

    ' Method to initialize members
    Private Sub Initialize()

        resourceManager = Deklarit.Utils.ResourceManager.Instance

        ' Resets all per-row state, so values from an earlier fill on this instance cannot leak
        ' into the next one.
        m_dteStartCheckoutDate = DateTime.MinValue
        m_dteEndCheckoutDate = DateTime.MinValue
        m_lngCompanyID = 0
        m_RecordCount = 0
        scmdbuf = ""
        m__OrderIDIsNull = False
        m_OrderID = 0
        m__EmployeeFirstNameIsNull = False
        m_EmployeeFirstName = ""
        m__EmployeeLastNameIsNull = False
        m_EmployeeLastName = ""
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__OrderedDateIsNull = False
        m_OrderedDate = DateTime.MinValue
        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = DateTime.MinValue
        m__OrderDiscountIsNull = False
        m_OrderDiscount = 0
        m__OrderPackagedIsNull = False
        m_OrderPackaged = False
        m__OrderHalfPackagedIsNull = False
        m_OrderHalfPackaged = False
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        m__OrderInactiveIsNull = False
        m_OrderInactive = False
        m__OrderReadyIsNull = False
        m_OrderReady = False
        m__EmployeeIDIsNull = False
        m_EmployeeID = 0
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m_OrderTotalCostWithDiscount = 0
        m__OrderTotalCostIsNull = False
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0
        m_ItemTotalPrice = 0

        ' An explicitly set Transaction takes priority; otherwise a transaction stored in the
        ' thread's "_Deklarit_Transaction" slot, if any, is used, and Transaction stays Nothing
        ' when that slot holds nothing.
        If Transaction Is Nothing Then
            Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub

End Class

''' <summary>
''' What callers reach on OrderCompanyDataDateRangeDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IOrderCompanyDataDateRangeDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Property Order() As ArrayList
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As OrderCompanyDataDateRangeDataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As OrderCompanyDataDateRangeDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Property Filter() As String
#End Region
End Interface
