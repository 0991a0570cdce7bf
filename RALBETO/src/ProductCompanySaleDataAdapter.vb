Imports System
Imports System.Collections

Imports System.ComponentModel

Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlTypes




Imports System.Resources


Imports System.Text

Imports System.Threading


Imports System.Xml.Serialization

Imports Deklarit.Data
Imports Deklarit.Utils
Imports Deklarit.Xml

''' <summary>
''' Reads the order lines for one product whose order date falls within an inclusive date range,
''' joining order, company and product data, and loads each line as an OrdersDetails row of a
''' ProductCompanySaleDataSet. The typed Fill and FillPage overloads store their arguments in
''' fields, reset state through Initialize and rebuild the ORDER BY text from Order.
''' executePrivate then builds the SELECT with the Filter text and that sort, skips and caps
''' rows for paging, and copies each reader row into the dataset through paired value and
''' null-flag fields. The untyped IDataAdapter overloads take their arguments from the array
''' that GetFillParameters creates, so that method must be called and its values set first.
''' GetRecordCount runs a separate COUNT query with the same joins, dates and product but
''' without the filter.
''' </summary>
Public Class ProductCompanySaleDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements IProductCompanySaleDataAdapter

#Region "private fields"
    ''' <summary>
    ''' Target dataset for the current load. Each Fill or FillPage call sets it, and
    ''' AddRowOrdersdetails adds rows to it.
    ''' </summary>
    Private ProductCompanySaleSet As ProductCompanySaleDataSet
    ''' <summary>
    ''' When set, executePrivate runs its query on this transaction's connection instead of
    ''' opening a read-only connection. Initialize fills it from a thread slot if it is still
    ''' Nothing.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction


    ''' <summary>
    ''' Raw filter text as given to Filter, and the form QueryHelper.AddFilterString makes of
    ''' it, which executePrivate pastes directly after WHERE.
    ''' </summary>
    Private filterCondition As String
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY clause built from orderArray, or empty. It is rebuilt on every fill, so changes
    ''' made to Order between calls take effect.
    ''' </summary>
    Private orderString As String
    ''' <summary>
    ''' List of OrderAttribute entries, in sort priority order.
    ''' </summary>
    Private orderArray As ArrayList

    ''' <summary>
    ''' Created once by GetFillParameters. While it is Nothing, the untyped Fill and FillPage
    ''' overloads throw ArgumentException.
    ''' </summary>
    Private fillDataParameters() As SqlClient.SqlParameter

    'fields to hold values between db calls
    Private rowOrdersDetails As ProductCompanySaleDataSet.OrdersDetailsRow


    'parameter values for db calls
    Private m_lngProductID As Integer
    ''' <summary>
    ''' Result of the last COUNT query, also returned by GetInternalRecordCount.
    ''' </summary>
    Private m_RecordCount As Integer
    ''' <summary>
    ''' Column values of the reader row being copied. Each has a matching IsNull flag that the
    ''' Db getters set alongside it.
    ''' </summary>
    Private m_ProductID As Integer
    Private m_CompanyID As Integer
    Private m_OrderID As Integer
    Private m_ItemQuantity As Decimal
    Private m_ItemUnitPrice As Decimal
    Private m_OrderItemWeight As Decimal
    Private m_OrderItemQuantity As Decimal
    ''' <summary>
    ''' SQL text of the last main query, rebuilt on each executePrivate call.
    ''' </summary>
    Private scmdbuf As String
    Private m_dteStartDate As DateTime
    Private m_dteEndDate As DateTime
    Private m_OrderedDate As DateTime
    ''' <summary>
    ''' True when the matching column of the current row was NULL. The row column is then set to
    ''' DBNull instead of the field's value.
    ''' </summary>
    Private m__ProductIDIsNull As Boolean
    Private m__ProductPLUCodeIsNull As Boolean
    Private m__ProductDescriptionIsNull As Boolean
    Private m__ItemQuantityIsNull As Boolean
    Private m__ItemUnitPriceIsNull As Boolean
    Private m__OrderItemWeightIsNull As Boolean
    Private m__OrderItemQuantityIsNull As Boolean
    Private m__PriceChangeReasonIsNull As Boolean
    Private m__OrderItemNoteIsNull As Boolean
    Private m__CompanyIDIsNull As Boolean
    Private m__CompanyNameIsNull As Boolean
    Private m__OrderNoIsNull As Boolean
    Private m__OrderedDateIsNull As Boolean
    Private m__OrderIDIsNull As Boolean
    'parameter values for db calls
    Private m_ProductPLUCode As String
    Private m_ProductDescription As String
    Private m_PriceChangeReason As String
    Private m_OrderItemNote As String
    Private m_CompanyName As String
    Private m_OrderNo As String
    ''' <summary>
    ''' Source of connections and typed column reads, created once in the constructor from the
    ''' configured connection string.
    ''' </summary>
    Private dsDefault As DataStore
    Private resourceManager As System.Resources.ResourceManager


    ''' <summary>
    ''' Connection, command and reader used only by the count query.
    ''' </summary>
    Private connOrdersDetailsSelect1 As ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader
    ''' <summary>
    ''' Connection, command and reader used only by the main query in executePrivate.
    ''' </summary>
    Private connOrdersDetailsSelect2 As ReadOnlyConnection
    Private cmOrdersDetailsSelect2 As ReadOnlyCommand
    Private OrdersDetailsSelect2 As IDataReader
    ''' <summary>
    ''' SQL column expressions indexed by the Attribute enum value, so their order must match
    ''' the enum's declaration order. For example, CompanyID (value 9) maps to "T2.[CompanyID]".
    ''' </summary>
    Private Shared attributeNames As String() = New String() {"T1.[ProductID]", "T4.[ProductPLUCode]", "T4.[ProductDescription]", "T1.[ItemQuantity]", "T1.[ItemUnitPrice]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T1.[PriceChangeReason]", "T1.[OrderItemNote]", "T2.[CompanyID]", "T3.[CompanyName]", "T2.[OrderNo]", "T2.[OrderedDate]"}

#End Region

#Region " constructors"
    Public Sub New()
        MyBase.New()

        ' One SQL Server data store serves every later query of this instance.
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        Init_order_Ordersdetails()
        ' Order has just been set to an empty list, so orderString starts as "" and results
        ' are unsorted until Order is filled.
        orderString = GetOrderString(Order)

    End Sub
#End Region

#Region "public implementation"
#Region "public properties"


    ''' <summary>
    ''' Caller-supplied transaction. When it is present, the main query joins it rather than
    ''' using its own connection.
    ''' </summary>
    Public Property Transaction() As IDbTransaction Implements IProductCompanySaleDataAdapter.Transaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property


    ''' <summary>
    ''' Sort keys for the main query. Replace or edit the list before a fill, since it is read
    ''' again at each call.
    ''' </summary>
    Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Joins the sort keys into an ORDER BY clause: " ORDER BY " goes before the first key and
    ''' ", " before each later one. For example, [ProductID ascending, OrderedDate descending]
    ''' gives " ORDER BY  T1.[ProductID],  T2.[OrderedDate] DESC". An empty list gives "". A
    ''' Nothing list fails at Count.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String

        Dim orderItem As OrderAttribute
        Dim sOrderString As String = ""
        Dim separator As String = ""


        If ListOrder.Count > 0 Then
            separator = " ORDER BY "
        End If

        ' Each item is cast to OrderAttribute, so an entry of another type throws
        ' InvalidCastException.
        For Each orderItem In ListOrder

            If orderItem.OrderAttributeAscending Then
                sOrderString = sOrderString & separator & " " & orderItem.OrderAttributeString
            Else
                sOrderString = sOrderString & separator & " " & orderItem.OrderAttributeString & " DESC"
            End If

            separator = ", "
        Next

        Return sOrderString

    End Function


