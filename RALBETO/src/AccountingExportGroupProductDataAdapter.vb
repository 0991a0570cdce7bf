Option Strict Off
Option Explicit On

Imports Deklarit
Imports Deklarit.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Threading
Imports System.Resources

''' <summary>
''' Read-only adapter that loads order lines for one product group and checkout-date range into
''' the OrdersDetails table of the typed dataset, adding a computed total price to each row; it
''' cannot write rows back.
''' </summary>
Public Class AccountingExportGroupProductDataAdapter

    Inherits MarshalByRefObject
    Implements IDataAdapter, IAccountingExportGroupProductDataAdapter

    ''' <summary>
    ''' Target dataset for the current fill: every public Fill or FillPage assigns it before
    ''' executePrivate appends rows to its OrdersDetails table.
    ''' </summary>
    Private AccountingExportGroupProductSet As AccountingExportGroupProductDataSet

    ''' <summary>
    ''' When set, the select runs on this transaction's connection. When Nothing, Initialize
    ''' tries to take one from the thread's named data slot.
    ''' </summary>
    Dim daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Raw text assigned through Filter. filterString holds the form that executePrivate
    ''' actually splices into the SQL.
    ''' </summary>
    Private filterCondition As String
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY clause built from orderArray by GetOrderString. It is rebuilt on every Fill and
    ''' FillPage, so changes to Order take effect on the next call.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    ''' <summary>
    ''' Created lazily by GetFillParameters. The parameterless Fill and FillPage overloads read
    ''' the caller-set values back by position: 0 is the start date, 1 is the end date, 2 is the
    ''' group id.
    ''' </summary>
    Private fillDataParameters() As SqlParameter
    ''' <summary>
    ''' Row currently being built inside the read loop. AddRowOrdersdetails adds this row to the
    ''' table.
    ''' </summary>
    Private rowOrdersDetails As AccountingExportGroupProductDataSet.OrdersDetailsRow
    Dim m_SpecieCode As Int16
    ''' <summary>
    ''' m_dteStartCheckoutDate, m_dteEndCheckoutDate and m_lngGroupID carry the query arguments from Fill or FillPage
    ''' into executePrivate. They are set only after Initialize has reset them.
    ''' </summary>
    Dim m_lngGroupID As Int32
    ''' <summary>
    ''' Holds the result of the last GetInternalRecordCount. Initialize sets it back to 0.
    ''' </summary>
    Private m_RecordCount As Int32

    Private m_OrderID As Int32

    Private m_CompanyID As Int32

    Private m_ProductGroupID As Int32

    Private m_CompanyTruckRunNo As Int32

    Private m_ProductID As Int32

    Private m_OrderItemWeight As Decimal

    Private m_OrderItemQuantity As Decimal

    Private m_ItemUnitPrice As Decimal
    Dim m_ItemTotalPrice As Decimal
    ''' <summary>
    ''' SQL text built by executePrivate for the current page request.
    ''' </summary>
    Dim scmdbuf As String
    Dim m_dteStartCheckoutDate As DateTime
    Dim m_dteEndCheckoutDate As DateTime
    Private m_OrderedDate As DateTime

    Private m_OrderCheckoutDate As DateTime

    ''' <summary>
    ''' Each m__...IsNull flag is passed to the matching dsDefault.Db read in executePrivate.
    ''' When the flag is set, the row column gets DBNull instead of the m_ value.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean

    Private m__OrderNoIsNull As Boolean

    Private m__OrderAccountIDIsNull As Boolean

    Private m__OrderedDateIsNull As Boolean

    Private m__OrderCheckoutDateIsNull As Boolean

    Private m__CompanyIDIsNull As Boolean

    Private m__CompanyNameIsNull As Boolean

    Private m__CompanyCodeIsNull As Boolean

    Private m__ProductGroupIDIsNull As Boolean

    Private m__ProductGroupDescriptionIsNull As Boolean

    Private m__CompanyTruckRunNoIsNull As Boolean

    Private m__SpecieDescriptionIsNull As Boolean

    Private m__ProductPLUCodeIsNull As Boolean

    Private m__ProductDescriptionIsNull As Boolean

    Private m__OrderItemWeightIsNull As Boolean

    Private m__OrderItemQuantityIsNull As Boolean

    Private m__ProductWeightBasedIsNull As Boolean
    Private m_ProductWeightBased As Boolean

    Private m__ProductIDIsNull As Boolean

    Private m__SpecieCodeIsNull As Boolean

    Private m__OrderItemWeightBasedIsNull As Boolean
    Private m_OrderItemWeightBased As Boolean

    Private m__ItemUnitPriceIsNull As Boolean
    Dim m_OrderNo As String
    Dim m_OrderAccountID As String
    Dim m_CompanyName As String
    Dim m_CompanyCode As String
    Dim m_ProductGroupDescription As String
    Dim m_SpecieDescription As String
    Dim m_ProductPLUCode As String
    Dim m_ProductDescription As String

    ''' <summary>
    ''' One DataStore per adapter instance, built from the configured connection string. Cleanup
    ''' disposes it after each fill.
    ''' </summary>
    Private dsDefault As New DataStore(New SqlServerHandler, Configuration.ConnectionString)

    Private resourceManager As ResourceManager


    ''' <summary>
    ''' Select1 serves the COUNT query and Select2 the data query. Each pairs a connection, a
    ''' command and the open reader.
    ''' </summary>
    Private connOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader
    Private connOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyCommand
    Private OrdersDetailsSelect2 As IDataReader


    ''' <summary>
    ''' Integer values index attributeNames, so each member must keep the same position as its
    ''' column expression there. Only these 17 columns can be used for sorting.
    ''' </summary>
    Public Enum Attribute As Integer
        OrderID = 0
        OrderNo = 1
        OrderAccountID = 2
        OrderedDate = 3
        OrderCheckoutDate = 4
        CompanyID = 5
        CompanyName = 6
        CompanyCode = 7
        ProductGroupID = 8
        ProductGroupDescription = 9
        CompanyTruckRunNo = 10
        SpecieDescription = 11
        ProductPLUCode = 12
        ProductDescription = 13
        OrderItemWeight = 14
        OrderItemQuantity = 15
        ProductWeightBased = 16
    End Enum

    ''' <summary>
    ''' Column expressions use the table aliases from the queries: T1 OrdersDetails, T2 Product,
    ''' T3 Specie, T4 ProductGroup, T5 Orders, T6 Company.
    ''' </summary>
    Private Shared attributeNames() As String = { _
        "T1.[OrderID]", _
        "T5.[OrderNo]", _
        "T5.[OrderAccountID]", _
        "T5.[OrderedDate]", _
        "T5.[OrderCheckoutDate]", _
        "T5.[CompanyID]", _
        "T6.[CompanyName]", _
        "T6.[CompanyCode]", _
        "T2.[ProductGroupID]", _
        "T4.[ProductGroupDescription]", _
        "T6.[CompanyTruckRunNo]", _
        "T3.[SpecieDescription]", _
        "T2.[ProductPLUCode]", _
        "T2.[ProductDescription]", _
        "T1.[OrderItemWeight]", _
        "T1.[OrderItemQuantity]", _
        "T2.[ProductWeightBased]"}


    ''' <summary>
    ''' One sort key for the Order list. The column expression is resolved from attributeNames
    ''' when the key is constructed.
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
        ''' Same as the constructor above, but the sort direction defaults to ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Starts with an empty Order list, so the initial orderString is empty and rows come back
    ''' in whatever order the server returns them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init_order_Ordersdetails()
        orderString = GetOrderString(Order)
    End Sub

    ''' <summary>
    ''' Assign this before Fill so the read joins an open transaction and sees its uncommitted
    ''' changes.
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property


    ''' <summary>
    ''' Holds OrderAttribute objects. It must not be Nothing, because GetOrderString reads its
    ''' Count on every fill.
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
    ''' Builds the clause in list order, with the first key the most significant. For example,
    ''' OrderNo ascending then OrderedDate descending gives " ORDER BY  T5.[OrderNo],
    ''' T5.[OrderedDate] DESC", and an empty list gives "".
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String

        Dim attributeOrderString As String = ""
        Dim sepstring As String = ""

        ' The prefix is set only for a non-empty list. After the first key it switches to a
        ' comma, so later keys are appended as ", col".
        If ListOrder.Count > 0 Then
            sepstring = " ORDER BY "
        End If

        Dim oCurObj As OrderAttribute
        For Each oCurObj In ListOrder
            If oCurObj.OrderAttributeAscending Then
                attributeOrderString = attributeOrderString & sepstring & " " & oCurObj.OrderAttributeString
            Else
                attributeOrderString = attributeOrderString & sepstring & " " & oCurObj.OrderAttributeString & " DESC"
            End If
            sepstring = ", "
        Next

        Return attributeOrderString
    End Function

    ''' <summary>
    ''' Always reports Passthrough, and the setter ignores any assigned value.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)

        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore, and the setter ignores any assigned value.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)

        End Set
    End Property

    ''' <summary>
    ''' Returns a new empty collection on each call, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New System.Data.Common.DataTableMappingCollection
        End Get
    End Property

    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        Dim arrTable(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(arrTable, 0)
        Return arrTable
    End Function

    ''' <summary>
    ''' Rows can only be read through this adapter; any attempt to write back throws.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function

    ''' <summary>
    ''' The parameters are created once without values. Callers set each Value before calling
    ''' Fill(dataSet) or FillPage(dataSet, startRow, maxRows). Repeated calls return the same
    ''' array, so the values persist between calls.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim dteStartCheckoutDate As New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
            Dim dteEndCheckoutDate As New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
            Dim lngGroupID As New SqlParameter("lngGroupID", SqlDbType.Int)
            fillDataParameters = New SqlParameter() {dteStartCheckoutDate, dteEndCheckoutDate, lngGroupID}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Loads every matching row, because maxRows of -1 never equals the loop counter in
    ''' executePrivate. The return value is the number of rows added; use GetRecordCount to learn how many
    ''' rows match.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExportGroupProductDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Int32) As Integer
        AccountingExportGroupProductSet = dataSet

        ' Initialize clears the query arguments and per-row state, so it must run before the
        ' arguments are stored.
        Initialize()
        ' Both range ends pass through ResetMilliseconds before they are used. The query
        ' compares them inclusively at both ends against OrderCheckoutDate.
        m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        m_lngGroupID = lngGroupID
        orderString = GetOrderString(Order)

        ' Finally disposes the DataStore even when the query or row building throws.
        Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
        Try
            Call executePrivate(0, -1)
        Finally
            Cleanup()
        End Try

        Return dataSet.OrdersDetails.Rows.Count - rowsBefore    ' This return value is related to the RowUpdatedEventArgs.RecordsAffected Property.
    End Function

    ''' <summary>
    ''' Returns rows startRow through startRow + maxRows - 1 of the sorted result. A maxRows of
    ''' 0 returns no rows, and a negative maxRows returns everything from startRow on.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExportGroupProductDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Int32, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        AccountingExportGroupProductSet = dataSet

        Initialize()
        m_dteStartCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
        m_dteEndCheckoutDate = Deklarit.Utils.DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
        m_lngGroupID = lngGroupID
        orderString = GetOrderString(Order)

        Try
            Call executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try

        Return 0    ' This return value is related to the RowUpdatedEventArgs.RecordsAffected Property.
    End Function

    ''' <summary>
    ''' The count uses the date range, group and Filter. It does not apply
    ''' ResetMilliseconds, and it always uses a fresh read-only connection rather than
    ''' Transaction.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Int32) As Integer
        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate, lngGroupID)
    End Function


    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Int32) As Integer

        With Me
            connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
            ' Uses the same joins and WHERE clause as the data query. The inner joins drop
            ' lines that have no product or order, while the left joins keep lines whose
            ' specie, group or company is missing.
            cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM ((((([OrdersDetails] T1 INNER JOIN [Product] " + _
                  "T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] " + _
                  "= T2.[SpecieCode]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T2.[Pro" + _
                  "ductGroupID]) INNER JOIN [Orders] T5 ON T5.[OrderID] = T1.[OrderID]) LEFT JOIN " + _
                  "[Company] T6 ON T6.[CompanyID] = T5.[CompanyID]) WHERE " + .filterString + " (T5.[OrderCheckoutDate] >=" + _
                  " @dteStartCheckoutDate and T5.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T" + _
                  "2.[ProductGroupID] = @lngGroupID) ", False)



            ' Parameters are added only when the command comes back without any, so a command
            ' that already has them is reused and only their values change.
            If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
                cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
                cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
                cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@lngGroupID", SqlDbType.Int))
            End If

            cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
            cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
            cmOrdersDetailsSelect1.SetParameter(2, lngGroupID)
            ' The RecordNotFound mask lets an empty result continue into the null check below
            ' instead of raising an error.
            cmOrdersDetailsSelect1.ErrorMask = Deklarit.Data.ErrorMask.RecordNotFound

            OrdersDetailsSelect1 = Nothing
            Try
                OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()

                ' A NULL in the first column gives a count of 0; otherwise the reader's Int32
                ' value is returned.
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
        End With

        Return m_RecordCount
    End Function

    ''' <summary>
    ''' Hands the dataset to the typed Fill overload, which draws its arguments from
    ''' fillDataParameters.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IAccountingExportGroupProductDataAdapter.Fill
        AccountingExportGroupProductSet = IIf(TypeOf dataSet Is AccountingExportGroupProductDataSet, dataSet, Nothing)
        ' The typed overload is chosen because AccountingExportGroupProductSet is declared
        ' with the typed dataset type.
        If Not AccountingExportGroupProductSet Is Nothing Then
            Return Fill(AccountingExportGroupProductSet)
        Else
            AccountingExportGroupProductSet = New AccountingExportGroupProductDataSet
            Dim rowsAdded As Integer = Fill(AccountingExportGroupProductSet)
            dataSet.Merge(AccountingExportGroupProductSet)
            Return rowsAdded
        End If
    End Function

    ''' <summary>
    ''' Paged counterpart of Fill(DataSet), routed to the typed FillPage that reads
    ''' fillDataParameters.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        AccountingExportGroupProductSet = IIf(TypeOf dataSet Is AccountingExportGroupProductDataSet, dataSet, Nothing)

        If Not AccountingExportGroupProductSet Is Nothing Then
            Return FillPage(AccountingExportGroupProductSet, startRow, maxRows)
        Else
            AccountingExportGroupProductSet = New AccountingExportGroupProductDataSet
            FillPage(AccountingExportGroupProductSet, startRow, maxRows)
            dataSet.Merge(AccountingExportGroupProductSet)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Throws ArgumentException unless GetFillParameters has been called first.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As AccountingExportGroupProductDataSet) As Integer Implements IAccountingExportGroupProductDataAdapter.Fill
        If Not fillDataParameters Is Nothing Then
            ' Each parameter Value is turned into text with ToString and parsed back. It must
            ' therefore be set to something DateTime.Parse or Int32.Parse accepts; a Value
            ' left unset fails here.
            Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), Int32.Parse(fillDataParameters(2).Value.ToString()))
        Else
            Throw New ArgumentException()
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Throws ArgumentException unless GetFillParameters has been called first. Otherwise it
    ''' forwards the stored values together with the paging window.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As AccountingExportGroupProductDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IAccountingExportGroupProductDataAdapter.FillPage
        If Not fillDataParameters Is Nothing Then
            FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), Int32.Parse(fillDataParameters(2).Value.ToString()), startRow, maxRows)
        Else
            Throw New ArgumentException()
        End If

        Return 0
    End Function


    ''' <summary>
    ''' Builds the SELECT for the requested window, runs it, skips startRow rows, then converts
    ''' up to maxRows rows into dataset rows. It finishes by closing the reader and connection
    ''' and disposing the DataStore.
    ''' </summary>
    Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        With Me

            ' With a transaction the read shares its connection. Otherwise the DataStore
            ' supplies its own read-only connection.
            If Not daCurrentTransaction Is Nothing Then
                connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection(), daCurrentTransaction)
            Else
                connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
            End If

            If (maxRows >= 0) Then

                ' The first page asks the server for just maxRows rows.
                If startRow = 0 Then
                    .scmdbuf = "SELECT TOP " + _
                                        maxRows.ToString() + _
                                        "  T1.[OrderID], T5.[OrderNo], T5.[OrderAccountID], T5.[OrderedDate], T5.[OrderCheckoutDate], T5.[" & _
                        "CompanyID], T6.[CompanyName], T6.[CompanyCode], T2.[ProductGroupID], T4.[ProductG" & _
                        "roupDescription], T6.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLU" & _
                        "Code], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2" & _
                        ".[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased" & _
                        "], T1.[ItemUnitPrice] FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2" & _
                        ".[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[Sp" & _
                        "ecieCode]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T2.[ProductGroupID" & _
                        "]) INNER JOIN [Orders] T5 ON T5.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T6 ON" & _
                        " T6.[CompanyID] = T5.[CompanyID]) WHERE " & .filterString & " (T5.[OrderCheckoutD" & _
                        "ate] >= @dteStartCheckoutDate and T5.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND" & _
                        " (T2.[ProductGroupID] = @lngGroupID)" & .orderString & _
                        ""

                Else
                    ' Later pages fetch startRow + maxRows rows and drop the leading ones in
                    ' the skip loop. For example, startRow 20 with maxRows 10 gives TOP 30,
                    ' skips 20 and keeps 10.
                    .scmdbuf = "SELECT TOP " + _
                                        (startRow + maxRows).ToString() + _
                                        "  T1.[OrderID], T5.[OrderNo], T5.[OrderAccountID], T5.[OrderedDate], T5.[OrderCheckoutDate]" & _
                        ", T5.[CompanyID], T6.[CompanyName], T6.[CompanyCode], T2.[ProductGroupID], T4.[Pr" & _
                        "oductGroupDescription], T6.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[Produ" & _
                        "ctPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity]" & _
                        ", T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBas" & _
                        "ed], T1.[ItemUnitPrice] FROM ((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON" & _
                        " T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[S" & _
                        "pecieCode]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T2.[ProductGroupI" & _
                        "D]) INNER JOIN [Orders] T5 ON T5.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T6" & _
                        " ON T6.[CompanyID] = T5.[CompanyID]) WHERE " & .filterString & " (T5.[OrderCheckoutD" & _
                        "ate] >= @dteStartCheckoutDate and T5.[OrderCheckoutDate] <= @dteEndCheckoutDate)" & _
                        " AND (T2.[ProductGroupID] = @lngGroupID)" & .orderString & _
                        ""

                End If

            Else

                ' Reader ordinals 0 to 16 follow the attributeNames order. Ordinals 17 to 20
                ' are ProductID, SpecieCode, OrderItemWeightBased and ItemUnitPrice, and the
                ' reads below depend on these positions.
                .scmdbuf = "SELECT T1.[OrderID], T5.[OrderNo], T5.[OrderAccountID], T5.[OrderedDate], T5.[OrderChecko" & _
                "utDate], T5.[CompanyID], T6.[CompanyName], T6.[CompanyCode], T2.[ProductGroupID]" & _
                ", T4.[ProductGroupDescription], T6.[CompanyTruckRunNo], T3.[SpecieDescription], T2" & _
                ".[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQua" & _
                "ntity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWei" & _
                "ghtBased], T1.[ItemUnitPrice] FROM ((((([OrdersDetails] T1 INNER JOIN [Product] " & _
                "T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = " & _
                "T2.[SpecieCode]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T2.[Product" & _
                "GroupID]) INNER JOIN [Orders] T5 ON T5.[OrderID] = T1.[OrderID]) LEFT JOIN [Compa" & _
                "ny] T6 ON T6.[CompanyID] = T5.[CompanyID]) WHERE " & .filterString & " (T5.[OrderCheckoutDate]" & _
                " >= @dteStartCheckoutDate and T5.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T2.[P" & _
                "roductGroupID] = @lngGroupID)" & .orderString & _
                " "

            End If

            ' The same parameter set as the count query, filled from the stored copies
            ' rather than the raw arguments.
            .cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(.scmdbuf, False)

            If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
                cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
                cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
                cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@lngGroupID", SqlDbType.Int))
            End If

            cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, .m_dteStartCheckoutDate)
            cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, .m_dteEndCheckoutDate)
            cmOrdersDetailsSelect2.SetParameter(2, .m_lngGroupID)
            cmOrdersDetailsSelect2.ErrorMask = Deklarit.Data.ErrorMask.RecordNotFound

            ' Both loops below treat the reader as already on the first row once FetchData
            ' returns, with HasMoreRows telling whether a row is current.
            .OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()

            ' Each Read advances one row. For example, startRow 2 moves from row 0 to row 2,
            ' leaving the first wanted row current. The loop stops early if the result runs
            ' out.
            While cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0
                cmOrdersDetailsSelect2.HasMoreRows = .OrdersDetailsSelect2.Read()
                startRow = startRow - 1
            End While

            ' Counts rows added. With maxRows -1 the counter never matches, so the loop runs
            ' to the end of the result.
            Dim counter As Integer = 0

            While cmOrdersDetailsSelect2.HasMoreRows AndAlso Not (counter = maxRows)

                m_OrderID = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 0, .m__OrderIDIsNull)

                m_OrderNo = dsDefault.Db.GetString(.OrdersDetailsSelect2, 1, .m__OrderNoIsNull)

                m_OrderAccountID = dsDefault.Db.GetString(.OrdersDetailsSelect2, 2, .m__OrderAccountIDIsNull)

                m_OrderedDate = dsDefault.Db.GetDateTime(.OrdersDetailsSelect2, 3, .m__OrderedDateIsNull)

                m_OrderCheckoutDate = dsDefault.Db.GetDateTime(.OrdersDetailsSelect2, 4, .m__OrderCheckoutDateIsNull)

                m_CompanyID = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 5, .m__CompanyIDIsNull)

                m_CompanyName = dsDefault.Db.GetString(.OrdersDetailsSelect2, 6, .m__CompanyNameIsNull)

                ' Trailing spaces are trimmed from CompanyCode only; the other strings keep
                ' their stored form.
                .m_CompanyCode = dsDefault.Db.GetString(.OrdersDetailsSelect2, 7, .m__CompanyCodeIsNull).TrimEnd(" "c)

                m_ProductGroupID = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 8, .m__ProductGroupIDIsNull)

                m_ProductGroupDescription = dsDefault.Db.GetString(.OrdersDetailsSelect2, 9, .m__ProductGroupDescriptionIsNull)

                m_CompanyTruckRunNo = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 10, .m__CompanyTruckRunNoIsNull)

                m_SpecieDescription = dsDefault.Db.GetString(.OrdersDetailsSelect2, 11, .m__SpecieDescriptionIsNull)

                m_ProductPLUCode = dsDefault.Db.GetString(.OrdersDetailsSelect2, 12, .m__ProductPLUCodeIsNull)

                m_ProductDescription = dsDefault.Db.GetString(.OrdersDetailsSelect2, 13, .m__ProductDescriptionIsNull)

                m_OrderItemWeight = dsDefault.Db.GetDecimal(.OrdersDetailsSelect2, 14, .m__OrderItemWeightIsNull)

                m_OrderItemQuantity = dsDefault.Db.GetDecimal(.OrdersDetailsSelect2, 15, .m__OrderItemQuantityIsNull)

                m_ProductWeightBased = dsDefault.Db.GetBoolean(.OrdersDetailsSelect2, 16, .m__ProductWeightBasedIsNull)

                m_ProductID = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 17, .m__ProductIDIsNull)

                m_SpecieCode = dsDefault.Db.GetInt16(.OrdersDetailsSelect2, 18, .m__SpecieCodeIsNull)

                m_OrderItemWeightBased = dsDefault.Db.GetBoolean(.OrdersDetailsSelect2, 19, .m__OrderItemWeightBasedIsNull)

                m_ItemUnitPrice = dsDefault.Db.GetDecimal(.OrdersDetailsSelect2, 20, .m__ItemUnitPriceIsNull)

                m_ProductGroupID = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 8, .m__ProductGroupIDIsNull)
                m_ProductPLUCode = dsDefault.Db.GetString(.OrdersDetailsSelect2, 12, .m__ProductPLUCodeIsNull)
                m_ProductDescription = dsDefault.Db.GetString(.OrdersDetailsSelect2, 13, .m__ProductDescriptionIsNull)
                m_ProductWeightBased = dsDefault.Db.GetBoolean(.OrdersDetailsSelect2, 16, .m__ProductWeightBasedIsNull)
                m_SpecieCode = dsDefault.Db.GetInt16(.OrdersDetailsSelect2, 18, .m__SpecieCodeIsNull)
                m_SpecieDescription = dsDefault.Db.GetString(.OrdersDetailsSelect2, 11, .m__SpecieDescriptionIsNull)
                m_ProductGroupDescription = dsDefault.Db.GetString(.OrdersDetailsSelect2, 9, .m__ProductGroupDescriptionIsNull)


                m_OrderNo = dsDefault.Db.GetString(.OrdersDetailsSelect2, 1, .m__OrderNoIsNull)

                m_OrderAccountID = dsDefault.Db.GetString(.OrdersDetailsSelect2, 2, .m__OrderAccountIDIsNull)

                m_OrderedDate = dsDefault.Db.GetDateTime(.OrdersDetailsSelect2, 3, .m__OrderedDateIsNull)

                m_OrderCheckoutDate = dsDefault.Db.GetDateTime(.OrdersDetailsSelect2, 4, .m__OrderCheckoutDateIsNull)

                m_CompanyID = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 5, .m__CompanyIDIsNull)

                m_CompanyName = dsDefault.Db.GetString(.OrdersDetailsSelect2, 6, .m__CompanyNameIsNull)

                .m_CompanyCode = dsDefault.Db.GetString(.OrdersDetailsSelect2, 7, .m__CompanyCodeIsNull).TrimEnd(" "c)


                m_CompanyTruckRunNo = dsDefault.Db.GetInt32(.OrdersDetailsSelect2, 10, .m__CompanyTruckRunNoIsNull)

                ' The line's own OrderItemWeightBased flag picks the basis, not the product's
                ' ProductWeightBased. For example, quantity 3 at unit price 2.50 gives 7.50,
                ' and weight 1.25 at 8.00 gives 10.00.
                If .m_OrderItemWeightBased = False Then
                    .m_ItemTotalPrice = .m_OrderItemQuantity * .m_ItemUnitPrice
                Else
                    .m_ItemTotalPrice = .m_OrderItemWeight * .m_ItemUnitPrice
                End If



                ' Each value is written as DBNull when its read reported NULL. ItemTotalPrice
                ' is always written as the computed decimal.
                .rowOrdersDetails = .AccountingExportGroupProductSet.OrdersDetails.NewOrdersDetailsRow
                .rowOrdersDetails("OrderID") = IIf(.m__OrderIDIsNull, CType(DBNull.Value, Object), .m_OrderID)

                .rowOrdersDetails("OrderNo") = IIf(.m__OrderNoIsNull, CType(DBNull.Value, Object), .m_OrderNo)

                .rowOrdersDetails("OrderAccountID") = IIf(.m__OrderAccountIDIsNull, CType(DBNull.Value, Object), .m_OrderAccountID)

                .rowOrdersDetails("OrderedDate") = IIf(.m__OrderedDateIsNull, CType(DBNull.Value, Object), .m_OrderedDate)

                .rowOrdersDetails("OrderCheckoutDate") = IIf(.m__OrderCheckoutDateIsNull, CType(DBNull.Value, Object), .m_OrderCheckoutDate)

                .rowOrdersDetails("CompanyID") = IIf(.m__CompanyIDIsNull, CType(DBNull.Value, Object), .m_CompanyID)

                .rowOrdersDetails("CompanyName") = IIf(.m__CompanyNameIsNull, CType(DBNull.Value, Object), .m_CompanyName)

                .rowOrdersDetails("CompanyCode") = IIf(.m__CompanyCodeIsNull, CType(DBNull.Value, Object), .m_CompanyCode)

                .rowOrdersDetails("ProductGroupID") = IIf(.m__ProductGroupIDIsNull, CType(DBNull.Value, Object), .m_ProductGroupID)

                .rowOrdersDetails("ProductGroupDescription") = IIf(.m__ProductGroupDescriptionIsNull, CType(DBNull.Value, Object), .m_ProductGroupDescription)

                .rowOrdersDetails("CompanyTruckRunNo") = IIf(.m__CompanyTruckRunNoIsNull, CType(DBNull.Value, Object), .m_CompanyTruckRunNo)

                .rowOrdersDetails("SpecieDescription") = IIf(.m__SpecieDescriptionIsNull, CType(DBNull.Value, Object), .m_SpecieDescription)

                .rowOrdersDetails("ProductPLUCode") = IIf(.m__ProductPLUCodeIsNull, CType(DBNull.Value, Object), .m_ProductPLUCode)

                .rowOrdersDetails("ProductDescription") = IIf(.m__ProductDescriptionIsNull, CType(DBNull.Value, Object), .m_ProductDescription)

                .rowOrdersDetails.ItemTotalPrice = .m_ItemTotalPrice

                .rowOrdersDetails("OrderItemWeight") = IIf(.m__OrderItemWeightIsNull, CType(DBNull.Value, Object), .m_OrderItemWeight)

                .rowOrdersDetails("OrderItemQuantity") = IIf(.m__OrderItemQuantityIsNull, CType(DBNull.Value, Object), .m_OrderItemQuantity)

                .rowOrdersDetails("ProductWeightBased") = IIf(.m__ProductWeightBasedIsNull, CType(DBNull.Value, Object), .m_ProductWeightBased)


                ' The row is added and accepted before the reader advances, so every row added
                ' so far stays in the table even if a later read fails.
                .AddRowOrdersdetails()
                counter += 1
                ' Moving to the next row here is what ends the loop when the result is
                ' exhausted.
                cmOrdersDetailsSelect2.HasMoreRows = .OrdersDetailsSelect2.Read()
            End While

            .OrdersDetailsSelect2.Close()
            dsDefault.CloseConnection(connOrdersDetailsSelect2)

            ' The DataStore is disposed here, and the Finally in Fill or FillPage runs Cleanup
            ' again.
            Cleanup()

        End With
    End Sub




    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' AcceptChanges marks the new row Unchanged, so the filled table reports no pending
    ''' inserts.
    ''' </summary>
    Private Sub AddRowOrdersdetails()
        Me.AccountingExportGroupProductSet.OrdersDetails.AddOrdersDetailsRow(Me.rowOrdersDetails)
        Me.rowOrdersDetails.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Setting Filter also recomputes filterString through QueryHelper.AddFilterString. The new
    ''' filter applies to the next Fill, FillPage or GetRecordCount.
    ''' </summary>
    Public Property Filter() As String Implements IAccountingExportGroupProductDataAdapter.Filter
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value

            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    Private Sub Init_order_Ordersdetails()
        Me.Order = New ArrayList()
    End Sub

    ''' <summary>
    ''' Gives callers the SQL column expression for an Attribute, such as "T5.[OrderNo]" for
    ''' OrderNo.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return attributeNames(attribute)
    End Function

    ''' <summary>
    ''' Called at the start of every typed fill. It clears all per-row values and null flags so
    ''' nothing from a previous fill carries over.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance


        m_dteStartCheckoutDate = DateTime.MinValue

        m_dteEndCheckoutDate = DateTime.MinValue

        m_lngGroupID = 0


        m_RecordCount = 0

        scmdbuf = ""

        m__OrderIDIsNull = False

        m_OrderID = 0

        m__OrderNoIsNull = False

        m_OrderNo = ""

        m__OrderAccountIDIsNull = False

        m_OrderAccountID = ""

        m__OrderedDateIsNull = False

        m_OrderedDate = DateTime.MinValue

        m__OrderCheckoutDateIsNull = False

        m_OrderCheckoutDate = DateTime.MinValue

        m__CompanyIDIsNull = False

        m_CompanyID = 0

        m__CompanyNameIsNull = False

        m_CompanyName = ""

        m__CompanyCodeIsNull = False

        m_CompanyCode = ""

        m__ProductGroupIDIsNull = False

        m_ProductGroupID = 0

        m__ProductGroupDescriptionIsNull = False

        m_ProductGroupDescription = ""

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

        m__ProductIDIsNull = False

        m_ProductID = 0

        m__SpecieCodeIsNull = False

        m_SpecieCode = 0

        m__OrderItemWeightBasedIsNull = False

        m_OrderItemWeightBased = False

        m__ItemUnitPriceIsNull = False

        m_ItemUnitPrice = 0

        m_ItemTotalPrice = 0

        ' A transaction set explicitly through Transaction takes precedence. Only when none is
        ' set is the value from the thread's named data slot used, and that value may itself
        ' be Nothing.
        If Me.Transaction Is Nothing Then
            Me.Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub
End Class

''' <summary>
''' What callers reach on AccountingExportGroupProductDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportGroupProductDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function Fill(ByVal dataSet As AccountingExportGroupProductDataSet) As Integer
  Function FillPage(ByVal dataSet As AccountingExportGroupProductDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Property Filter() As String
#End Region
End Interface
