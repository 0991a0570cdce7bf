Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Text
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Resources
Imports System.Threading


''' <summary>
''' Reads orders whose checkout date falls within an inclusive range, joined with their employee and
''' optional company, and loads them into the Orders table of an AccountingExportDataSet. Every Fill
''' and FillPage overload ends in executePrivate, which builds the SELECT from the current Filter
''' and Order settings and walks the reader. For each order it calls GetOrderTotalCost to sum the
''' detail lines into shared fields, then adds the row only when the cost is not zero.
''' executePrivate, GetOrderTotalCost and AddRowOrders pass data through instance fields rather than
''' arguments, and Initialize resets those fields before each fill. GetRecordCount runs a separate
''' COUNT query with the date range only.
''' </summary>
Public Class AccountingExportDataAdapter
	Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements IAccountingExportDataAdapter

	''' <summary>
	''' Target dataset of the current fill, set by every Fill and FillPage before Initialize runs
	''' and written to by AddRowOrders.
	''' </summary>
	Private AccountingExportSet As AccountingExportDataSet

	''' <summary>
	''' Optional transaction; when set, executePrivate runs its SELECT on the transaction's
	''' connection instead of a new read-only one, and Initialize fills it from the thread slot when
	''' it is unset.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction

	''' <summary>
	''' Raw text given to Filter; filterString is derived from it by QueryHelper.AddFilterString and
	''' inserted verbatim right after WHERE.
	''' </summary>
	Private filterCondition As String
	Private filterString As String
    Private filterStringCond As String
	''' <summary>
	''' ORDER BY clause built from orderArray; it is rebuilt from Order at the start of each typed
	''' fill, so changes to the list take effect on the next fill.
	''' </summary>
	Private orderString As String
    Private orderArray As ArrayList

    ''' <summary>
    ''' Created lazily by GetFillParameters; the typed overloads without dates read their values
    ''' from its two entries and throw ArgumentException while it is Nothing.
    ''' </summary>
    Private fillDataParameters() As SqlParameter
    ''' <summary>
    ''' Row being built in executePrivate and handed to AddRowOrders through this field.
    ''' </summary>
    Dim rowOrders As AccountingExportDataSet.OrdersRow
    Private m_RecordCount As Integer
    Private m_OrderID As Integer
    Private m_CompanyTruckRunNo As Integer
    Private m_EmployeeID As Integer
    Private m_CompanyID As Integer
    ''' <summary>
    ''' Running totals written by GetOrderTotalCost and read by executePrivate right after the call;
    ''' m_ItemTotalPrice holds only the current detail line's amount.
    ''' </summary>
    Private m_OrderTotalCost As Decimal
    Private m_OrderTotalWeight As Decimal
    Private m_ItemTotalPrice As Decimal
    Dim scmdbuf As String
    ''' <summary>
    ''' Checkout bounds for the current fill, with milliseconds reset, bound as the two query
    ''' parameters in executePrivate.
    ''' </summary>
    Dim m_dteStartCheckoutDate As Date
    Dim m_dteEndCheckoutDate As Date
    Private m_OrderedDate As Date
    Private m_OrderCheckoutDate As Date
    ''' <summary>
    ''' Each IsNull flag is set by the matching Db.Get call for the current row and decides whether
    ''' the dataset column receives DBNull or the value.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean
    Private m__OrderAccountIDIsNull As Boolean
    Private m__OrderNoIsNull As Boolean
    Private m__OrderedDateIsNull As Boolean
    Private m__OrderCheckoutDateIsNull As Boolean
    Private m__CompanyCodeIsNull As Boolean
    Private m__CompanyNameIsNull As Boolean
    Private m__CompanyTruckRunNoIsNull As Boolean
    Private m__EmployeeFirstNameIsNull As Boolean
    Private m__EmployeeLastNameIsNull As Boolean
    Private m__OrderPackagedIsNull As Boolean
    Private m_OrderPackaged As Boolean
    Private m__OrderHalfPackagedIsNull As Boolean
    Private m_OrderHalfPackaged As Boolean
    Private m__OrderReadyIsNull As Boolean
    Private m_OrderReady As Boolean
    Private m__OrderInactiveIsNull As Boolean
    Private m_OrderInactive As Boolean
    Private m__OrderExportedIsNull As Boolean
    Private m_OrderExported As Boolean
    Private m__EmployeeIDIsNull As Boolean
    Private m__CompanyIDIsNull As Boolean
    Private m_OrderAccountID As String
    Private m_OrderNo As String
    Private m_CompanyCode As String
    Private m_CompanyName As String
    Private m_EmployeeFirstName As String
    Private m_EmployeeLastName As String
    ''' <summary>
    ''' Single data store shared by all queries of this instance; Cleanup disposes it at the end of
    ''' every fill.
    ''' </summary>
    Dim dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    Dim resourceManager As System.Resources.ResourceManager
    Dim connOrdersSelect1 As ReadOnlyConnection
    Dim cmOrdersSelect1 As ReadOnlyCommand
    Dim OrdersSelect1 As System.Data.IDataReader
    Dim connOrdersSelect2 As ReadOnlyConnection
    Dim cmOrdersSelect2 As ReadOnlyCommand
    Dim OrdersSelect2 As System.Data.IDataReader
    Dim connOrdersDetailsSelect1 As ReadOnlyConnection
    Dim cmOrdersDetailsSelect1 As ReadOnlyCommand
    Dim OrdersDetailsSelect1 As System.Data.IDataReader

    ''' <summary>
    ''' SQL column expressions indexed by the Attribute enum, so their order must match the enum
    ''' values 0 to 14; T1 is Orders, T2 Employee and T3 Company, as aliased in the queries.
    ''' </summary>
    Private Shared attributeNames() As String = {"T1.[OrderID]", _
                                                 "T1.[OrderAccountID]", _
                                                 "T1.[OrderNo]", _
                                                 "T1.[OrderedDate]", _
                                                 "T1.[OrderCheckoutDate]", _
                                                 "T3.[CompanyCode]", _
                                                 "T3.[CompanyName]", _
                                                 "T3.[CompanyTruckRunNo]", _
                                                 "T2.[EmployeeFirstName]", _
                                                 "T2.[EmployeeLastName]", _
                                                 "T1.[OrderPackaged]", _
                                                 "T1.[OrderHalfPackaged]", _
                                                 "T1.[OrderReady]", _
                                                 "T1.[OrderInactive]", _
                                                 "T1.[OrderExported]"}

    ''' <summary>
    ''' Starts with an empty sort list, so orderString is empty and queries carry no ORDER BY until
    ''' Order is filled.
    ''' </summary>
    Public Sub New()
        Init_order_Orders()
        orderString = GetOrderString(Me.Order)
    End Sub