#End Region

#Region "IDataAdapter methods and properties"

    ''' <summary>
    ''' Returns the tables already in the dataset. It ignores schemaType and adds no tables or
    ''' columns.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)
        Return tables
    End Function

    ''' <summary>
    ''' The adapter is read-only, so saving always throws.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function

    ''' <summary>
    ''' Always reports Passthrough. The setter discards whatever value is assigned.
    ''' </summary>
    Property MissingMappingAction() As MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore. The setter discards whatever value is assigned.
    ''' </summary>
    Property MissingSchemaAction() As MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' A new empty collection is built on every read, so entries added to it are not kept.
    ''' </summary>
    ReadOnly Property TableMappings() As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            'currently not supported
            Return New DataTableMappingCollection()
        End Get
    End Property
#End Region

#Region "IProductCompanySaleDataAdapter methods and properties"
    ''' <summary>
    ''' Builds the three parameters on the first call and returns the same array afterwards.
    ''' Callers set Value at index 0 (product id), 1 (start date) and 2 (end date), which the
    ''' untyped fills read by position.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim param0 As SqlClient.SqlParameter = New SqlClient.SqlParameter("lngProductID", SqlDbType.Int)
            Dim param1 As SqlClient.SqlParameter = New SqlClient.SqlParameter("dteStartDate", SqlDbType.DateTime)
            Dim param2 As SqlClient.SqlParameter = New SqlClient.SqlParameter("dteEndDate", SqlDbType.DateTime)
            fillDataParameters = New SqlClient.SqlParameter() {param0, param1, param2}

        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Loads every matching line. Rows are added to those already in the dataset, and the
    ''' return value is the number of rows added.
    ''' </summary>
    Public Overloads Overridable Function Fill(ByVal dataSet As ProductCompanySaleDataSet, ByVal lngProductID As Integer, ByVal dteStartDate As DateTime, ByVal dteEndDate As DateTime) As Integer

        ProductCompanySaleSet = dataSet
        Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
        'initialize then load parameters
        Initialize()
        m_lngProductID = lngProductID
        ' Both bounds have their milliseconds cleared before binding. The SQL treats the start
        ' and end dates as inclusive.
        m_dteStartDate = DateTimeUtil.ResetMilliseconds(dteStartDate)
        m_dteEndDate = DateTimeUtil.ResetMilliseconds(dteEndDate)
        orderString = GetOrderString(Order)
        Try
            'call method to execute data
            executePrivate()
        Finally
            ' Runs even when the query throws, so the data store is always disposed after a
            ' fill.
            Cleanup()
        End Try
        Return dataSet.OrdersDetails.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' startRow is the number of matching rows to skip and maxRows the most rows to load after
    ''' them. The return value is always 0.
    ''' </summary>
    Public Overloads Overridable Function FillPage(ByVal dataSet As ProductCompanySaleDataSet, ByVal lngProductID As Integer, ByVal dteStartDate As DateTime, ByVal dteEndDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        ProductCompanySaleSet = dataSet
        'initialize then load parameters
        Initialize()
        m_lngProductID = lngProductID
        m_dteStartDate = DateTimeUtil.ResetMilliseconds(dteStartDate)
        m_dteEndDate = DateTimeUtil.ResetMilliseconds(dteEndDate)
        orderString = GetOrderString(Order)
        Try
            'call method to execute data
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' Counts matching lines for the product, date range and Filter, ignoring paging. This
    ''' makes it suitable for sizing pages.
    ''' </summary>
    Public Overloads Overridable Function GetRecordCount(ByVal lngProductID As Integer, ByVal dteStartDate As DateTime, ByVal dteEndDate As DateTime) As Integer
        Return GetInternalRecordCount(lngProductID, dteStartDate, dteEndDate)
    End Function

    Private Overloads Function GetInternalRecordCount(ByVal lngProductID As Integer, ByVal dteStartDate As DateTime, ByVal dteEndDate As DateTime) As Integer
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
        ' The LEFT JOIN to Company keeps lines whose order has no matching company, while the
        ' INNER JOINs drop lines without an order or a product.
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM ((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) WHERE " + filterString + " (T2.[OrderedDate] >= @dteStartDate and T2.[OrderedDate] <= @dteEndDate) AND (T1.[ProductID] = @lngProductID) ", False)
        ' Parameters are added only when the command has none, so a command that already
        ' carries them gets no duplicates. Positions 0, 1 and 2 follow the order added here,
        ' not the order in the SQL text.
        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@lngProductID", SqlDbType.Int))
        End If
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartDate)
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndDate)
        cmOrdersDetailsSelect1.SetParameter(2, lngProductID)

        cmOrdersDetailsSelect1.ErrorMask = ErrorMask.ThrowException
        OrdersDetailsSelect1 = Nothing
        Try
        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
        ' A NULL count is read as 0.
        If OrdersDetailsSelect1.IsDBNull(0) Then
            m_RecordCount = 0
        Else
            m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
        End If
        ' The reader is closed before its connection is handed back to the data store.
        Finally
        If Not OrdersDetailsSelect1 Is Nothing Then OrdersDetailsSelect1.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect1)
        End Try
        Return m_RecordCount
    End Function

    ''' <summary>
    ''' A ProductCompanySaleDataSet passed here is filled directly using the values from
    ''' GetFillParameters. Otherwise a fresh typed set is filled and merged into the given one.
    ''' </summary>
    Public Overloads Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IProductCompanySaleDataAdapter.Fill
        ProductCompanySaleSet = TryCast(dataSet, ProductCompanySaleDataSet)
        If Not ProductCompanySaleSet Is Nothing Then
            Return Fill(ProductCompanySaleSet)
        End If

        ProductCompanySaleSet = New ProductCompanySaleDataSet()
        Dim rowsLoaded As Integer = Fill(ProductCompanySaleSet)
        dataSet.Merge(ProductCompanySaleSet)
        Return rowsLoaded

    End Function



    ''' <summary>
    ''' Paged counterpart of the untyped Fill, taking its product and dates from the fill
    ''' parameters in the same way.
    ''' </summary>
    Public Overloads Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ProductCompanySaleSet = TryCast(dataSet, ProductCompanySaleDataSet)
        If Not ProductCompanySaleSet Is Nothing Then
            Return FillPage(ProductCompanySaleSet, startRow, maxRows)
        End If

        ProductCompanySaleSet = New ProductCompanySaleDataSet()
        FillPage(ProductCompanySaleSet, startRow, maxRows)
        dataSet.Merge(ProductCompanySaleSet)
        Return 0

    End Function

    ''' <summary>
    ''' Parameter values go through ToString and then Parse, so they must be set and readable in
    ''' the current culture. For example, a Value of 42 becomes "42" and then 42.
    ''' </summary>
    Public Overloads Overridable Function Fill(ByVal dataSet As ProductCompanySaleDataSet) As Integer

        If Not fillDataParameters Is Nothing Then
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), DateTime.Parse(fillDataParameters(2).Value.ToString()))
        Else
            Throw New ArgumentException()
        End If

        Return 0
    End Function

    Public Overloads Overridable Function FillPage(ByVal dataSet As ProductCompanySaleDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        ' Without GetFillParameters having been called, there are no arguments to read, so
        ' this throws.
        If Not fillDataParameters Is Nothing Then
            FillPage(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), DateTime.Parse(fillDataParameters(2).Value.ToString()), startRow, maxRows)
        Else
            Throw New ArgumentException()

        End If
        Return 0
    End Function

