' Reads the order lines of one company's orders checked out within a date range, joins each line
' to its product, species, order and company, and loads the lines into the OrdersDetails table of
' an AccountingExportProductCompanyDataSet. Callers may set Filter and Order first. They then call
' Fill or FillPage with the dates and company, or set values on the parameters from
' GetFillParameters and call the overloads that take no dates. Every fill path ends in
' executePrivate, which builds the SELECT from filterString and orderString, binds the three
' parameters and copies each row through the m_ fields into a new row. GetRecordCount runs a
' COUNT(*) over the same joins and conditions, and the adapter only reads: Update throws and each
' added row is accepted at once.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient

''' <summary>
''' A read-only IDataAdapter over OrdersDetails. It keeps per-call state in fields (the target set,
''' the bound dates and company, the SQL text and the values of the current row), so one instance
''' serves one fill at a time.
''' </summary>
Public Class AccountingExportProductCompanyDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter
    Implements RALBETO.IAccountingExportProductCompanyDataAdapter

    ''' <summary>
    ''' The typed set being filled. Every Fill and FillPage overload replaces it, and executePrivate
    ''' adds its rows here.
    ''' </summary>
    Private AccountingExportProductCompanySet As AccountingExportProductCompanyDataSet
    ''' <summary>
    ''' When set, or picked up by Initialize from the thread's data slot, executePrivate runs its
    ''' SELECT on this transaction's connection instead of opening its own.
    ''' </summary>
    Private daCurrentTransaction As System.Data.IDbTransaction

    Public Property Transaction() As System.Data.IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As System.Data.IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    'Filter conditions passed by the user
    Private filterCondition As String

    'SQL Where Filter String sent by the client
    Private filterString As String

    'SQL Where Filter String of the conditions added in the dataadapter ( method, dataAdapter design, etc )
    Private filterStringCond As String

    ''' <summary>
    ''' The ORDER BY clause, or an empty string, appended after the WHERE conditions. It is rebuilt
    ''' from Order on construction and at the start of every dated Fill and FillPage, so changes
    ''' made to Order after construction still take effect.
    ''' </summary>
    Private orderString As String

    ''' <summary>
    ''' Holds OrderAttribute items in sort priority. GetOrderString casts every item to
    ''' OrderAttribute, so any other object in the list makes the cast fail.
    ''' </summary>
    Private orderArray As System.Collections.ArrayList

    Public Property Order() As System.Collections.ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' One sort key. OrderAttributeString is looked up from attributeNames when the object is
    ''' built, so it is the qualified column, such as T4.[OrderNo], and not the enum name.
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
        ''' Same as the two-argument constructor with ascending order.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
    End Class

    'SQL Order By String
    Public Shared Function GetOrderString(ByVal ListOrder As System.Collections.ArrayList) As String
        ' The first key is prefixed with " ORDER BY " and each later key with ", ", and a space is
        ' always added before the column. For example, [OrderNo ascending, OrderedDate descending]
        ' gives " ORDER BY  T4.[OrderNo],  T4.[OrderedDate] DESC". An empty list gives "", so the
        ' query has no ORDER BY.
        Dim retString, orderByString As String
        retString = ""
        orderByString = ""
        If ListOrder.Count > 0 Then
            orderByString = " ORDER BY "
        End If
        For Each attrbiute As OrderAttribute In ListOrder
            If attrbiute.OrderAttributeAscending Then
                retString = retString & orderByString & " " & attrbiute.OrderAttributeString
            Else
                retString = retString & orderByString & " " & attrbiute.OrderAttributeString & " DESC"
            End If
            orderByString = ", "
        Next
        Return retString
    End Function

    ''' <summary>
    ''' Indexed by the Attribute enum's integer value, so the 15 entries must stay in the same order
    ''' as the 15 enum members. Adding a column to one means adding it at the same position in the
    ''' other.
    ''' </summary>
    Private Shared attributeNames() As String = New String() {
            "T1.[OrderID]",
            "T4.[OrderNo]",
            "T4.[OrderAccountID]",
            "T4.[OrderedDate]",
            "T4.[OrderCheckoutDate]",
            "T4.[CompanyID]",
            "T5.[CompanyName]",
            "T5.[CompanyCode]",
            "T5.[CompanyTruckRunNo]",
            "T3.[SpecieDescription]",
            "T2.[ProductPLUCode]",
            "T2.[ProductDescription]",
            "T1.[OrderItemWeight]",
            "T1.[OrderItemQuantity]",
            "T2.[ProductWeightBased]"}

    ''' <summary>
    ''' The three query parameters. The dated Fill and FillPage overloads set them after Initialize
    ''' has cleared them, and executePrivate binds them.
    ''' </summary>
    Private m_dteStartCheckoutDate As Date

    Private m_dteEndCheckoutDate As Date

    Private m_lngCompanyID As Integer

    ''' <summary>
    ''' Set by GetInternalRecordCount. Initialize resets it to 0, so its value does not survive into
    ''' a later fill.
    ''' </summary>
    Private m_RecordCount As Int32

    ''' <summary>
    ''' The SELECT text executePrivate builds for the current call. It varies only by the TOP
    ''' clause, the filter and the order.
    ''' </summary>
    Private scmdbuf As String

    ''' <summary>
    ''' Each column read by executePrivate has a value field and an IsNull flag. The Db getters fill
    ''' both, and the flag decides whether the row receives the value or DBNull. Company and Specie
    ''' come from LEFT JOINs, so their columns can be NULL even when the line exists.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean
    Private m_OrderID As Int32

    Private m__OrderNoIsNull As Boolean
    Private m_OrderNo As String

    Private m__OrderAccountIDIsNull As Boolean
    Private m_OrderAccountID As String

    Private m__OrderedDateIsNull As Boolean
    Private m_OrderedDate As Date

    Private m__OrderCheckoutDateIsNull As Boolean
    Private m_OrderCheckoutDate As Date

    Private m__CompanyIDIsNull As Boolean
    Private m_CompanyID As Int32

    Private m__CompanyNameIsNull As Boolean
    Private m_CompanyName As String

    Private m__CompanyCodeIsNull As Boolean
    Private m_CompanyCode As String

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
    Private m_ProductID As Int32

    Private m__SpecieCodeIsNull As Boolean
    Private m_SpecieCode As Int16

    ''' <summary>
    ''' OrderItemWeightBased and ItemUnitPrice are not copied into the row. They only choose and
    ''' scale the computed m_ItemTotalPrice.
    ''' </summary>
    Private m__OrderItemWeightBasedIsNull As Boolean
    Private m_OrderItemWeightBased As Boolean

    Private m__ItemUnitPriceIsNull As Boolean
    Private m_ItemUnitPrice As Decimal

    ''' <summary>
    ''' Computed per row in executePrivate and written through the typed ItemTotalPrice property. It
    ''' has no IsNull flag, so it is never written as DBNull.
    ''' </summary>
    Private m_ItemTotalPrice As Decimal

    ''' <summary>
    ''' One DataStore for the adapter's lifetime, built from Configuration.ConnectionString with a
    ''' SQL Server handler. Cleanup disposes it at the end of each fill.
    ''' </summary>
    Private dsDefault As New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)

    Private resourceManager As System.Resources.ResourceManager

    ''' <summary>
    ''' Starts with an empty Order list, so the first orderString is "".
    ''' </summary>
    Public Sub New()
        Init_order_Ordersdetails()
        orderString = GetOrderString(Order)
    End Sub

    ''' <summary>
    ''' Created lazily by GetFillParameters and then reused. The parameterless Fill and FillPage
    ''' overloads read their dates and company from it.
    ''' </summary>
    Private fillDataParameters() As System.Data.SqlClient.SqlParameter

    ''' <summary>
    ''' Always reports Passthrough. Assignments are ignored.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore. Assignments are ignored.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' A new empty collection on every call, so mappings added to it are not kept and play no part
    ''' in filling.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            Return New System.Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Returns the tables the set already holds, without querying the database. An empty set gives
    ''' an empty array.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim schemaTables(dataSet.Tables.Count - 1) As System.Data.DataTable
        dataSet.Tables.CopyTo(schemaTables, 0)
        Return schemaTables
    End Function

    ''' <summary>
    ''' The adapter cannot write back; any call throws InvalidOperationException.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        Throw New System.InvalidOperationException()
    End Function

    ''' <summary>
    ''' The parameters are made once, in the order start date, end date, company, and the same array
    ''' is returned afterwards. Callers set their Value before calling a Fill overload that takes no
    ''' dates, because those overloads read positions 0, 1 and 2.
    ''' </summary>
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim startDateParameter As New System.Data.SqlClient.SqlParameter("dteStartCheckoutDate", System.Data.SqlDbType.DateTime)
            Dim endDateParameter As New System.Data.SqlClient.SqlParameter("dteEndCheckoutDate", System.Data.SqlDbType.DateTime)
            Dim companyParameter As New System.Data.SqlClient.SqlParameter("lngCompanyID", System.Data.SqlDbType.Int)
            Me.fillDataParameters = New System.Data.SqlClient.SqlParameter() {startDateParameter, endDateParameter, companyParameter}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Counts the lines a full fill with the same arguments would match. It uses the current
    ''' filterString but no ORDER BY or TOP. The dates go in as given, without the ResetMilliseconds
    ''' step the dated Fill applies.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As Integer) As Integer

        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate, lngCompanyID)
    End Function

    Private connOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyCommand
    Private OrdersDetailsSelect1 As System.Data.IDataReader
    ''' <summary>
    ''' Always opens its own read-only connection, ignoring Transaction, and closes it in the
    ''' Finally block even when the query fails.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As Integer) As Integer

        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
        ' Both date bounds are inclusive. Orders.CompanyID is compared, so the company need not
        ' exist in Company. filterString is spliced directly before the date condition, and an
        ' unset Filter leaves it Nothing, which concatenates as an empty string.
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T4.[CompanyID] = @lngCompanyID) ", False)
        ' Parameters are added only to a command that has none. The values are then set by
        ' position, so positions 0, 1 and 2 must match this order of adding.
        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@lngCompanyID", System.Data.SqlDbType.Int))
        End If
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersDetailsSelect1.SetParameter(2, lngCompanyID)
        cmOrdersDetailsSelect1.ErrorMask = Deklarit.Data.ErrorMask.BadConnection
        OrdersDetailsSelect1 = Nothing
        Try
            OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
            ' A NULL count becomes 0.
            If OrdersDetailsSelect1.IsDBNull(0) Then
                m_RecordCount = 0
            Else
                m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
            End If
        Finally
            If OrdersDetailsSelect1 IsNot Nothing Then
                OrdersDetailsSelect1.Close()
            End If
            dsDefault.CloseConnection(connOrdersDetailsSelect1)
        End Try
        Return m_RecordCount
    End Function

    ''' <summary>
    ''' A typed set is filled in place. Any other DataSet gets a fresh typed set filled and merged
    ''' into it. In both cases the return value is the number of rows the typed fill added.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, RALBETO.IAccountingExportProductCompanyDataAdapter.Fill
        If dataSet Is Nothing Then
            Throw New System.ArgumentNullException("dataSet")
        End If
        AccountingExportProductCompanySet = TryCast(dataSet, AccountingExportProductCompanyDataSet)
        If AccountingExportProductCompanySet IsNot Nothing Then
            Return Fill(AccountingExportProductCompanySet)
        Else
            ' The merge copies the OrdersDetails table and its rows into the caller's set, so the
            ' caller's own tables are matched by name.
            AccountingExportProductCompanySet = New AccountingExportProductCompanyDataSet()
            Dim rowsAdded As Integer = Fill(AccountingExportProductCompanySet)
            dataSet.Merge(AccountingExportProductCompanySet)
            Return rowsAdded
        End If
    End Function

    ''' <summary>
    ''' Same dispatch as Fill(DataSet), except that the return value is always 0. The loaded rows
    ''' are found in the set itself.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If dataSet Is Nothing Then
            Throw New System.ArgumentNullException("dataSet")
        End If
        AccountingExportProductCompanySet = TryCast(dataSet, AccountingExportProductCompanyDataSet)
        If AccountingExportProductCompanySet IsNot Nothing Then
            Return FillPage(AccountingExportProductCompanySet, startRow, maxRows)
        Else
            AccountingExportProductCompanySet = New AccountingExportProductCompanyDataSet()
            FillPage(AccountingExportProductCompanySet, startRow, maxRows)
            dataSet.Merge(AccountingExportProductCompanySet)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Requires GetFillParameters to have been called. Each Value is turned into text and parsed
    ''' back, so a Value never set makes ToString fail, and the dates are parsed with the current
    ''' culture's date format.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExportProductCompanyDataSet) As Integer
        If Not fillDataParameters Is Nothing Then
            Return Me.Fill(dataSet, Date.Parse(fillDataParameters(0).Value.ToString), Date.Parse(fillDataParameters(1).Value.ToString), Integer.Parse(fillDataParameters(2).Value.ToString))
        Else
            ' Thrown when no fill parameters exist yet, that is, when GetFillParameters was never
            ' called.
            Throw New System.ArgumentException()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Uses the stored parameters like the Fill overload above, then pages through executePrivate.
    ''' It always returns 0.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExportProductCompanyDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If Not fillDataParameters Is Nothing Then
            Me.FillPage(dataSet, Date.Parse(fillDataParameters(0).Value.ToString), Date.Parse(fillDataParameters(1).Value.ToString), Integer.Parse(fillDataParameters(2).Value.ToString), startRow, maxRows)
        Else
            Throw New System.ArgumentException()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Loads every matching line. The result counts only the rows added by this call, because rows
    ''' already in OrdersDetails stay and are subtracted out. For example, 5 existing rows and 12
    ''' matches return 12.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExportProductCompanyDataSet, ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As System.Int32) As Integer
        Me.AccountingExportProductCompanySet = dataSet
        Initialize()
        ' Initialize has just reset these fields, so they must be set after it and before
        ' executePrivate reads them.
        m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        m_lngCompanyID = lngCompanyID
        orderString = GetOrderString(Order)
        Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
        Try
            ' A maxRows of -1 means no TOP and no row limit, because the loop's loadedCount never
            ' equals -1.
            Me.executePrivate(0, -1)
        Finally
            Me.Cleanup()
        End Try
        Return dataSet.OrdersDetails.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Loads the window of matching lines starting at row startRow (0-based) and at most maxRows
    ''' long. The count loaded is not returned.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExportProductCompanyDataSet, ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As System.Int32, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        Me.AccountingExportProductCompanySet = dataSet
        Initialize()
        m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        m_lngCompanyID = lngCompanyID
        orderString = GetOrderString(Order)
        Try
            Me.executePrivate(startRow, maxRows)
        Finally
            Me.Cleanup()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Clears every per-call field so that nothing from an earlier fill carries over.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_dteStartCheckoutDate = System.DateTime.MinValue
        m_dteEndCheckoutDate = System.DateTime.MinValue
        m_lngCompanyID = 0
        m_RecordCount = 0
        scmdbuf = ""
        Me.m__OrderIDIsNull = False
        m_OrderID = 0
        Me.m__OrderNoIsNull = False
        m_OrderNo = ""
        Me.m__OrderAccountIDIsNull = False
        m_OrderAccountID = ""
        Me.m__OrderedDateIsNull = False
        m_OrderedDate = System.DateTime.MinValue
        Me.m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = System.DateTime.MinValue
        Me.m__CompanyIDIsNull = False
        m_CompanyID = 0
        Me.m__CompanyNameIsNull = False
        m_CompanyName = ""
        Me.m__CompanyCodeIsNull = False
        m_CompanyCode = ""
        Me.m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        Me.m__SpecieDescriptionIsNull = False
        m_SpecieDescription = ""
        Me.m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        Me.m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        Me.m__OrderItemWeightIsNull = False
        m_OrderItemWeight = Decimal.Zero

        Me.m__OrderItemQuantityIsNull = False
        m_OrderItemQuantity = Decimal.Zero
        Me.m__ProductWeightBasedIsNull = False
        m_ProductWeightBased = False
        Me.m__ProductIDIsNull = False
        m_ProductID = 0
        Me.m__SpecieCodeIsNull = False
        m_SpecieCode = 0
        Me.m__OrderItemWeightBasedIsNull = False
        m_OrderItemWeightBased = False
        Me.m__ItemUnitPriceIsNull = False
        m_ItemUnitPrice = Decimal.Zero
        m_ItemTotalPrice = Decimal.Zero
        ' An explicit Transaction wins. Otherwise the value in the thread's
        ' "_Deklarit_Transaction" slot is taken, which may be Nothing, and then executePrivate
        ' opens its own connection.
        If Me.Transaction Is Nothing Then
            Me.Transaction = System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction"))
        End If
    End Sub

    Private connOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyCommand
    Private OrdersDetailsSelect2 As System.Data.IDataReader
    ''' <summary>
    ''' Builds and runs the SELECT, skips startRow rows, then copies up to maxRows rows into the
    ''' target set. It is public, but it relies on a dated Fill or FillPage having set the target
    ''' set and parameters first.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        Dim loadedCount As Integer
        ' With a transaction, the query reads on that transaction's connection, so it sees the
        ' transaction's uncommitted changes.
        If Not (Me.daCurrentTransaction Is Nothing) Then
            connOrdersDetailsSelect2 = Me.dsDefault.GetReadOnlyExternalConnection(Me.daCurrentTransaction.Connection, Me.daCurrentTransaction)
        Else
            connOrdersDetailsSelect2 = Me.dsDefault.GetReadOnlyConnection()
        End If
        ' A negative maxRows selects everything. A maxRows of 0 gives TOP 0, which returns no
        ' rows.
        If maxRows >= 0 Then
            If startRow = 0 Then
                Me.scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T4.[CompanyID] = @lngCompanyID)" & orderString & ""
            Else
                ' TOP must cover the skipped rows too. For example, startRow 20 and maxRows 10
                ' give TOP 30; 20 rows are read past and 10 are loaded. Without an Order the row
                ' order, and so the page contents, is whatever the server returns.
                Me.scmdbuf = "SELECT TOP " & (startRow + maxRows).ToString & "  T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T4.[CompanyID] = @lngCompanyID)" & orderString & ""
            End If
        Else
            Me.scmdbuf = "SELECT T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T4.[CompanyID] = @lngCompanyID)" & orderString & " "
        End If
        ' Same parameter rule as the count query: parameters are added once, and values are set by
        ' position 0, 1 and 2.
        cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, False)
        If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@lngCompanyID", System.Data.SqlDbType.Int))
        End If
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
        cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
        cmOrdersDetailsSelect2.SetParameter(2, m_lngCompanyID)
        cmOrdersDetailsSelect2.ErrorMask = Deklarit.Data.ErrorMask.BadConnection
        OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()

        ' Each Read moves one row forward, so after startRow reads the reader is on the first
        ' wanted row. If the result has fewer rows, HasMoreRows turns False and nothing is loaded.
        While cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
            startRow -= 1
        End While
        loadedCount = 0
        ' Each pass reads the current row before calling Read. This relies on FetchData leaving
        ' the reader on the first row and setting HasMoreRows to say whether there is one.
        Do While (cmOrdersDetailsSelect2.HasMoreRows) AndAlso loadedCount <> maxRows
            m_OrderID = Me.dsDefault.Db.GetInt32(Me.OrdersDetailsSelect2, 0, Me.m__OrderIDIsNull)
            m_OrderNo = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 1, Me.m__OrderNoIsNull)
            m_OrderAccountID = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 2, Me.m__OrderAccountIDIsNull)
            m_OrderedDate = Me.dsDefault.Db.GetDateTime(Me.OrdersDetailsSelect2, 3, Me.m__OrderedDateIsNull)
            m_OrderCheckoutDate = Me.dsDefault.Db.GetDateTime(Me.OrdersDetailsSelect2, 4, Me.m__OrderCheckoutDateIsNull)
            m_CompanyID = Me.dsDefault.Db.GetInt32(Me.OrdersDetailsSelect2, 5, Me.m__CompanyIDIsNull)
            m_CompanyName = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 6, Me.m__CompanyNameIsNull)
            ' Trailing spaces are removed from CompanyCode, so "AB  " is stored as "AB".
            m_CompanyCode = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 7, Me.m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyTruckRunNo = Me.dsDefault.Db.GetInt32(Me.OrdersDetailsSelect2, 8, Me.m__CompanyTruckRunNoIsNull)
            m_SpecieDescription = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 9, Me.m__SpecieDescriptionIsNull)
            m_ProductPLUCode = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 10, Me.m__ProductPLUCodeIsNull)
            m_ProductDescription = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 11, Me.m__ProductDescriptionIsNull)
            m_OrderItemWeight = Me.dsDefault.Db.GetDecimal(Me.OrdersDetailsSelect2, 12, Me.m__OrderItemWeightIsNull)
            m_OrderItemQuantity = Me.dsDefault.Db.GetDecimal(Me.OrdersDetailsSelect2, 13, Me.m__OrderItemQuantityIsNull)
            m_ProductWeightBased = Me.dsDefault.Db.GetBoolean(Me.OrdersDetailsSelect2, 14, Me.m__ProductWeightBasedIsNull)
            m_ProductID = Me.dsDefault.Db.GetInt32(Me.OrdersDetailsSelect2, 15, Me.m__ProductIDIsNull)
            m_SpecieCode = Me.dsDefault.Db.GetInt16(Me.OrdersDetailsSelect2, 16, Me.m__SpecieCodeIsNull)
            m_OrderItemWeightBased = Me.dsDefault.Db.GetBoolean(Me.OrdersDetailsSelect2, 17, Me.m__OrderItemWeightBasedIsNull)
            m_ItemUnitPrice = Me.dsDefault.Db.GetDecimal(Me.OrdersDetailsSelect2, 18, Me.m__ItemUnitPriceIsNull)
            m_ProductPLUCode = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 10, Me.m__ProductPLUCodeIsNull)
            m_ProductDescription = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 11, Me.m__ProductDescriptionIsNull)
            m_ProductWeightBased = Me.dsDefault.Db.GetBoolean(Me.OrdersDetailsSelect2, 14, Me.m__ProductWeightBasedIsNull)
            m_SpecieCode = Me.dsDefault.Db.GetInt16(Me.OrdersDetailsSelect2, 16, Me.m__SpecieCodeIsNull)
            m_SpecieDescription = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 9, Me.m__SpecieDescriptionIsNull)
            m_OrderNo = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 1, Me.m__OrderNoIsNull)
            m_OrderAccountID = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 2, Me.m__OrderAccountIDIsNull)
            m_OrderedDate = Me.dsDefault.Db.GetDateTime(Me.OrdersDetailsSelect2, 3, Me.m__OrderedDateIsNull)
            m_OrderCheckoutDate = Me.dsDefault.Db.GetDateTime(Me.OrdersDetailsSelect2, 4, Me.m__OrderCheckoutDateIsNull)
            m_CompanyID = Me.dsDefault.Db.GetInt32(Me.OrdersDetailsSelect2, 5, Me.m__CompanyIDIsNull)
            m_CompanyName = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 6, Me.m__CompanyNameIsNull)
            m_CompanyCode = Me.dsDefault.Db.GetString(Me.OrdersDetailsSelect2, 7, Me.m__CompanyCodeIsNull).TrimEnd(" "c)
            m_CompanyTruckRunNo = Me.dsDefault.Db.GetInt32(Me.OrdersDetailsSelect2, 8, Me.m__CompanyTruckRunNoIsNull)
            ' A line that is not weight-based is priced by quantity, and a weight-based line by
            ' weight. For example, quantity 3 at 2.50 gives 7.50, while weight 1.2 at 4.00 gives
            ' 4.80. The flag checked is the line's own OrderItemWeightBased, not the product's
            ' ProductWeightBased.
            If Not m_OrderItemWeightBased Then
                m_ItemTotalPrice = m_OrderItemQuantity * m_ItemUnitPrice
            Else
                m_ItemTotalPrice = m_OrderItemWeight * m_ItemUnitPrice
            End If
            ' The row is filled column by column before being added, because typed-row columns
            ' must be set before AddOrdersDetailsRow places it in the table.
            rowOrdersDetails = AccountingExportProductCompanySet.OrdersDetails.NewOrdersDetailsRow()
            rowOrdersDetails("OrderID") = CObj(IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID))
            rowOrdersDetails("OrderNo") = CObj(IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo))
            rowOrdersDetails("OrderAccountID") = CObj(IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID))
            rowOrdersDetails("OrderedDate") = CObj(IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate))
            rowOrdersDetails("OrderCheckoutDate") = CObj(IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate))
            rowOrdersDetails("CompanyID") = CObj(IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID))
            rowOrdersDetails("CompanyName") = CObj(IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName))
            rowOrdersDetails("CompanyCode") = CObj(IIf(m__CompanyCodeIsNull, Convert.DBNull, m_CompanyCode))
            rowOrdersDetails("CompanyTruckRunNo") = CObj(IIf(m__CompanyTruckRunNoIsNull, Convert.DBNull, m_CompanyTruckRunNo))
            rowOrdersDetails("SpecieDescription") = CObj(IIf(m__SpecieDescriptionIsNull, Convert.DBNull, m_SpecieDescription))
            rowOrdersDetails("ProductPLUCode") = CObj(IIf(m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode))
            rowOrdersDetails("ProductDescription") = CObj(IIf(m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription))
            ' Unlike the other columns, this always receives a number and never DBNull.
            rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
            rowOrdersDetails("OrderItemWeight") = CObj(IIf(m__OrderItemWeightIsNull, Convert.DBNull, m_OrderItemWeight))
            rowOrdersDetails("OrderItemQuantity") = CObj(IIf(m__OrderItemQuantityIsNull, Convert.DBNull, m_OrderItemQuantity))
            rowOrdersDetails("ProductWeightBased") = CObj(IIf(m__ProductWeightBasedIsNull, Convert.DBNull, m_ProductWeightBased))
            AddRowOrdersdetails()
            loadedCount = loadedCount + 1
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
        Loop
        ' Runs only when the loop ends normally. Cleanup in the calling Fill or FillPage still
        ' runs if a read throws.
        OrdersDetailsSelect2.Close()
        Me.dsDefault.CloseConnection(Me.connOrdersDetailsSelect2)
        Me.Cleanup()
    End Sub

    ''' <summary>
    ''' Disposes the shared DataStore. It runs at the end of executePrivate and again in the Finally
    ''' block of each dated Fill and FillPage.
    ''' </summary>
    Protected Sub Cleanup()
        Me.dsDefault.Dispose()
    End Sub

    Private rowOrdersDetails As AccountingExportProductCompanyDataSet.OrdersDetailsRow
    ''' <summary>
    ''' AcceptChanges marks the new row Unchanged. The filled set therefore reports no pending
    ''' changes, which fits an adapter whose Update throws.
    ''' </summary>
    Private Sub AddRowOrdersdetails()
        Me.AccountingExportProductCompanySet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        rowOrdersDetails.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Setting Filter also rebuilds filterString, which every later query splices into its WHERE
    ''' clause ahead of the date and company conditions.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    Private Sub Init_order_Ordersdetails()
        Me.Order = New System.Collections.ArrayList()
    End Sub

    ''' <summary>
    ''' Maps an Attribute to its qualified column through attributeNames, for example OrderNo to
    ''' "T4.[OrderNo]".
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return attributeNames(attribute)
    End Function

    ''' <summary>
    ''' The members' integer values index attributeNames, so reordering them changes which column
    ''' each one names.
    ''' </summary>
    Public Enum Attribute
        OrderID
        OrderNo
        OrderAccountID
        OrderedDate
        OrderCheckoutDate
        CompanyID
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

End Class

''' <summary>
''' What callers reach on AccountingExportProductCompanyDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportProductCompanyDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Re-declared with Overloads. The adapter's Fill(DataSet) implements both this member and
  ''' IDataAdapter.Fill, so either way the call runs the same typed-set dispatch.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