#Region "Transactions"
    ''' <summary>
    ''' Setting this before a fill makes the executePrivate SELECT use that transaction;
    ''' GetRecordCount and GetOrderTotalCost always open their own read-only connections.
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get

        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property
#End Region

#Region "Property Order"
    ''' <summary>
    ''' List of OrderAttribute items; editing or replacing it only affects queries after the next
    ''' Fill or FillPage recomputes orderString.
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
    ''' For OrderNo ascending then OrderedDate descending the result is " ORDER BY  T1.[OrderNo],
    ''' T1.[OrderedDate] DESC", and an empty list gives an empty string. Every item must be an
    ''' OrderAttribute, since the loop variable is typed so.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim result As String = ""
        Dim prefix As String = ""
        Dim currentOrder As OrderAttribute
        If ListOrder.Count > 0 Then
            prefix = " ORDER BY "
        End If
        For Each currentOrder In ListOrder
            If (currentOrder.OrderAttributeAscending) Then
                result &= prefix & " " & currentOrder.OrderAttributeString
            Else
                result &= prefix & " " & currentOrder.OrderAttributeString & " DESC"
            End If
            prefix = ", "
        Next
        Return result
    End Function
#End Region
#Region "IDataAdapter Interface"

    ''' <summary>
    ''' Always reports Passthrough; assigned values are discarded.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get

        Set(ByVal Value As System.Data.MissingMappingAction)

        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore; the setter keeps nothing.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get

        Set(ByVal Value As System.Data.MissingSchemaAction)

        End Set
    End Property

    ''' <summary>
    ''' Returns a new empty collection on each read, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New DataTableMappingCollection()
        End Get

    End Property

    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements IDataAdapter.FillSchema
        Dim result(dataSet.Tables.Count - 1) As DataTable

        dataSet.Tables.CopyTo(result, 0)

        Return result
    End Function

    ''' <summary>
    ''' The adapter only reads; any Update call throws InvalidOperationException.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Builds the two DateTime parameters once, without values, and returns the same array on later
    ''' calls; callers set each Value before using the typed Fill or FillPage overloads that take no
    ''' dates.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        If Me.fillDataParameters Is Nothing Then

            Dim dteStartCheckoutDateAsParameter As SqlParameter = New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
            Dim dteEndCheckoutDateAsParameter As SqlParameter = New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
            Me.fillDataParameters = New SqlParameter() {dteStartCheckoutDateAsParameter, dteEndCheckoutDateAsParameter}
        End If
        Return Me.fillDataParameters
    End Function
#End Region

#Region "Fill"

    ''' <summary>
    ''' Full fill: resets state, stores the bounds, rebuilds the ORDER BY, then reads every matching
    ''' row (startRow 0, maxRows -1). Returns the number of rows it added to
    ''' dataSet.Orders.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExportDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer _
        Implements IAccountingExportDataAdapter.Fill
        AccountingExportSet = dataSet
        Initialize()
        m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        orderString = GetOrderString(Me.Order)

        ' Cleanup runs in Finally, so the data store is disposed even when the query or a detail
        ' lookup throws.
        Dim rowsBefore As Integer = dataSet.Orders.Rows.Count
        Try
            Call executePrivate(0, -1)

            Return dataSet.Orders.Rows.Count - rowsBefore
        Finally
            Call Cleanup()
        End Try

    End Function

    ''' <summary>
    ''' Same as Fill but passes startRow and maxRows on; startRow 20 with maxRows 10, for example,
    ''' asks for the third page of ten.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExportDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IAccountingExportDataAdapter.FillPage
        AccountingExportSet = dataSet
        Initialize()
        m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        orderString = GetOrderString(Me.Order)

        Try
            Call executePrivate(startRow, maxRows)

            Return 0
        Finally
            Call Cleanup()
        End Try


    End Function