#End Region

#Region "private implementation"
    ''' <summary>
    ''' Relies on the fields that Fill or FillPage has set. The defaults, startRow 0 and maxRows
    ''' -1, load every row.
    ''' </summary>
    Public Sub executePrivate(Optional ByVal startRow As Integer = 0, Optional ByVal maxRows As Integer = -1)
        ' Without a transaction, a new read-only connection is used; otherwise the query runs
        ' on the transaction's connection within it.
        If daCurrentTransaction Is Nothing Then
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
        Else
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        End If
        'construct sql statement
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' When nothing is skipped, TOP maxRows is enough. filterString is inserted
                ' straight after WHERE, ahead of the date and product conditions.
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[ProductID], T4.[ProductPLUCode], T4.[ProductDescription], T1.[ItemQuantity], T1.[ItemUnitPrice], T1.[OrderItemWeight], T1.[OrderItemQuantity], T1.[PriceChangeReason], T1.[OrderItemNote], T2.[CompanyID], T3.[CompanyName], T2.[OrderNo], T2.[OrderedDate], T1.[OrderID] FROM ((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) WHERE " + filterString + " (T2.[OrderedDate] >= @dteStartDate and T2.[OrderedDate] <= @dteEndDate) AND (T1.[ProductID] = @lngProductID)" + orderString + ""
            Else
                ' Skipping happens on the client, so the server must return the skipped rows
                ' too. For example, startRow 20 and maxRows 10 give TOP 30: the first 20 rows
                ' are read and discarded, and the next 10 are loaded.
                scmdbuf = "SELECT TOP " + (startRow + (maxRows)).ToString() + "  T1.[ProductID], T4.[ProductPLUCode], T4.[ProductDescription], T1.[ItemQuantity], T1.[ItemUnitPrice], T1.[OrderItemWeight], T1.[OrderItemQuantity], T1.[PriceChangeReason], T1.[OrderItemNote], T2.[CompanyID], T3.[CompanyName], T2.[OrderNo], T2.[OrderedDate], T1.[OrderID] FROM ((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) WHERE " + filterString + " (T2.[OrderedDate] >= @dteStartDate and T2.[OrderedDate] <= @dteEndDate) AND (T1.[ProductID] = @lngProductID)" + orderString + ""
            End If
        Else
            ' A negative maxRows means no TOP clause, so the query returns every matching row.
            scmdbuf = "SELECT T1.[ProductID], T4.[ProductPLUCode], T4.[ProductDescription], T1.[ItemQuantity], T1.[ItemUnitPrice], T1.[OrderItemWeight], T1.[OrderItemQuantity], T1.[PriceChangeReason], T1.[OrderItemNote], T2.[CompanyID], T3.[CompanyName], T2.[OrderNo], T2.[OrderedDate], T1.[OrderID] FROM ((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) WHERE " + filterString + " (T2.[OrderedDate] >= @dteStartDate and T2.[OrderedDate] <= @dteEndDate) AND (T1.[ProductID] = @lngProductID)" + orderString + " "
        End If

        cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, False)
        ' Parameters are added only to a command that lacks them. They are then bound by
        ' position: 0 start, 1 end, 2 product.
        If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@lngProductID", SqlDbType.Int))
        End If
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, m_dteStartDate)
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, m_dteEndDate)
        cmOrdersDetailsSelect2.SetParameter(2, m_lngProductID)

        cmOrdersDetailsSelect2.ErrorMask = ErrorMask.ThrowException
        ' The loops below rely on HasMoreRows to tell whether the reader stands on a row, and
        ' it is refreshed from Read after each advance.
        OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()
        ' Each pass moves past one row and counts startRow down. For example, startRow 2
        ' leaves the reader on the third row. If rows run out first, nothing is loaded.
        While (cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0)
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
            startRow = startRow - 1
        End While
        Dim i As Integer = 0
        ' With maxRows -1, i never equals it, so the loop runs until the rows end. With
        ' maxRows 0, the query returns no rows and the loop never runs.
        While cmOrdersDetailsSelect2.HasMoreRows AndAlso i <> maxRows
            ' Each Db getter returns the column value and sets the matching IsNull flag by
            ' reference.
            m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__ProductIDIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__ProductDescriptionIsNull)
            m_ItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 3, m__ItemQuantityIsNull)
            m_ItemUnitPrice = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 4, m__ItemUnitPriceIsNull)
            m_OrderItemWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 5, m__OrderItemWeightIsNull)
            m_OrderItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 6, m__OrderItemQuantityIsNull)
            m_PriceChangeReason = dsDefault.Db.GetString(OrdersDetailsSelect2, 7, m__PriceChangeReasonIsNull)
            m_OrderItemNote = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__OrderItemNoteIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 9, m__CompanyIDIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 10, m__CompanyNameIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__OrderNoIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 12, m__OrderedDateIsNull)
            m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 13, m__OrderIDIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 9, m__CompanyIDIsNull)
            m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__OrderNoIsNull)
            m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 12, m__OrderedDateIsNull)
            m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 10, m__CompanyNameIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__ProductDescriptionIsNull)
            ' A detached row of the OrdersDetails table. It joins the table only in
            ' AddRowOrdersdetails.
            rowOrdersDetails = ProductCompanySaleSet.OrdersDetails.NewOrdersDetailsRow()


            ' The null flag chooses between DBNull and the field value. IIf evaluates both
            ' branches, and the value is boxed into the untyped Item setter.
            rowOrdersDetails.Item("ProductID") = IIf(Me.m__ProductIDIsNull, Convert.DBNull, Me.m_ProductID)

            rowOrdersDetails.Item("ProductPLUCode") = IIf(Me.m__ProductPLUCodeIsNull, Convert.DBNull, Me.m_ProductPLUCode)

            rowOrdersDetails.Item("ProductDescription") = IIf(Me.m__ProductDescriptionIsNull, Convert.DBNull, Me.m_ProductDescription)

            rowOrdersDetails.Item("ItemQuantity") = IIf(Me.m__ItemQuantityIsNull, Convert.DBNull, Me.m_ItemQuantity)

            rowOrdersDetails.Item("ItemUnitPrice") = IIf(Me.m__ItemUnitPriceIsNull, Convert.DBNull, Me.m_ItemUnitPrice)

            rowOrdersDetails.Item("OrderItemWeight") = IIf(Me.m__OrderItemWeightIsNull, Convert.DBNull, Me.m_OrderItemWeight)

            rowOrdersDetails.Item("OrderItemQuantity") = IIf(Me.m__OrderItemQuantityIsNull, Convert.DBNull, Me.m_OrderItemQuantity)

            rowOrdersDetails.Item("PriceChangeReason") = IIf(Me.m__PriceChangeReasonIsNull, Convert.DBNull, Me.m_PriceChangeReason)

            rowOrdersDetails.Item("OrderItemNote") = IIf(Me.m__OrderItemNoteIsNull, Convert.DBNull, Me.m_OrderItemNote)

            rowOrdersDetails.Item("CompanyID") = IIf(Me.m__CompanyIDIsNull, Convert.DBNull, Me.m_CompanyID)

            rowOrdersDetails.Item("CompanyName") = IIf(Me.m__CompanyNameIsNull, Convert.DBNull, Me.m_CompanyName)

            rowOrdersDetails.Item("OrderNo") = IIf(Me.m__OrderNoIsNull, Convert.DBNull, Me.m_OrderNo)

            rowOrdersDetails.Item("OrderedDate") = IIf(Me.m__OrderedDateIsNull, Convert.DBNull, Me.m_OrderedDate)


            AddRowOrdersdetails()
            i = i + 1
            ' Advances the reader and records whether another row exists for the loop test.
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()

        End While
        ' The reader is closed before its connection is released.
        OrdersDetailsSelect2.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect2)

        Cleanup()
    End Sub

    Protected Sub Cleanup()
        ' Disposes the data store that was created in the constructor.
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Accepting each row as it is added leaves it Unchanged, so a freshly loaded dataset
    ''' reports no pending changes.
    ''' </summary>
    Private Sub AddRowOrdersdetails()

        ProductCompanySaleSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        rowOrdersDetails.AcceptChanges()
    End Sub


    ''' <summary>
    ''' Extra condition for Fill and FillPage. The setter keeps the raw text and stores the
    ''' QueryHelper form that executePrivate inserts after WHERE. GetRecordCount does not use
    ''' it.
    ''' </summary>
    Public Property Filter() As String Implements IProductCompanySaleDataAdapter.Filter
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property


    ''' <summary>
    ''' Starts with an empty sort list, so queries are unsorted until entries are added.
    ''' </summary>
    Private Sub Init_order_Ordersdetails()
        Order = New ArrayList()

    End Sub

