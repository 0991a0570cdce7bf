Option Strict Off
Option Explicit On

Imports System.data
Imports System.data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils



''' <summary>
''' Loads the OrdersDetails table of an AccountingExportProductGroupDataSet from order lines joined
''' to product, species, order, company and group. The query parameters come either from the
''' explicit Fill and FillPage overloads or from the array GetFillParameters hands out. Filter and
''' Order add SQL fragments to the query, and each row read gets a computed total price before it is
''' added as an already accepted row.
''' </summary>
Public Class AccountingExportProductGroupDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter
    Implements IAccountingExportProductGroupDataAdapter

    ''' <summary>
    ''' The dataset being filled. Every Fill and FillPage overload sets it first, and executePrivate
    ''' and AddRowOrdersdetails write into it, so one adapter instance fills one dataset at a time.
    ''' </summary>
    Private AccountingExportProductGroupSet As AccountingExportProductGroupDataSet
    ''' <summary>
    ''' When this holds a transaction, executePrivate reads on that transaction's connection.
    ''' Initialize may also fill it from a thread data slot.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction

    ' Filter information
    Private filterCondition As String
    ''' <summary>
    ''' Built from Filter by QueryHelper.AddFilterString and pasted as is between "WHERE " and the
    ''' date-range condition, so the text must form valid SQL in that spot. While Filter has never
    ''' been set it is Nothing, and VB string concatenation treats that as empty.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String

    ' Order information
    Private orderString As String
    ''' <summary>
    ''' Holds OrderAttribute objects. GetOrderString turns this list into the ORDER BY text at the
    ''' start of each Fill and FillPage.
    ''' </summary>
    Private orderArray As ArrayList

    ' Fill information
    Dim fillDataParameters As SqlParameter()
    ''' <summary>
    ''' The row under construction, shared between the read loop in executePrivate and
    ''' AddRowOrdersdetails.
    ''' </summary>
    Dim rowOrdersDetails As AccountingExportProductGroupDataSet.OrdersDetailsRow

    ' Input Parameter Declarations 
    Private m_dteStartCheckoutDate As Date
    ''' <summary>
    ''' Together with the start date and group ID, these are the query parameters Fill stores after
    ''' Initialize. executePrivate binds these fields rather than any method argument.
    ''' </summary>
    Private m_dteEndCheckoutDate As Date
    Private m_lngGroupID As Integer

    ' Output Parameter Declaration 
    Private m_RecordCount As Integer

    ' End of Out Parameter Declaration 
    ' End of Parameter Declaration 
    ' Local variables
    Private scmdbuf As String

    ' Output variables and Null Indicators
    Private m__OrderIDIsNull As Boolean
    ''' <summary>
    ''' Each value here is paired with an IsNull flag that is passed to the same dsDefault.DB getter
    ''' call for its column. The row copy writes DBNull whenever the flag is set, so a value only
    ''' counts while its flag is False.
    ''' </summary>
    Private m_OrderID As Integer
    Private m__OrderNoIsNull As Boolean
    Private m_OrderNo As String
    Private m__OrderAccountIDIsNull As Boolean
    Private m_OrderAccountID As String
    Private m__OrderedDateIsNull As Boolean
    Private m_OrderedDate As Date
    Private m__OrderCheckoutDateIsNull As Boolean
    Private m_OrderCheckoutDate As Date
    Private m__CompanyIDIsNull As Boolean
    Private m_CompanyID As Integer

    Private m__CompanyCodeIsNull As Boolean
    Private m_CompanyCode As String
    Private m__CompanyNameIsNull As Boolean
    Private m_CompanyName As String
    Private m__GroupIDIsNull As Boolean
    Private m_GroupID As Integer
    Private m__GroupNameIsNull As Boolean
    Private m_GroupName As String
    Private m__CompanyTruckRunNoIsNull As Boolean
    Private m_CompanyTruckRunNo As Integer

    Private m__SpecieDescriptionIsNull As Boolean
    Private m_SpecieDescription As String
    Private m__ProductPLUCodeIsNull As Boolean
    Private m_ProductPLUCode As String
    Private m__ProductDescriptionIsNull As Boolean
    Private m_ProductDescription As String
    Private m__OrderItemWeightIsNull As Boolean
    Private m_OrderItemWeight As Decimal
    Private m__OrderItemQuantityIsNull As Boolean
    Private m_OrderItemQuantity As Decimal
    Private m__ProductWeightBasedIsNull As Boolean
    Private m_ProductWeightBased As Boolean
    Private m__ProductIDIsNull As Boolean
    Private m_ProductID As Integer
    Private m__SpecieCodeIsNull As Boolean
    Private m_SpecieCode As Int16 
    Private m__OrderItemWeightBasedIsNull As Boolean
    Private m_OrderItemWeightBased As Boolean
    Private m__ItemUnitPriceIsNull As Boolean
    Private m_ItemUnitPrice As Decimal

    ''' <summary>
    ''' Computed in the read loop rather than read from the database, so it has no null flag and
    ''' always reaches the row as a number.
    ''' </summary>
    Dim m_ItemTotalPrice As Decimal


    ' Get the Attribute names.
    Private Shared attributeNames As String() = _
        New String(16) {"T1.[OrderID]", "T4.[OrderNo]", "T4.[OrderAccountID]", "T4.[OrderedDate]", "T4.[OrderCheckoutDate]", "T4.[CompanyID]", "T5.[CompanyCode]", "T5.[CompanyName]", "T5.[GroupID]", "T6.[GroupName]", "T5.[CompanyTruckRunNo]", "T3.[SpecieDescription]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T2.[ProductWeightBased]"}

    ''' <summary>
    ''' Each enum value is used as an index into attributeNames, so the two must keep the same order
    ''' and length (17 entries). For example, CompanyCode is 6 and maps to "T5.[CompanyCode]". The
    ''' T1 to T6 aliases match the joins in the SELECT text.
    ''' </summary>
    Public Enum Attribute
        OrderID
        OrderNo
        OrderAccountID
        OrderedDate
        OrderCheckoutDate
        CompanyID
        CompanyCode
        CompanyName
        GroupID
        GroupName
        CompanyTruckRunNo
        SpecieDescription
        ProductPLUCode
        ProductDescription
        OrderItemWeight
        OrderItemQuantity
        ProductWeightBased
    End Enum


    ''' <summary>
    ''' One sort key. It stores the enum value, the direction and the SQL column text, which is
    ''' looked up once at construction.
    ''' </summary>
    Public Class OrderAttribute

        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, _
                       ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            ' Only the 17 attributes in the enum can be sorted on. ProductID, SpecieCode,
            ' OrderItemWeightBased and ItemUnitPrice are selected but have no entry here.
            Me.OrderAttributeString = AccountingExportProductGroupDataAdapter.attributeNames(Me.OrderAttributeName)
        End Sub

        ''' <summary>
        ''' The single-argument form always sorts ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = AccountingExportProductGroupDataAdapter.attributeNames(Me.OrderAttributeName) 
        End Sub
     End Class

    ' Declaration of DataStore object variable
    Dim dsDefault As DataStore = New DataStore(New SqlServerHandler, Configuration.ConnectionString)

    ' Resource manager
    Private resourceManager As System.resources.ResourceManager

    ' Command and connection handles

    ' Declaration of Connection object
    Dim connOrdersDetailsSelect1 As ReadOnlyConnection

    ' Declaration of Command object
    Dim cmOrdersDetailsSelect1 As ReadOnlyCommand

    ' Declaration of DataReader object
    Dim OrdersDetailsSelect1 As IDataReader


    ' Declaration of Connection object
    Dim connOrdersDetailsSelect2 As ReadOnlyConnection

    ' Declaration of Command object
    Dim cmOrdersDetailsSelect2 As ReadOnlyCommand

    ' Declaration of DataReader object
    Dim OrdersDetailsSelect2 As IDataReader

    ''' <summary>
    ''' Order starts as an empty list, so orderString is "" and no ORDER BY is emitted until the
    ''' caller adds entries. Fill and FillPage rebuild orderString each time, so later changes to
    ''' Order take effect.
    ''' </summary>
    Public Sub New()
        Init_order_Ordersdetails()
        orderString = GetOrderString(Order)
    End Sub

    Public Property Transaction() As IDbTransaction
        Get
            Transaction = daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' The list must stay non-Nothing, because GetOrderString reads its Count. Its items must be
    ''' OrderAttribute objects, because the For Each converts each one to that type.
    ''' </summary>
    Public Property Order() As ArrayList
        Get
            Order = orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Example: the list [CompanyName ascending, OrderID descending] gives " ORDER BY
    ''' T5.[CompanyName],  T1.[OrderID] DESC", and an empty list gives "". The leading space matters
    ''' because the result is appended directly after the closing parenthesis of the WHERE clause.
    ''' </summary>
    Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim currentOrder As OrderAttribute
        GetOrderString = ""
        Dim separator As String = ""

        If ListOrder.Count > 0 Then
            separator = " ORDER BY "
        End If

        For Each currentOrder In ListOrder
            If currentOrder.OrderAttributeAscending Then
                GetOrderString &= separator & " " & currentOrder.OrderAttributeString
            Else
                GetOrderString &= separator & " " & currentOrder.OrderAttributeString & " DESC"
            End If
            ' After the first key the prefix switches from " ORDER BY " to ", ", so later keys
            ' come out comma-separated.
            separator = ", "
        Next currentOrder
    End Function

    ' Copied over from System.Data.Common.DbDataAdapter
    ' Since System.Data.IDataAdapter is implemented "explicitly" in DbDataAdapter,
    ' we need to reimplement it in our class.


    Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            ' The getter always returns Passthrough and the setter discards its value, so callers
            ' cannot change this setting.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)

        End Set
    End Property


    Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            ' The getter always returns Ignore and the setter discards its value.
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)

        End Set
    End Property

    ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            ' A new empty collection is returned on every call, so any mappings added to it are
            ' not kept.
            TableMappings = New Data.Common.DataTableMappingCollection
        End Get
    End Property


    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
        ' Reads nothing from the database. It copies the dataset's current tables into an array of
        ' the same size, and schemaType plays no part.
        FillSchema = New DataTable(dataSet.Tables.Count - 1) {}
        dataSet.Tables.CopyTo(FillSchema, 0)
    End Function

    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        ' The adapter only reads, so every call to Update throws.
        Throw New InvalidOperationException
    End Function


    ''' <summary>
    ''' Creates the three parameters once and then returns the same array every time. Callers set
    ''' their Value properties, and the parameterless Fill and FillPage overloads parse them by
    ''' position: 0 is the start date, 1 the end date, 2 the group ID.
    ''' </summary>
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If (fillDataParameters Is Nothing) Then
            Dim par_dteStartCheckoutDate = New SqlParameter("dteStartCheckoutDate", System.Data.SqlDbType.DateTime)
            Dim par_dteEndCheckoutDate = New SqlParameter("dteEndCheckoutDate", System.Data.SqlDbType.DateTime)
            Dim par_lngGroupID = New SqlParameter("lngGroupID", System.Data.SqlDbType.Int)
            fillDataParameters = New SqlParameter() {par_dteStartCheckoutDate, par_dteEndCheckoutDate, par_lngGroupID}
        End If
        Return fillDataParameters
    End Function


    ''' <summary>
    ''' The order of steps matters: Initialize clears the parameter fields and the row state, so the
    ''' dates and group have to be assigned after it. The function returns the number of rows
    ''' loaded.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExportProductGroupDataSet, ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngGroupID As Integer) As Integer
        AccountingExportProductGroupSet = dataSet

        Initialize()

        ' Both bounds are inclusive (>= and <=) in the SQL. An end value whose time is 00:00:00
        ' therefore leaves out checkouts later on that same day.
        Me.m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        Me.m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        Me.m_lngGroupID = lngGroupID

        orderString = GetOrderString(Me.Order)

        Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
        Try
            ' A maxRows of -1 selects the SELECT without TOP, and the read loop's loadedCount <> maxRows
            ' test then never stops it early.
            Me.executePrivate(0, -1)
        Finally
            ' Finally makes sure dsDefault is disposed even when the query throws.
            Cleanup()
        End Try

        Return dataSet.OrdersDetails.Rows.Count - rowsBefore

    End Function

    ''' <summary>
    ''' startRow is the number of matching rows to skip and maxRows is the page size. Example:
    ''' startRow 20 and maxRows 10 send TOP 30, skip the first 20 rows on the client and copy 10.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExportProductGroupDataSet, ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngGroupID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        AccountingExportProductGroupSet = dataSet

        Initialize()

        Me.m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        Me.m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        Me.m_lngGroupID = lngGroupID

        orderString = GetOrderString(Me.Order)

        Try
            Me.executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' Counts the rows that match with the same joins, date range, group condition and Filter as
    ''' Fill, so the count agrees with what Fill loads.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngGroupID As Integer) As Integer
        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate, lngGroupID)
    End Function

    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngGroupID As Integer) As Integer

        ' Always takes a new read-only connection from dsDefault. It never uses the Transaction
        ' property, unlike executePrivate.
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection


        ' Get a new Command object
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) LEFT JOIN [Group] T6 ON T6.[GroupID] = T5.[GroupID]) WHERE " + filterString + " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[GroupID] = @lngGroupID) ", False)

        ' Create parameter for command object
        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count() = 0 Then
            ' The positional SetParameter calls below depend on this order: 0 is the start date, 1
            ' the end date, 2 the group ID.
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lngGroupID", System.Data.SqlDbType.Int))
        End If
        
        ' Set parameter values
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        ' The dates are bound as passed in, without the DateTimeUtil.ResetMilliseconds call that
        ' Fill applies.
        cmOrdersDetailsSelect1.SetParameter(2, lngGroupID)

        ' Execute SQL Statement
        cmOrdersDetailsSelect1.ErrorMask = ErrorMask.AcceptInvalidCursorOp

        ' Get a new DataReader object
        OrdersDetailsSelect1 = Nothing
        Try
        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData

        ' Get the single row ...
        If OrdersDetailsSelect1.IsDBNull(0) Then


            ' A null COUNT result is turned into 0.
            m_RecordCount = 0

        Else

            ' COUNT(*) returns an int, so GetInt32 reads it directly.
            m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
        End If

        Finally
        ' Close DataReader and connection
        If Not OrdersDetailsSelect1 Is Nothing Then OrdersDetailsSelect1.Close()

        ' The connection is closed only after the reader has been closed and the count stored.
        dsDefault.CloseConnection(connOrdersDetailsSelect1)
        End Try

        ' Return the value to the user
        GetInternalRecordCount = m_RecordCount

    End Function

    ''' <summary>
    ''' A typed dataset is filled in place. Any other DataSet gets a temporary typed dataset that is
    ''' filled and then merged into it, so the caller ends up with the OrdersDetails table. Both
    ''' paths need fillDataParameters to have been set up.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill
        AccountingExportProductGroupSet = TryCast(dataSet, AccountingExportProductGroupDataSet)
        If AccountingExportProductGroupSet Is Nothing Then
            AccountingExportProductGroupSet = New AccountingExportProductGroupDataSet
            Dim rowsAdded As Integer = Me.Fill(AccountingExportProductGroupSet)
            dataSet.Merge(AccountingExportProductGroupSet)
            Return rowsAdded
        Else
            Return Me.Fill(AccountingExportProductGroupSet)
        End If
    End Function

    Private Function IAccountingExportProductGroupDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements IAccountingExportProductGroupDataAdapter.Fill
        ' Forwards the interface call to the public Fill above.
        Return Me.Fill(dataSet)
    End Function

    ''' <summary>
    ''' Follows the same typed-or-merge pattern as Fill(DataSet). The paging arguments pass through
    ''' unchanged to the overload that reads fillDataParameters.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        AccountingExportProductGroupSet = TryCast(dataSet, AccountingExportProductGroupDataSet)
        If AccountingExportProductGroupSet Is Nothing Then
            AccountingExportProductGroupSet = New AccountingExportProductGroupDataSet
            Me.FillPage(AccountingExportProductGroupSet, startRow, maxRows)
            dataSet.Merge(AccountingExportProductGroupSet)
            Return 0
        Else
            Return Me.FillPage(AccountingExportProductGroupSet, startRow, maxRows)
        End If
    End Function

    Public Overridable Function Fill(ByVal dataSet As AccountingExportProductGroupDataSet) As Integer
        If Not (fillDataParameters Is Nothing) Then
            ' The values go through ToString and are parsed back, so a Value that was never set
            ' fails here before any query runs.
            Return Me.Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString), DateTime.Parse(fillDataParameters(1).Value.ToString), Integer.Parse(fillDataParameters(2).Value.ToString))
        Else
            ' Thrown when GetFillParameters was never called, since there is no other source for
            ' the dates and group.
            Throw New ArgumentException
        End If
        Return 0
    End Function


    Public Overridable Function FillPage(ByVal dataSet As AccountingExportProductGroupDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If Not (fillDataParameters Is Nothing) Then
            ' Same parsing as the parameterless Fill. Only the paging arguments are added.
            Me.FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString), DateTime.Parse(fillDataParameters(1).Value.ToString), Integer.Parse(fillDataParameters(2).Value.ToString), startRow, maxRows)
        Else
            Throw New ArgumentException
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Relies on state that Fill or FillPage prepares: the target dataset, the parameter fields,
    ''' orderString and any transaction Initialize picked up. Calling it directly skips that
    ''' preparation.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

        If Not (daCurrentTransaction Is Nothing) Then
            ' Reads run on the caller's transaction connection, so they take place inside that
            ' transaction and see its uncommitted writes.
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection
        End If

    


        ' Create command
        If Not (maxRows < 0) Then
            ' There are three shapes of query: TOP maxRows for a first page, TOP startRow+maxRows
            ' for a later page, and no TOP at all when maxRows is negative. A maxRows of 0 sends
            ' TOP 0 and loads nothing.
            If startRow = 0 Then

                scmdbuf = "SELECT TOP " + maxRows.ToString + "  T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[GroupID], T6.[GroupName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) LEFT JOIN [Group] T6 ON T6.[GroupID] = T5.[GroupID]) WHERE " + filterString + " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[GroupID] = @lngGroupID)" + orderString + ""
            Else
                ' The server always returns rows from the first one onward, so TOP has to cover
                ' the skipped rows as well as the page. The skip loop below then drops the first
                ' startRow rows.
                scmdbuf = "SELECT TOP " + (startRow + maxRows).ToString + "  T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[GroupID], T6.[GroupName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) LEFT JOIN [Group] T6 ON T6.[GroupID] = T5.[GroupID]) WHERE " + filterString + " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[GroupID] = @lngGroupID)" + orderString + ""
            End If
        Else
            ' Columns 0 to 16 follow attributeNames. The extra columns 17 to 20 (ProductID,
            ' SpecieCode, OrderItemWeightBased, ItemUnitPrice) feed the total price calculation.
            scmdbuf = "SELECT T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[GroupID], T6.[GroupName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) LEFT JOIN [Group] T6 ON T6.[GroupID] = T5.[GroupID]) WHERE " + filterString + " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[GroupID] = @lngGroupID)" + orderString + " "
        End If
        ' The command text is built fresh on each call, because filterString and orderString can
        ' change between fills.
        cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, False)

        ' Create parameter for command object
        If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count() = 0 Then
            ' Same positional order as the count query: start date, end date, group ID.
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lngGroupID", System.Data.SqlDbType.Int))
        End If
        
        ' Set parameter values
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
        ' The values are bound from the fields Fill set, which have already had milliseconds
        ' reset.
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
        cmOrdersDetailsSelect2.SetParameter(2, m_lngGroupID)

        ' Execute SQL Statement
        cmOrdersDetailsSelect2.ErrorMask = ErrorMask.AcceptInvalidCursorOp

        ' Get a new DataReader object
        OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData

        ' Move to start row
        While cmOrdersDetailsSelect2.HasMoreRows And startRow > 0
            ' Each Read moves one row forward and refreshes HasMoreRows. With startRow 20 the loop
            ' runs 20 times unless the rows run out first, and in that case the page comes back
            ' empty.
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
            startRow = startRow - 1
        End While
        ' Counts the rows copied into the dataset. The loop ends when this reaches maxRows or the
        ' reader runs out of rows.
        Dim loadedCount As Integer = 0
        ' DataReader loop
        While cmOrdersDetailsSelect2.HasMoreRows And loadedCount <> maxRows
            ' Assign column values to ouput variables
            m_OrderID = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
            m_OrderNo = dsDefault.DB.GetString(OrdersDetailsSelect2, 1, m__OrderNoIsNull)
            m_OrderAccountID = dsDefault.DB.GetString(OrdersDetailsSelect2, 2, m__OrderAccountIDIsNull)
            m_OrderedDate = dsDefault.DB.GetDateTime(OrdersDetailsSelect2, 3, m__OrderedDateIsNull)
            m_OrderCheckoutDate = dsDefault.DB.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
            m_CompanyID = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 5, m__CompanyIDIsNull)

            ' TrimEnd strips trailing spaces, so "AB  " becomes "AB".
            m_CompanyCode = dsDefault.DB.GetString(OrdersDetailsSelect2, 6, Me.m__CompanyCodeIsNull).TrimEnd(" ")
            m_CompanyName = dsDefault.DB.GetString(OrdersDetailsSelect2, 7, m__CompanyNameIsNull)
            m_GroupID = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 8, m__GroupIDIsNull)
            m_GroupName = dsDefault.DB.GetString(OrdersDetailsSelect2, 9, m__GroupNameIsNull)
            m_CompanyTruckRunNo = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 10, m__CompanyTruckRunNoIsNull)

            m_SpecieDescription = dsDefault.DB.GetString(OrdersDetailsSelect2, 11, m__SpecieDescriptionIsNull)
            m_ProductPLUCode = dsDefault.DB.GetString(OrdersDetailsSelect2, 12, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.DB.GetString(OrdersDetailsSelect2, 13, m__ProductDescriptionIsNull)
            m_OrderItemWeight = dsDefault.DB.GetDecimal(OrdersDetailsSelect2, 14, m__OrderItemWeightIsNull)
            m_OrderItemQuantity = dsDefault.DB.GetDecimal(OrdersDetailsSelect2, 15, m__OrderItemQuantityIsNull)
            m_ProductWeightBased = dsDefault.DB.GetBoolean(OrdersDetailsSelect2, 16, m__ProductWeightBasedIsNull)
            ' These four columns are not copied into the row. They are only read so the total
            ' price can be computed.
            m_ProductID = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 17, Me.m__ProductIDIsNull)
            m_SpecieCode = dsDefault.DB.GetInt16(OrdersDetailsSelect2, 18, Me.m__SpecieCodeIsNull)
            m_OrderItemWeightBased = dsDefault.DB.GetBoolean(OrdersDetailsSelect2, 19, Me.m__OrderItemWeightBasedIsNull)
            m_ItemUnitPrice = dsDefault.DB.GetDecimal(OrdersDetailsSelect2, 20, Me.m__ItemUnitPriceIsNull)

            m_ProductPLUCode = dsDefault.DB.GetString(OrdersDetailsSelect2, 12, Me.m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.DB.GetString(OrdersDetailsSelect2, 13, Me.m__ProductDescriptionIsNull)
            m_ProductWeightBased = dsDefault.DB.GetBoolean(OrdersDetailsSelect2, 16, Me.m__ProductWeightBasedIsNull)
            m_SpecieCode = dsDefault.DB.GetInt16(OrdersDetailsSelect2, 18, Me.m__SpecieCodeIsNull)
            m_SpecieDescription = dsDefault.DB.GetString(OrdersDetailsSelect2, 11, Me.m__SpecieDescriptionIsNull)

            m_OrderNo = dsDefault.DB.GetString(OrdersDetailsSelect2, 1, Me.m__OrderNoIsNull)
            m_OrderAccountID = dsDefault.DB.GetString(OrdersDetailsSelect2, 2, Me.m__OrderAccountIDIsNull)
            m_OrderedDate = dsDefault.DB.GetDateTime(OrdersDetailsSelect2, 3, Me.m__OrderedDateIsNull)
            m_OrderCheckoutDate = dsDefault.DB.GetDateTime(OrdersDetailsSelect2, 4, Me.m__OrderCheckoutDateIsNull)
            m_CompanyID = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 5, Me.m__CompanyIDIsNull)
            m_CompanyCode = dsDefault.DB.GetString(OrdersDetailsSelect2, 6, Me.m__CompanyCodeIsNull).TrimEnd(" ")
            m_CompanyName = dsDefault.DB.GetString(OrdersDetailsSelect2, 7, Me.m__CompanyNameIsNull)
            m_GroupID = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 8, Me.m__GroupIDIsNull)
            m_CompanyTruckRunNo = dsDefault.DB.GetInt32(OrdersDetailsSelect2, 10, Me.m__CompanyTruckRunNoIsNull)

            m_GroupName = dsDefault.DB.GetString(OrdersDetailsSelect2, 9, Me.m__GroupNameIsNull)

            ' The item-level OrderItemWeightBased flag decides the formula, not
            ' ProductWeightBased. Example: weight 2.5 at unit price 4.00 gives 10.00, and quantity
            ' 3 at 4.00 gives 12.00.
            If Me.m_OrderItemWeightBased = False Then
                Me.m_ItemTotalPrice = Me.m_OrderItemQuantity * Me.m_ItemUnitPrice
            Else
                Me.m_ItemTotalPrice = Me.m_OrderItemWeight * Me.m_ItemUnitPrice
            End If


            ' The row is created detached and only enters the table in AddRowOrdersdetails.
            rowOrdersDetails = AccountingExportProductGroupSet.OrdersDetails.NewOrdersDetailsRow()

            ' IIf evaluates both arguments and returns an Object, so each column gets either
            ' DBNull or the boxed value. The typed properties are not used for the nullable
            ' columns.
            rowOrdersDetails.Item("OrderID") = IIf(Me.m__OrderIDIsNull, DBNull.Value, Me.m_OrderID)
            rowOrdersDetails.Item("OrderNo") = IIf(Me.m__OrderNoIsNull, DBNull.Value, Me.m_OrderNo)
            rowOrdersDetails.Item("OrderAccountID") = IIf(Me.m__OrderAccountIDIsNull, DBNull.Value, Me.m_OrderAccountID)
            rowOrdersDetails.Item("OrderedDate") = IIf(Me.m__OrderedDateIsNull, DBNull.Value, Me.m_OrderedDate)
            rowOrdersDetails.Item("OrderCheckoutDate") = IIf(Me.m__OrderCheckoutDateIsNull, DBNull.Value, Me.m_OrderCheckoutDate)
            rowOrdersDetails.Item("CompanyID") = IIf(Me.m__CompanyIDIsNull, DBNull.Value, Me.m_CompanyID)
            rowOrdersDetails.Item("CompanyCode") = IIf(Me.m__CompanyCodeIsNull, DBNull.Value, Me.m_CompanyCode)
            rowOrdersDetails.Item("CompanyName") = IIf(Me.m__CompanyNameIsNull, DBNull.Value, Me.m_CompanyName)
            rowOrdersDetails.Item("GroupID") = IIf(Me.m__GroupIDIsNull, DBNull.Value, Me.m_GroupID)
            rowOrdersDetails.Item("GroupName") = IIf(Me.m__GroupNameIsNull, DBNull.Value, Me.m_GroupName)
            rowOrdersDetails.Item("CompanyTruckRunNo") = IIf(Me.m__CompanyTruckRunNoIsNull, DBNull.Value, Me.m_CompanyTruckRunNo)
            rowOrdersDetails.Item("SpecieDescription") = IIf(Me.m__SpecieDescriptionIsNull, DBNull.Value, Me.m_SpecieDescription)
            rowOrdersDetails.Item("ProductPLUCode") = IIf(Me.m__ProductPLUCodeIsNull, DBNull.Value, Me.m_ProductPLUCode)
            rowOrdersDetails.Item("ProductDescription") = IIf(Me.m__ProductDescriptionIsNull, DBNull.Value, Me.m_ProductDescription)
            ' Set through the typed property, since the computed total is never null.
            rowOrdersDetails.ItemTotalPrice = Me.m_ItemTotalPrice
            rowOrdersDetails.Item("OrderItemWeight") = IIf(Me.m__OrderItemWeightIsNull, DBNull.Value, Me.m_OrderItemWeight)
            rowOrdersDetails.Item("OrderItemQuantity") = IIf(Me.m__OrderItemQuantityIsNull, DBNull.Value, Me.m_OrderItemQuantity)
            rowOrdersDetails.Item("ProductWeightBased") = IIf(Me.m__ProductWeightBasedIsNull, DBNull.Value, Me.m_ProductWeightBased)


            ' The row is added and accepted, then loadedCount and the next Read move the loop on.
            AddRowOrdersdetails()
            'Increment counter
            loadedCount = loadedCount + 1
            ' Get next row
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
        End While

        ' Close DataReader and connection
        OrdersDetailsSelect2.Close()

        ' Closed only after the reader is closed and every row has been copied.
        dsDefault.CloseConnection(connOrdersDetailsSelect2)

        Cleanup()
    End Sub

    Protected Sub Cleanup()
        ' Disposes the DataStore that every query method here draws its connections from.
        dsDefault.Dispose()
    End Sub

    Private Sub AddRowOrdersdetails()
        ' AcceptChanges straight after the add leaves each loaded row Unchanged, so the dataset
        ' does not report freshly loaded rows as changes.
        AccountingExportProductGroupSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        rowOrdersDetails.AcceptChanges()
    End Sub


    ''' <summary>
    ''' Setting Filter converts the condition once. The result is used by every later Fill and
    ''' FillPage until it is changed again, but never by GetRecordCount.
    ''' </summary>
    Public Property Filter() As String
        Get
            Filter = filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            ' filterCondition keeps the caller's text for the getter, and filterString holds the
            ' converted SQL fragment.
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property


    ' Init ordering information.  
    Private Sub Init_order_Ordersdetails()
        ' Instantiate 'order by' attribute
        Order = New ArrayList

    End Sub

    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        ' Example: Attribute.GroupName is 9 and returns "T6.[GroupName]". A value cast from
        ' outside the enum's range throws IndexOutOfRangeException.
        Return attributeNames(attribute)
    End Function


    ''' <summary>
    ''' Resets all per-fill state so nothing carries over from an earlier fill. Fill calls this
    ''' before storing its parameters, so swapping those steps would wipe them.
    ''' </summary>
    Private Sub Initialize()

        ' Set Resource manager
        resourceManager = Deklarit.Utils.ResourceManager.Instance

        ' declaration of input variables
        m_dteStartCheckoutDate = Nothing
        m_dteEndCheckoutDate = Nothing
        m_lngGroupID = Nothing

        m_RecordCount = 0
        scmdbuf = ""

        ' The null flags go back to False and the values to their defaults before the read loop
        ' overwrites them row by row.
        m__OrderIDIsNull = False
        m_OrderID = Nothing
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__OrderAccountIDIsNull = False
        m_OrderAccountID = ""
        m__OrderedDateIsNull = False
        m_OrderedDate = Nothing
        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = Nothing
        m__CompanyIDIsNull = False
        m_CompanyID = Nothing

        m__CompanyCodeIsNull = False
        m_CompanyCode = ""
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__GroupIDIsNull = False
        m_GroupID = Nothing
        m__GroupNameIsNull = False
        m_GroupName = ""
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = Nothing
        m__SpecieDescriptionIsNull = False
        m_SpecieDescription = ""
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__OrderItemWeightIsNull = False
        m_OrderItemWeight = Nothing
        m__OrderItemQuantityIsNull = False
        m_OrderItemQuantity = Nothing
        m__ProductWeightBasedIsNull = False
        m_ProductWeightBased = Nothing

        m__ProductIDIsNull = False
        m_ProductID = Nothing
        m__SpecieCodeIsNull = False
        m_SpecieCode = Nothing
        m__OrderItemWeightBasedIsNull = False
        m_OrderItemWeightBased = Nothing
        m__ItemUnitPriceIsNull = False
        m_ItemUnitPrice = Nothing

        ' Cleared along with the other output values, although each row recomputes it before use.
        Me.m_ItemTotalPrice = Nothing

        ' A transaction set through the property wins and the empty branch leaves it alone.
        ' Otherwise one stored in the thread's "_Deklarit_Transaction" slot is taken, and it is
        ' saved in daCurrentTransaction and stays in use for later fills until it completes.
        If Not (Me.Transaction Is Nothing) AndAlso Not (Me.Transaction.Connection Is Nothing) Then

        ElseIf Not (Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")) Is Nothing) Then
            daCurrentTransaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), _
                                             IDbTransaction)
        Else
            daCurrentTransaction = Nothing
        End If

    End Sub

End Class

''' <summary>
''' What callers reach on AccountingExportProductGroupDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportProductGroupDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