#End Region

#Region "Get RecordCount"
    ''' <summary>
    ''' Counts every order in the date range that joins an employee, with Filter but without the
    ''' zero-cost check Fill applies, so it can exceed the number of rows a fill adds.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer Implements IAccountingExportDataAdapter.GetRecordCount
        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
    End Function

    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer

        ' Execute SELECT COUNT command to count records
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        OrdersSelect1 = Nothing
        Try
        ' Same joins and date test as the fill query: the INNER JOIN on Employee drops orders with
        ' no matching employee, while the LEFT JOIN keeps orders without a company.
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate ", False)
        ' The two parameters are added only when the command has none, so a command that already
        ' carries them is reused as it is.
        If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        cmOrdersSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersSelect1.ErrorMask = ErrorMask.ThrowOnNoRow

        OrdersSelect1 = cmOrdersSelect1.FetchData()

        ' A DBNull count is taken as zero.
        If (OrdersSelect1.IsDBNull(0)) Then
            m_RecordCount = 0
        Else
            m_RecordCount = OrdersSelect1.GetInt32(0)
        End If

        Finally
            If OrdersSelect1 IsNot Nothing Then
                OrdersSelect1.Close()
            End If
            dsDefault.CloseConnection(connOrdersSelect1)
        End Try

        Return (m_RecordCount)
    End Function
#End Region

#Region "DataSet Fill"
    ''' <summary>
    ''' Delegates to the typed overload, which takes its dates from fillDataParameters, so
    ''' GetFillParameters must have been called and its values set first.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IAccountingExportDataAdapter.Fill

        AccountingExportSet = TryCast(dataSet, AccountingExportDataSet)
        If Not AccountingExportSet Is Nothing Then

            Return Fill(AccountingExportSet)
        Else

            AccountingExportSet = New AccountingExportDataSet()
            Dim rowsAdded As Integer = Fill(AccountingExportSet)
            dataSet.Merge(AccountingExportSet)
            Return rowsAdded
        End If
    End Function
    
    ''' <summary>
    ''' The explicit IDataAdapter.Fill routes to the public Fill, so both entry points behave the
    ''' same.
    ''' </summary>
    Private Function IDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill

        Return Fill(dataSet)
    End Function
    
