Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections
Imports System.Threading

Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Fills the Orders table of a CustomerSalesRptViewDataSet with active orders whose company name
''' contains a search text and whose ordered date falls in an inclusive range, and adds each order's
''' total cost and weight from its OrdersDetails lines. Fill and FillPage store their arguments in
''' instance fields, executePrivate builds the SQL from the Filter and Order settings, and
''' GetOrderTotalCost sets shared total fields that are copied into each new row. GetRecordCount
''' runs a separate COUNT query with the same fixed conditions. Queries run inside a supplied or
''' thread-slot transaction when one exists, and Update is not supported.
''' </summary>
Public Class CustomerSalesRptViewDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, ICustomerSalesRptViewDataAdapter

    '-----------------------------------------------------------------
    '    Member variables and constants
    '-----------------------------------------------------------------
    Private CustomerSalesRptViewSet As CustomerSalesRptViewDataSet
    ''' <summary>
    ''' When this is set, executePrivate runs the main query on this transaction's connection;
    ''' Initialize fills it from a thread data slot only while it is still Nothing.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Raw text given to the Filter property, kept only so the getter can return it.
    ''' </summary>
    Private filterCondition As String
    ''' <summary>
    ''' Text from QueryHelper.AddFilterString, pasted after WHERE in every SELECT that
    ''' executePrivate builds. Until Filter is set it is Nothing, which VB string concatenation
    ''' treats as empty.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' Cached ORDER BY clause. It is rebuilt from orderArray in the constructor and at the start of
    ''' every Fill or FillPage, so changes to the Order list take effect on the next fill.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    ''' <summary>
    ''' Created lazily by GetFillParameters. The parameterless Fill and FillPage overloads read
    ''' their search values from it by index: 0 is the company text, 1 the start date and 2 the end
    ''' date.
    ''' </summary>
    Private fillDataParameters() As SqlParameter
    Private rowOrders As CustomerSalesRptViewDataSet.OrdersRow
    Private m_RecordCount As Int32
    ''' <summary>
    ''' m_OrderID through m_CompanyID hold the current reader row while executePrivate copies it
    ''' into a dataset row.
    ''' </summary>
    Private m_OrderID As Int32
    Private m_CompanyID As Int32
    ''' <summary>
    ''' Running totals written by GetOrderTotalCost and read by executePrivate right after that
    ''' call, so they must be read before the next order is processed.
    ''' </summary>
    Private m_OrderTotalCost As Decimal
    Private m_OrderTotalWeight As Decimal
    ''' <summary>
    ''' Cost of a single detail line; it is overwritten on every pass of GetOrderTotalCost's loop.
    ''' </summary>
    Private m_ItemTotalPrice As Decimal


    '----------------------------------------------------------------
    '        Private member variables Statement
    '----------------------------------------------------------------
    Private scmdbuf As String
    ''' <summary>
    ''' Start and end dates of the current fill, with milliseconds cleared by Fill or FillPage
    ''' before they are bound to the query.
    ''' </summary>
    Private m_dtStartOrderDate As Date
    Private m_dtEndOrderDate As Date
    Private m_OrderedDate As Date
    ''' <summary>
    ''' Null flags set by the dsDefault.Db getters; executePrivate writes DBNull to a row column
    ''' whenever its flag is True.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean
    Private m__OrderNoIsNull As Boolean
    Private m__CompanyNameIsNull As Boolean
    Private m__OrderedDateIsNull As Boolean
    Private m__OrderInactiveIsNull As Boolean
    Private m_OrderInactive As Boolean
    Private m__CompanyIDIsNull As Boolean
    ''' <summary>
    ''' Company search text as passed to Fill; m_strCompanyNamePattern holds the padded form that is actually
    ''' bound to the query.
    ''' </summary>
    Private m_strCompanyName As String
    Private m_strCompanyNamePattern As String
    Private m_OrderNo As String
    Private m_CompanyName As String

    '-----------------------------------------------------------------
    '        Constructors and destructors Statement
    '-----------------------------------------------------------------
    ' ----------------------------------------------
    Public Sub New()
        ' Starts with an empty sort list, so orderString is empty and no ORDER BY is added until
        ' Order gets entries.
        Call Init_order_Orders()
        orderString = GetOrderString(Order)
    End Sub


    '-----------------------------------------------------------------
    '        Public properties Statement
    '-----------------------------------------------------------------
    ' ----------------------------------------------
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal dbTxParam As IDbTransaction)
            daCurrentTransaction = dbTxParam
        End Set
    End Property
    ' ----------------------------------------------
    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property
    ' ----------------------------------------------
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim str As String = ""
        Dim separator As String = ""
        Dim oa As OrderAttribute

        If (ListOrder.Count > 0) Then
            separator = " ORDER BY "
        End If
        For Each oa In ListOrder
            If oa.OrderAttributeAscending Then
                str = str & separator & " " & oa.OrderAttributeString
            Else
                str = str & separator & " " & oa.OrderAttributeString & " DESC"
            End If
            ' After the first item, the separator changes from the ORDER BY keyword to a comma.
            separator = ", "
        Next
        GetOrderString = str
    End Function
    '-----------------------------------------------------------------
    '        Public Methods
    '-----------------------------------------------------------------
    ' ----------------------------------------------
    '        Summary of IDataAdapter.MissingMappingAction.
    ' ----------------------------------------------
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            ' Always Passthrough; the setter ignores its value.
            MissingMappingAction = System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ' ----------------------------------------------
    '        Summary of IDataAdapter.MissingSchemaAction.
    ' ----------------------------------------------
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            ' Always Ignore; the setter ignores its value.
            MissingSchemaAction = System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ' ----------------------------------------------
    '        Summary of IDataAdapter.TableMappings.
    ' ----------------------------------------------
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            ' A new, empty collection is returned on every call, so mappings added to it are not
            ' kept.
            TableMappings = New System.Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ' ----------------------------------------------
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        ' Returns the dataset's existing tables without reading any schema from the database.
        Dim FillSchemaDataTable(dataSet.Tables.Count - 1) As System.Data.DataTable
        dataSet.Tables.CopyTo(FillSchemaDataTable, 0)
        FillSchema = FillSchemaDataTable
    End Function

    ' ----------------------------------------------
    '     This method is not supported in DAAB.
    ' ----------------------------------------------
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        ' This adapter only reads; any call to Update throws.
        Throw New System.InvalidOperationException()
    End Function

    ' ----------------------------------------------
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        ' The parameters are created once with names that have no @ prefix, and the caller sets
        ' their Value before calling the parameterless Fill or FillPage.
        If fillDataParameters Is Nothing Then
            Dim parameterstrCompanyName As New System.Data.SqlClient.SqlParameter("strCompanyName", System.Data.SqlDbType.VarChar)
            Dim parameterdtStartOrderDate As New System.Data.SqlClient.SqlParameter("dtStartOrderDate", System.Data.SqlDbType.DateTime)
            Dim parameterdtEndOrderDate As New System.Data.SqlClient.SqlParameter("dtEndOrderDate", System.Data.SqlDbType.DateTime)
            fillDataParameters = New System.Data.SqlClient.SqlParameter() {parameterstrCompanyName, parameterdtStartOrderDate, parameterdtEndOrderDate}
        End If
        GetFillParameters = fillDataParameters
    End Function


    ' ----------------------------------------------
    Public Overridable Function Fill(ByVal dataSet As CustomerSalesRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer Implements ICustomerSalesRptViewDataAdapter.Fill
        ' Sets the target dataset, resets state, clears the milliseconds from both dates, and then
        ' runs an unpaged query: startRow 0 and maxRows -1 select executePrivate's branch without
        ' TOP.
        CustomerSalesRptViewSet = dataSet
        Call Initialize()
        m_strCompanyName = strCompanyName
        m_dtStartOrderDate = DateTimeUtil.ResetMilliseconds(dtStartOrderDate)
        m_dtEndOrderDate = DateTimeUtil.ResetMilliseconds(dtEndOrderDate)

        orderString = GetOrderString(Order)
        Dim rowsBefore As Integer = dataSet.Orders.Rows.Count
        Try
            Call executePrivate(0, -1)
        Finally
            ' Runs even if the query throws, so dsDefault is disposed on every path;
            ' executePrivate also calls Cleanup on success.
            Call Cleanup()
        End Try
        ' Returns the number of rows loaded; GetRecordCount supplies the total count.
        Return dataSet.Orders.Rows.Count - rowsBefore
    End Function

    ' ----------------------------------------------
    Public Overridable Function FillPage(ByVal dataSet As CustomerSalesRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements ICustomerSalesRptViewDataAdapter.FillPage
        CustomerSalesRptViewSet = dataSet
        Call Initialize()
        m_strCompanyName = strCompanyName
        m_dtStartOrderDate = DateTimeUtil.ResetMilliseconds(dtStartOrderDate)
        m_dtEndOrderDate = DateTimeUtil.ResetMilliseconds(dtEndOrderDate)

        ' FillPage uses the same steps as Fill, but startRow and maxRows choose one of the paged
        ' SELECT forms in executePrivate.
        orderString = GetOrderString(Order)
        Try
            Call executePrivate(startRow, maxRows)
        Finally
            Call Cleanup()
        End Try
        Return 0
    End Function


    ' ----------------------------------------------
    Public Overridable Function GetRecordCount(ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer
        ' Counts matching orders without loading any rows.
        Return GetInternalRecordCount(strCompanyName, dtStartOrderDate, dtEndOrderDate)
    End Function


    ' ----------------------------------------------
    Private Function GetInternalRecordCount(ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer
        ' Always opens its own read-only connection. It does not use Transaction or Order,
        ' and it passes the dates as given, without clearing milliseconds.
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM ([Orders] T1 LEFT JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T2.[CompanyName] like '%' + @strCompanyName + '%') AND (T1.[OrderedDate] >= @dtStartOrderDate and T1.[OrderedDate] <= @dtEndOrderDate) AND (T1.[OrderInactive] = 0) ", False)
        ' Parameters are added only while the command has none, so a reused command keeps its
        ' existing parameter objects.
        If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@strCompanyName", System.Data.SqlDbType.VarChar, 50))
            cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dtStartOrderDate", System.Data.SqlDbType.DateTime))
            cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dtEndOrderDate", System.Data.SqlDbType.DateTime))
        End If
        ' Trims trailing spaces, then pads to 50 characters with '%'. For example, "Acme" becomes
        ' "Acme" followed by 46 '%' signs, which, inside like '%' + @strCompanyName + '%', matches
        ' any name containing "Acme". An empty search becomes all wildcards and matches every
        ' non-null company name.
        m_strCompanyNamePattern = StringUtil.PadRight(StringUtil.RTrim(strCompanyName), 50, "%")
        cmOrdersSelect1.SetParameter(0, m_strCompanyNamePattern)
        cmOrdersSelect1.SetParameterDateTimeObject(1, dtStartOrderDate)
        cmOrdersSelect1.SetParameterDateTimeObject(2, dtEndOrderDate)
        cmOrdersSelect1.ErrorMask = ErrorMask.DoNotEmitError
        OrdersSelect1 = Nothing
        Try
        OrdersSelect1 = cmOrdersSelect1.FetchData()
        ' A NULL count is read as 0.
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

    '-----------------------------------------------------------------
    '        Explicit interface members
    '-----------------------------------------------------------------

    ' ----------------------------------------------
    Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IDataAdapter.Fill, ICustomerSalesRptViewDataAdapter.Fill
        ' Delegates to the typed Fill overload, which gets its search values from
        ' fillDataParameters. When dataSet is not a typed dataset, a new typed dataset is filled
        ' and merged into the argument instead, if one was given.
        CustomerSalesRptViewSet = TryCast(dataSet, CustomerSalesRptViewDataSet)
        If Not (CustomerSalesRptViewSet Is Nothing) Then
            Return Fill(CustomerSalesRptViewSet)
        Else
            CustomerSalesRptViewSet = New CustomerSalesRptViewDataSet
            Dim rowsLoaded As Integer = Fill(CustomerSalesRptViewSet)
            If Not (dataSet Is Nothing) Then dataSet.Merge(CustomerSalesRptViewSet)
            Return rowsLoaded
        End If
    End Function

    ' ----------------------------------------------
    Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ' Same routing as Fill(DataSet), but it calls the paged overload and passes startRow and
        ' maxRows through.
        CustomerSalesRptViewSet = TryCast(dataSet, CustomerSalesRptViewDataSet)
        If Not (CustomerSalesRptViewSet Is Nothing) Then
            Return FillPage(CustomerSalesRptViewSet, startRow, maxRows)
        Else
            CustomerSalesRptViewSet = New CustomerSalesRptViewDataSet()
            FillPage(CustomerSalesRptViewSet, startRow, maxRows)
            If Not (dataSet Is Nothing) Then dataSet.Merge(CustomerSalesRptViewSet)
            Return Nothing
        End If
    End Function

    ' ----------------------------------------------
    Public Overridable Function Fill(ByVal dataSet As CustomerSalesRptViewDataSet) As Integer
        ' Requires GetFillParameters to have been called and its values set. The two dates are
        ' converted with ToString and then DateTime.Parse, so each Value must print as a parseable
        ' date.
        If Not (Me.fillDataParameters Is Nothing) Then
            Return Fill(dataSet, Me.fillDataParameters(0).Value.ToString, DateTime.Parse(Me.fillDataParameters(1).Value.ToString), DateTime.Parse(Me.fillDataParameters(2).Value.ToString))
        Else
            Throw New ArgumentException()
        End If
        Return Nothing
    End Function

    ' ----------------------------------------------
    Public Overridable Function FillPage(ByVal dataSet As CustomerSalesRptViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ' Same parameter rules as the typed Fill(dataSet); an ArgumentException is thrown when
        ' GetFillParameters was never called.
        If Not (Me.fillDataParameters Is Nothing) Then
            Call FillPage(dataSet, Me.fillDataParameters(0).Value.ToString, DateTime.Parse(Me.fillDataParameters(1).Value.ToString), DateTime.Parse(Me.fillDataParameters(2).Value.ToString), startRow, maxRows)
        Else
            Throw New ArgumentException()
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Builds and runs the main SELECT, then fills CustomerSalesRptViewSet.Orders one row at a
    ''' time. maxRows -1 means no limit. It expects Fill or FillPage to have set the dataset, the
    ''' search fields and orderString first.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        If Not (daCurrentTransaction Is Nothing) Then
            ' Uses the transaction's own connection, so the main query can see data that is not
            ' yet committed in that transaction.
            connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connOrdersSelect2 = dsDefault.GetReadOnlyConnection
        End If
        If (maxRows >= 0) Then
            ' On the first page a plain TOP maxRows is enough.
            If (startRow = 0) Then
                scmdbuf = "SELECT TOP " + maxRows.ToString + "  T1.[OrderID], T1.[OrderNo], T2.[CompanyName], T1.[OrderedDate], T1.[OrderInactive], T1.[CompanyID] FROM ([Orders] T1 LEFT JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T2.[CompanyName] like '%' + @strCompanyName + '%') AND (T1.[OrderedDate] >= @dtStartOrderDate and T1.[OrderedDate] <= @dtEndOrderDate) AND (T1.[OrderInactive] = 0)" + orderString + ""
            Else
                ' Later pages nest three queries. The innermost takes the first startRow OrderIDs
                ' in sort order, the middle takes the next maxRows IDs not among them, and the
                ' outer query selects those orders and sorts them again. For example, startRow 20
                ' and maxRows 10 return matches 21 to 30. All three levels bind the same three
                ' parameters.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderNo], T2.[CompanyName], T1.[OrderedDate], T1.[OrderInactive], T1.[CompanyID] FROM ([Orders] T1 LEFT JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE T1.[OrderID] IN ( SELECT TOP " + maxRows.ToString + " T1.[OrderID]  FROM ([Orders] T1 LEFT JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T2.[CompanyName] like '%' + @strCompanyName + '%') AND (T1.[OrderedDate] >= @dtStartOrderDate and T1.[OrderedDate] <= @dtEndOrderDate) AND (T1.[OrderInactive] = 0) AND T1.[OrderID] NOT IN ( SELECT TOP " + startRow.ToString + " T1.[OrderID]  FROM ([Orders] T1 LEFT JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T2.[CompanyName] like '%' + @strCompanyName + '%') AND (T1.[OrderedDate] >= @dtStartOrderDate and T1.[OrderedDate] <= @dtEndOrderDate) AND (T1.[OrderInactive] = 0)" + orderString + ")" + orderString + ")" + orderString + ""
            End If
        Else
            ' Unpaged form: no TOP, so every matching order is returned.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderNo], T2.[CompanyName], T1.[OrderedDate], T1.[OrderInactive], T1.[CompanyID] FROM ([Orders] T1 LEFT JOIN [Company] T2 ON T2.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + " (T2.[CompanyName] like '%' + @strCompanyName + '%') AND (T1.[OrderedDate] >= @dtStartOrderDate and T1.[OrderedDate] <= @dtEndOrderDate) AND (T1.[OrderInactive] = 0)" + orderString + " "
        End If
        ' The command text changes with the filter, order and paging values, so a new command is
        ' requested on every call.
        cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)

        If cmOrdersSelect2.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@strCompanyName", System.Data.SqlDbType.VarChar, 50))
            cmOrdersSelect2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dtStartOrderDate", System.Data.SqlDbType.DateTime))
            cmOrdersSelect2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dtEndOrderDate", System.Data.SqlDbType.DateTime))
        End If

        ' Applies the same wildcard padding as GetInternalRecordCount, so the count and the rows
        ' match on company name.
        m_strCompanyNamePattern = StringUtil.PadRight(StringUtil.RTrim(m_strCompanyName), 50, "%")
        cmOrdersSelect2.SetParameter(0, m_strCompanyNamePattern)
        cmOrdersSelect2.SetParameterDateTimeObject(1, m_dtStartOrderDate)
        cmOrdersSelect2.SetParameterDateTimeObject(2, m_dtEndOrderDate)
        cmOrdersSelect2.ErrorMask = ErrorMask.DoNotEmitError
        OrdersSelect2 = cmOrdersSelect2.FetchData()
        Dim I As Integer = 0
        Do While ((cmOrdersSelect2.HasMoreRows) AndAlso Not (I = maxRows))

            m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 1, m__OrderNoIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 2, m__CompanyNameIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 3, m__OrderedDateIsNull)
            m_OrderInactive = dsDefault.Db.GetBoolean(OrdersSelect2, 4, m__OrderInactiveIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 5, m__CompanyIDIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 2, m__CompanyNameIsNull)
            ' Runs one extra detail query per order and sets m_OrderTotalCost and
            ' m_OrderTotalWeight, which the next lines copy.
            Call GetOrderTotalCost(m_OrderID)

            rowOrders = CustomerSalesRptViewSet.Orders.NewOrdersRow
            rowOrders.Item("OrderID") = IIf(m__OrderIDIsNull, DBNull.Value, m_OrderID)
            rowOrders.Item("OrderNo") = IIf(m__OrderNoIsNull, DBNull.Value, m_OrderNo)
            rowOrders.Item("CompanyName") = IIf(m__CompanyNameIsNull, DBNull.Value, m_CompanyName)
            rowOrders.Item("OrderedDate") = IIf(m__OrderedDateIsNull, DBNull.Value, m_OrderedDate)
            ' The totals are always numbers, never DBNull; an order with no detail lines gets 0
            ' for both.
            rowOrders.OrderTotalWeight = m_OrderTotalWeight
            rowOrders.OrderTotalCost = m_OrderTotalCost
            rowOrders.Item("OrderInactive") = IIf(m__OrderInactiveIsNull, DBNull.Value, m_OrderInactive)
            AddRowOrders()
            I = I + 1
            cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read
        Loop
        OrdersSelect2.Close()
        dsDefault.CloseConnection(connOrdersSelect2)

        ' Disposes dsDefault here as well; Fill and FillPage call Cleanup again in their Finally
        ' blocks.
        Call Cleanup()
    End Sub


    ' -----------------------------------------------------------
    Protected Sub GetOrderTotalCost(ByVal OrderID As Int32)
        ' Both totals are reset first, so values from the previous order never carry over.
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0

        ' Always opens a new read-only connection, even while the main query's reader is still
        ' open and when a transaction is set.
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)
        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@OrderID", System.Data.SqlDbType.Int))
        End If
        cmOrdersDetailsSelect1.SetParameter(0, OrderID)
        cmOrdersDetailsSelect1.ErrorMask = ErrorMask.DoNotEmitError
        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
        ' Stops at the end of the rows, or at the first row whose OrderID differs from the one
        ' requested.
        Do While (cmOrdersDetailsSelect1.HasMoreRows AndAlso OrdersDetailsSelect1.GetInt32(0) = OrderID)
            If Not OrdersDetailsSelect1.GetBoolean(3) Then
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
            Else
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
            End If
            m_OrderTotalCost = m_OrderTotalCost + m_ItemTotalPrice
            ' Weight is summed for every line, whether or not the line is priced by weight.
            m_OrderTotalWeight = m_OrderTotalWeight + OrdersDetailsSelect1.GetDecimal(2)
            cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read
        Loop
        OrdersDetailsSelect1.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect1)
    End Sub

    ' ----------------------------------------------
    Protected Sub Cleanup()
        ' Disposes the shared DataStore that all three queries get their connections from.
        dsDefault.Dispose()
    End Sub
    ' ----------------------------------------------
    Private Sub AddRowOrders()
        ' Adds the row, then marks it Unchanged, so the filled dataset holds no pending inserts.
        CustomerSalesRptViewSet.Orders.AddOrdersRow(rowOrders)
        rowOrders.AcceptChanges()
    End Sub

    ' ----------------------------------------------
    Public Property Filter() As String
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            ' Converts the condition once here; executePrivate inserts the stored result as is,
            ' right after WHERE.
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property
    ' ----------------------------------------------
    Private Sub Init_order_Orders()
        ' Goes through the Order property, so orderArray is never Nothing after construction.
        Order = New ArrayList()
    End Sub

    ' ------------------------------------
    Private Shared attributeNames() As String = {
      "T1.[OrderID]",
      "T1.[OrderNo]",
      "T2.[CompanyName]",
      "T1.[OrderedDate]",
      "T1.[OrderInactive]"
       }

    ''' <summary>
    ''' Each value is used as an index into attributeNames, so the two must stay in the same order
    ''' and have the same length.
    ''' </summary>
    Public Enum Attribute
        OrderID
        OrderNo
        CompanyName
        OrderedDate
        OrderInactive
    End Enum

    ' ------------------------------------
    Public Class OrderAttribute
        ''' <summary>
        ''' OrderAttributeString is looked up from attributeNames when the object is built, and
        ''' GetOrderString puts it directly into the SQL.
        ''' </summary>
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        '-----------------------------------------------------------------
        '        Constructors and destructors Statement
        '-----------------------------------------------------------------
        ' ----------------------------------------------
        Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = attributeNames(orderAttributeName)
        End Sub
        ' ----------------------------------------------
        Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            ' With only an attribute given, the sort is ascending.
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(orderAttributeName)
        End Sub
    End Class

    '-----------------------------------------------------------------
    '        Public Shared Methods
    '-----------------------------------------------------------------
    ' ----------------------------------------------
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        ' Returns the qualified column expression for an attribute; for example, CompanyName gives
        ' T2.[CompanyName].
        Return attributeNames(attribute)
    End Function
    '------------------------------------------------------------
    '        Statements Methods 
    '       For VB.NET Language
    '------------------------------------------------------------
    Private Sub Initialize()
        ' Resets every per-fill field so values from an earlier fill cannot leak into this one.
        ' Fill and FillPage call it before they store the new arguments.
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_strCompanyName = ""
        m_dtStartOrderDate = System.DateTime.MinValue
        m_dtEndOrderDate = System.DateTime.MinValue
        m_strCompanyNamePattern = ""

        m_RecordCount = 0
        scmdbuf = ""
        m__OrderIDIsNull = False
        m_OrderID = CType(0, Int32)
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__OrderedDateIsNull = False
        m_OrderedDate = System.DateTime.MinValue
        m__OrderInactiveIsNull = False
        m_OrderInactive = CType(0, Boolean)
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0
        m_ItemTotalPrice = 0
        If Me.Transaction Is Nothing Then
            ' Takes a transaction from the thread's "_Deklarit_Transaction" named data slot only
            ' when none is set. Once it is taken it stays in Transaction, so later fills on this
            ' instance use it too.
            Me.Transaction = Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction"))
        End If
    End Sub
    '-----------------------------------------------------------------
    '        ADO.NET default objects
    '-----------------------------------------------------------------
    ' ----------------------------------------------
    Private dsDefault As DataStore = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
    ' ----------------------------------------------
    Private resourceManager As System.Resources.ResourceManager

    '//////////////////////////////////////////////////////////////////////////
    '    Statement Object (Orders)
    '-----------------------------------------------------------------
    '        Private Connection and Commands Statement
    '-----------------------------------------------------------------
    Private connOrdersSelect1 As ReadOnlyConnection
    ''' <summary>
    ''' The Select1 objects serve the COUNT query, the Select2 objects the main order query, and the
    ''' OrdersDetails objects the per-order totals. Each reader is closed before its connection is
    ''' returned to dsDefault.
    ''' </summary>
    Private cmOrdersSelect1 As ReadOnlyCommand
    Private OrdersSelect1 As IDataReader
    Private connOrdersSelect2 As ReadOnlyConnection
    Private cmOrdersSelect2 As ReadOnlyCommand
    Private OrdersSelect2 As IDataReader

    Private connOrdersDetailsSelect1 As ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader
    '/////////////////////////////////////////////////////////////////////
End Class

''' <summary>
''' What callers reach on CustomerSalesRptViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICustomerSalesRptViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As CustomerSalesRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date) As Integer
  Function FillPage(ByVal dataSet As CustomerSalesRptViewDataSet, ByVal strCompanyName As String, ByVal dtStartOrderDate As Date, ByVal dtEndOrderDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