#Region " Enum"
    ''' <summary>
    ''' Column choices for sorting. Each value is an index into attributeNames, so a new member
    ''' needs its column expression at the same position there.
    ''' </summary>
    Public Enum Attribute
        ProductID

        ProductPLUCode

        ProductDescription

        ItemQuantity

        ItemUnitPrice

        OrderItemWeight

        OrderItemQuantity

        PriceChangeReason

        OrderItemNote

        CompanyID

        CompanyName

        OrderNo

        OrderedDate

    End Enum

#End Region

#Region "AttributeNameMethod"
    ''' <summary>
    ''' Maps a column choice to its SQL expression. For example, OrderedDate (value 12) gives
    ''' "T2.[OrderedDate]".
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String

        Return attributeNames(attribute)
    End Function

    ''' <summary>
    ''' One sort key. Its SQL column expression is resolved from attributeNames when the key is
    ''' constructed, so later changes to OrderAttributeName do not update OrderAttributeString.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Same as the other constructor with ascending order.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Resets the query parameters and every per-row value and null flag before a fill. The
    ''' fill methods then overwrite the three parameters straight after this call.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_lngProductID = 0
        m_dteStartDate = DateTime.MinValue
        m_dteEndDate = DateTime.MinValue
        m_RecordCount = 0
        scmdbuf = ("")
        m__ProductIDIsNull = False
        m_ProductID = 0
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ("")
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ("")
        m__ItemQuantityIsNull = False
        m_ItemQuantity = 0
        m__ItemUnitPriceIsNull = False
        m_ItemUnitPrice = 0
        m__OrderItemWeightIsNull = False
        m_OrderItemWeight = 0
        m__OrderItemQuantityIsNull = False
        m_OrderItemQuantity = 0
        m__PriceChangeReasonIsNull = False
        m_PriceChangeReason = ("")
        m__OrderItemNoteIsNull = False
        m_OrderItemNote = ("")
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m__CompanyNameIsNull = False
        m_CompanyName = ("")
        m__OrderNoIsNull = False
        m_OrderNo = ("")
        m__OrderedDateIsNull = False
        m_OrderedDate = DateTime.MinValue
        m__OrderIDIsNull = False
        m_OrderID = 0
        ' With no transaction set, one stored on this thread in the named slot is used. If the
        ' slot is empty, Transaction stays Nothing and a new connection is opened.
        If Transaction Is Nothing Then
            Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
    End Sub


#End Region
#End Region
End Class

''' <summary>
''' What callers reach on ProductCompanySaleDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IProductCompanySaleDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Property Filter() As String
#End Region
End Interface