#End Region

#Region "DataSet FillPage"
    ''' <summary>
    ''' Paged counterpart of Fill(DataSet), also relying on fillDataParameters for the dates.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IAccountingExportDataAdapter.FillPage

        AccountingExportSet = TryCast(dataSet, AccountingExportDataSet)
        If Not AccountingExportSet Is Nothing Then

            Return FillPage(AccountingExportSet, startRow, maxRows)
        Else

            AccountingExportSet = New AccountingExportDataSet()
            FillPage(AccountingExportSet, startRow, maxRows)
            dataSet.Merge(AccountingExportSet)
            Return 0
        End If
    End Function
#End Region

#Region "TypedDataSet Fill Overload"
    ''' <summary>
    ''' The parameter values are turned into text and parsed back with DateTime.Parse, both under
    ''' the current culture. Returns the number of rows loaded.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExportDataSet) As Integer

        If (Not Me.fillDataParameters Is Nothing) Then

            Return Fill(dataSet, DateTime.Parse(Me.fillDataParameters(0).Value.ToString()), DateTime.Parse(Me.fillDataParameters(1).Value.ToString()))
        Else

            Throw New ArgumentException()
        End If
        Return 0
    End Function
#End Region

#Region "TypedDataSet FillPage Overload"
    ''' <summary>
    ''' Paged variant of the same parsing, passing startRow and maxRows through unchanged.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExportDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        If (Not Me.fillDataParameters Is Nothing) Then

            FillPage(dataSet, DateTime.Parse(Me.fillDataParameters(0).Value.ToString()), DateTime.Parse(Me.fillDataParameters(1).Value.ToString()), startRow, maxRows)

        Else

            Throw New ArgumentException()
        End If
        Return 0
    End Function
#End Region

#Region "Execute Private"
    ''' <summary>
    ''' Picks a connection, builds the SQL, binds the dates, reads rows, computes totals and adds
    ''' rows with non-zero cost. startRow 0 with a negative maxRows means all rows.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' Under a transaction the read uses that transaction's own connection, so it takes part in
        ' the transaction.
        If daCurrentTransaction IsNot Nothing Then
            connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connOrdersSelect2 = dsDefault.GetReadOnlyConnection()
        End If

        ' Paging is done in SQL when maxRows is not negative. In every branch filterString sits
        ' directly after WHERE and before the date test; when Filter was never set it is Nothing
        ' and adds no text.
        If maxRows >= 0 Then
            ' Execute SELECT  command using SQL-92 style paging
            If startRow = 0 Then
                ' First page: TOP maxRows on the filtered, sorted query.
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[OrderID], T1.[OrderAccountID], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & ""
            Else
                ' Later pages: the innermost query takes the first startRow ids in sort order, the
                ' middle one the next maxRows ids not among them, and the outer query reads those
                ' rows. With startRow 20 and maxRows 10 this returns the 21st to 30th orders; it
                ' relies on orderString giving the same order in all three parts.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate AND T1.[OrderID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[OrderID]  FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & ")" & orderString & ")" & orderString & ""
            End If
        Else
            ' No paging in SQL: all matching rows, sorted by orderString.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & " T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & " "
        End If
        cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)
        If cmOrdersSelect2.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        ' Both bounds are inclusive, as the WHERE clause uses >= and <=.
        cmOrdersSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
        cmOrdersSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
        cmOrdersSelect2.ErrorMask = ErrorMask.ThrowOnNoRow

        OrdersSelect2 = cmOrdersSelect2.FetchData()

        ' Client-side skip only when SQL paging was not applied; from Fill startRow is 0, so
        ' nothing is skipped.
        While cmOrdersSelect2.HasMoreRows AndAlso startRow > 0 AndAlso maxRows < 0
            cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read
            startRow -= 1

        End While

        ' i counts rows actually added, not rows read, so a SQL page that holds zero-cost orders
        ' yields fewer than maxRows rows.
        Dim i As Integer = 0

        ' With a negative maxRows the loop runs until the reader is exhausted.
        While cmOrdersSelect2.HasMoreRows AndAlso ((i < maxRows) OrElse (maxRows < 0))

            ' Column ordinals follow the SELECT list; 15 and 16 are the foreign keys, read but not
            ' copied into the dataset.
            m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
            m_OrderAccountID = dsDefault.Db.GetString(OrdersSelect2, 1, m__OrderAccountIDIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 2, m__OrderNoIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 3, m__OrderedDateIsNull)
            m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersSelect2, 4, m__OrderCheckoutDateIsNull)
            ' Trailing spaces are trimmed, so "AB   " becomes "AB".
            m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 6, m__CompanyNameIsNull)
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

            ' Rereads the employee and company columns from the same reader row, giving the values
            ' already read above.
            m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 8, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 9, m__EmployeeLastNameIsNull)
            m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 6, m__CompanyNameIsNull)
            m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 7, m__CompanyTruckRunNoIsNull)

            ' Fills m_OrderTotalCost and m_OrderTotalWeight for this order with a separate query
            ' on its own connection while OrdersSelect2 stays open.
            Call GetOrderTotalCost(m_OrderID)
            ' Orders whose detail lines sum to zero are skipped and do not count toward maxRows.
            If m_OrderTotalCost <> Convert.ToDecimal(0) Then
                rowOrders = AccountingExportSet.Orders.NewOrdersRow()
                ' IIf evaluates both arms; here it only chooses DBNull when the IsNull flag is
                ' set.
                rowOrders.Item("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
                rowOrders.Item("OrderAccountID") = IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID)
                rowOrders.Item("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
                rowOrders.Item("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
                rowOrders.Item("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
                rowOrders.Item("CompanyCode") = IIf(m__CompanyCodeIsNull, Convert.DBNull, m_CompanyCode)
                rowOrders.Item("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
                rowOrders.Item("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo)
                rowOrders.Item("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
                rowOrders.Item("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)
                ' The totals are always set and never DBNull.
                rowOrders.OrderTotalWeight = m_OrderTotalWeight
                rowOrders.OrderTotalCost = m_OrderTotalCost
                rowOrders.Item("OrderPackaged") = IIf(m__OrderPackagedIsNull, Convert.DBNull, m_OrderPackaged)
                rowOrders.Item("OrderHalfPackaged") = IIf(m__OrderHalfPackagedIsNull, Convert.DBNull, m_OrderHalfPackaged)
                rowOrders.Item("OrderReady") = IIf(m__OrderReadyIsNull, Convert.DBNull, m_OrderReady)
                rowOrders.Item("OrderInactive") = IIf(m__OrderInactiveIsNull, Convert.DBNull, m_OrderInactive)
                rowOrders.Item("OrderExported") = IIf(m__OrderExportedIsNull, Convert.DBNull, m_OrderExported)
                ' The only place i advances.
                Call AddRowOrders()
                i += 1
            End If
            ' The result drives both the skip loop and this loop.
            cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read

        End While

        ' The connection is closed before Cleanup disposes the store; Fill and FillPage call
        ' Cleanup again in their Finally.
        OrdersSelect2.Close()
        dsDefault.CloseConnection(connOrdersSelect2)

        Call Cleanup()

    End Sub
#End Region

#Region "AddRecord"
    
    #Region "TypedDataSet only"
    ''' <summary>
    ''' Adds the shared rowOrders to the Orders table and accepts it, so its RowState is Unchanged
    ''' rather than Added.
    ''' </summary>
    Private Sub AddRowOrders()

        AccountingExportSet.Orders.AddOrdersRow(rowOrders)
        rowOrders.AcceptChanges()

    End Sub
    #End Region

#End Region

#Region "Filter Property"
    ''' <summary>
    ''' Setting this recomputes filterString at once; the result is spliced as SQL text into every
    ''' SELECT of executePrivate but not into GetRecordCount.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return filterCondition
        End Get

        Set(ByVal Value As String)
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property
#End Region

#Region "Order Property"
    ''' <summary>
    ''' Called only by the constructor.
    ''' </summary>
    Private Sub Init_order_Orders()
        Order = New ArrayList()
    End Sub

#End Region

#Region "GetAttributeName Function"
    ''' <summary>
    ''' Returns the SQL column expression for an attribute, so CompanyCode gives "T3.[CompanyCode]".
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return attributeNames(attribute)
    End Function
#End Region

    ''' <summary>
    ''' Values are indexes into attributeNames, so a new member needs a matching array entry at that
    ''' position.
    ''' </summary>
    Public Enum Attribute
        OrderID = 0
        OrderAccountID = 1
        OrderNo = 2
        OrderedDate = 3
        OrderCheckoutDate = 4
        CompanyCode = 5
        CompanyName = 6
        CompanyTruckRunNo = 7
        EmployeeFirstName = 8
        EmployeeLastName = 9
        OrderPackaged = 10
        OrderHalfPackaged = 11
        OrderReady = 12
        OrderInactive = 13
        OrderExported = 14
    End Enum

#Region "OrderAttribute Class"
    ''' <summary>
    ''' One sort key for the Order list; OrderAttributeString is taken from attributeNames at
    ''' construction and is the text GetOrderString writes.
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
            Me.OrderAttributeAscending = True ' default order is ascending 
            Me.OrderAttributeString = attributeNames(orderAttributeName)
        End Sub
    End Class
#End Region

#Region "Private cleanup"
    ''' <summary>
    ''' Disposes the shared data store; executePrivate calls it at its end and the Fill and FillPage
    ''' Finally blocks call it again.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub
#End Region

#Region "GetOrderTotalCost"
    ''' <summary>
    ''' Non-weight-based lines cost quantity times unit price and weight-based lines cost weight
    ''' times unit price, while every line's weight goes into the total weight. A line of 3 at 2.50
    ''' gives 7.50 and a weight-based line of 1.2 at 10.00 gives 12.00, so the cost is 19.50 and the
    ''' weight is 1.2 plus the first line's weight.
    ''' </summary>
    Protected Sub GetOrderTotalCost(ByVal OrderID As Integer)
        ' Reset on each call, since the totals are instance fields shared with executePrivate.
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)
        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If
        cmOrdersDetailsSelect1.SetParameter(0, OrderID)
        cmOrdersDetailsSelect1.ErrorMask = ErrorMask.ThrowOnNoRow

        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()

        ' Also stops at the first row with a different OrderID, though the WHERE already limits
        ' rows to this order.
        While cmOrdersDetailsSelect1.HasMoreRows AndAlso OrdersDetailsSelect1.GetInt32(0) = OrderID

            ' Column 3 is OrderItemWeightBased; columns 5, 4 and 2 are quantity, unit price and
            ' weight.
            If OrdersDetailsSelect1.GetBoolean(3) = False Then
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
            Else
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
            End If
            m_OrderTotalCost = m_OrderTotalCost + m_ItemTotalPrice
            m_OrderTotalWeight = m_OrderTotalWeight + OrdersDetailsSelect1.GetDecimal(2)
            cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read

        End While

        OrdersDetailsSelect1.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect1)

    End Sub
#End Region

    ''' <summary>
    ''' Resets every per-row field and both date bounds before each fill, and picks up a transaction
    ''' from thread-local storage when none is set.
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
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__OrderedDateIsNull = False
        m_OrderedDate = Nothing
        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = Nothing
        m__CompanyCodeIsNull = False
        m_CompanyCode = ""
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        m__EmployeeFirstNameIsNull = False
        m_EmployeeFirstName = ""
        m__EmployeeLastNameIsNull = False
        m_EmployeeLastName = ""
        m__OrderPackagedIsNull = False
        m_OrderPackaged = False
        m__OrderHalfPackagedIsNull = False
        m_OrderHalfPackaged = False
        m__OrderReadyIsNull = False
        m_OrderReady = False
        m__OrderInactiveIsNull = False
        m_OrderInactive = False
        m__OrderExportedIsNull = False
        m_OrderExported = False
        m__EmployeeIDIsNull = False
        m_EmployeeID = 0
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0
        m_ItemTotalPrice = 0
        ' An explicitly set Transaction wins over the thread slot; once copied from the slot it
        ' stays on the instance for later fills.
        If (Transaction Is Nothing) Then
            ' If a transaction has been set in the thread local storage, retrieve it	
            Dim tdata As LocalDataStoreSlot = System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")
            If tdata IsNot Nothing Then
                Transaction = DirectCast(Thread.GetData(tdata), IDbTransaction)
            End If
        End If
    End Sub
End Class

''' <summary>
''' What callers reach on AccountingExportDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As AccountingExportDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
  Overloads Function FillPage(ByVal dataSet As AccountingExportDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
