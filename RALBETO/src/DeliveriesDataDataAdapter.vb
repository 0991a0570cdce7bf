Option Strict Off

Imports System
Imports System.Threading
Imports System.Data
Imports System.Data.SqlClient
Imports System.Resources
Imports Deklarit.Data

''' <summary>
''' Read-only adapter that fills a DeliveriesDataDataSet in two stages: each Delivery row,
''' joined to its Vehicle for the plate, is read from a main query, and for every such row a
''' second query adds the OrdersDetails rows of its orders, joined to Product. Callers set Filter, Order and
''' Transaction, then call Fill, FillPage or GetRecordCount. Results go into the dataset as
''' unchanged rows.
''' </summary>
Public Class DeliveriesDataDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, IDeliveriesDataDataAdapter

    ''' <summary>
    ''' Builds the ORDER BY tail from a list of OrderAttribute entries. An empty list gives "",
    ''' so no ORDER BY is added. For DeliveryDate descending then CarPlate ascending the loop
    ''' gives " ORDER BY  T1.[DeliveryDate] DESC,  T2.[CarPlate]". The list must not be Nothing,
    ''' because Count is read on it.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As System.Collections.ArrayList) As String

        Dim orderEntry As OrderAttribute
        Dim orderString As String
        Dim sep As String
        Dim str() As String

        orderString = ""
        sep = ""

        If (ListOrder.Count > 0) Then
            sep = " ORDER BY "
        End If

        For Each orderEntry In ListOrder
            If (orderEntry.OrderAttributeAscending) Then
                orderString = orderString & sep & " " & orderEntry.OrderAttributeString
            Else
                ' Descending entries get the same text as ascending ones, with " DESC" added
                ' at the end.
                str = New String() {orderString, sep, " ", orderEntry.OrderAttributeString, " DESC"}
                orderString = String.Concat(str)
            End If

            sep = ", "

        Next

        Return orderString

    End Function

    ' implementations for the  IDataAdapter interface

    Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            ' The setter discards its value, so this getter always reports Passthrough.
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            ' The setter discards its value, so this getter always reports Ignore.
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            ' A new empty collection is returned on every call. Mappings added to it are not
            ' kept.
            Dim mappings As New System.Data.Common.DataTableMappingCollection()
            Return mappings
        End Get
    End Property

    ''' <summary>
    ''' Creates no schema. It only copies the dataset's existing tables into an array and
    ''' returns it.
    ''' </summary>
    Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim ret(dataSet.Tables.Count - 1) As System.Data.DataTable
        dataSet.Tables.CopyTo(ret, 0)
        Return ret
    End Function

    Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        ' The adapter cannot write. Every call to Update throws.
        Throw New System.InvalidOperationException
    End Function

    ''' <summary>
    ''' Creates the two date parameters on the first call and caches them. Callers set their
    ''' Value properties. The parameterless Fill and FillPage overloads later read those values
    ''' back. Their names have no "@" because they are never attached to a command.
    ''' </summary>
    Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If (fillDataParameters Is Nothing) Then
            Dim dteStartDate As SqlParameter = New System.Data.SqlClient.SqlParameter("dteStartDate", SqlDbType.[DateTime])
            Dim dteEndDate As SqlParameter = New System.Data.SqlClient.SqlParameter("dteEndDate", SqlDbType.[DateTime])
            fillDataParameters = New SqlParameter() {dteStartDate, dteEndDate}
        End If
        Return fillDataParameters
    End Function

    ' implementation for the  strongly-typed IDeliveriesDataDataAdapter interface

    Overridable Overloads Function Fill(ByVal dataSet As DeliveriesDataDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date) As Integer Implements IDeliveriesDataDataAdapter.Fill
        ' The target dataset and the input fields must be set before executePrivate runs,
        ' because it reads both from instance fields rather than from arguments.
        Me.DeliveriesDataSet = dataSet
        Initialize()
        ' Both dates pass through Deklarit's ResetTime and are stored in the fields that
        ' executePrivate binds to @dteStartDate and @dteEndDate.
        Me.m_dteStartDate = Deklarit.Utils.DateTimeUtil.ResetTime(dteStartDate)
        Me.m_dteEndDate = Deklarit.Utils.DateTimeUtil.ResetTime(dteEndDate)
        ' The ORDER BY text is rebuilt from Order on every call. Changes made to the Order
        ' list after construction therefore take effect on the next fill.
        Me.orderString = GetOrderString(Me.Order)
        Dim rowsBefore As Integer = dataSet.Delivery.Rows.Count
        Try
            ' A maxRows of -1 means no limit. The SELECT has no TOP, and the read loop never
            ' reaches rows = -1.
            executePrivate(0, -1)
        Finally
            Cleanup()
        End Try
        ' Returns the number of deliveries loaded.
        Return dataSet.Delivery.Rows.Count - rowsBefore

    End Function

    ''' <summary>
    ''' Same sequence as Fill, but passes startRow and maxRows so executePrivate builds the
    ''' paged query. For example, startRow 20 and maxRows 10 loads the 21st to 30th deliveries
    ''' in Order sequence.
    ''' </summary>
    Overridable Overloads Function FillPage(ByVal dataSet As DeliveriesDataDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDeliveriesDataDataAdapter.FillPage
        Me.DeliveriesDataSet = dataSet
        Initialize()
        Me.m_dteStartDate = Deklarit.Utils.DateTimeUtil.ResetTime(dteStartDate)
        Me.m_dteEndDate = Deklarit.Utils.DateTimeUtil.ResetTime(dteEndDate)
        Me.orderString = GetOrderString(Me.Order)
        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0

    End Function

    Overridable Function GetRecordCount(ByVal dteStartDate As Date, ByVal dteEndDate As Date) As Integer Implements IDeliveriesDataDataAdapter.GetRecordCount
        Return GetInternalRecordCount(dteStartDate, dteEndDate)
    End Function

    ''' <summary>
    ''' Counts joined Delivery/Vehicle rows in the date range that pass Filter. Order does not
    ''' takes part. The dates are bound as given, without the ResetTime step that Fill applies.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal dteStartDate As Date, ByVal dteEndDate As Date) As Integer

        ' Always uses a fresh read-only connection from the data store, even when a
        ' Transaction is set.
        connDeliverySelect1 = dsDefault.GetReadOnlyConnection()
        cmDeliverySelect1 = connDeliverySelect1.GetCommand("SELECT COUNT(*) FROM ([Delivery] T1 INNER JOIN [Vehicle] T2 ON T2.[VehicleID] = T1.[VehicleID]) WHERE " & filterString & " T1.[DeliveryDate] >= @dteStartDate and T1.[DeliveryDate] <= @dteEndDate ", False)
        ' Parameters are added only when the command has none. A command that already has its
        ' parameters is reused, and only its values are set below.
        If (cmDeliverySelect1.IDbCommand.Parameters.Count = 0) Then
            cmDeliverySelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartDate", SqlDbType.DateTime))
            cmDeliverySelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndDate", SqlDbType.DateTime))
        End If
        cmDeliverySelect1.SetParameterDateObject(0, dteStartDate)
        cmDeliverySelect1.SetParameterDateObject(1, dteEndDate)
        cmDeliverySelect1.ErrorMask = ErrorMask.IgnoreNotFound
        DeliverySelect1 = Nothing
        Try
        DeliverySelect1 = cmDeliverySelect1.FetchData
        ' A NULL in the single result column is turned into a count of 0 before GetInt32 is
        ' called.
        If DeliverySelect1.IsDBNull(0) Then
            m_RecordCount = 0
        Else
            m_RecordCount = DeliverySelect1.GetInt32(0)
        End If

        ' The reader is closed before its connection is handed back to the data store.
        Finally
        If Not DeliverySelect1 Is Nothing Then DeliverySelect1.Close()
        dsDefault.CloseConnection(connDeliverySelect1)
        End Try

        Return m_RecordCount

    End Function

    Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IDeliveriesDataDataAdapter.Fill
        ' Casts the untyped dataset and passes it to the overload that takes its dates from
        ' the fill parameters.
        Me.DeliveriesDataSet = TryCast(dataSet, DeliveriesDataDataSet)
        If Not Me.DeliveriesDataSet Is Nothing Then
            Return Fill(Me.DeliveriesDataSet)
        Else
            Me.DeliveriesDataSet = New DeliveriesDataDataSet
            Dim rowsLoaded As Integer = Fill(Me.DeliveriesDataSet)
            dataSet.Merge(Me.DeliveriesDataSet)
            Return rowsLoaded
        End If

    End Function

    Overridable Overloads Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDeliveriesDataDataAdapter.FillPage
        ' Casts the untyped dataset and passes it to the paging overload that takes its dates
        ' from the fill parameters.
        Me.DeliveriesDataSet = TryCast(dataSet, DeliveriesDataDataSet)
        If Not Me.DeliveriesDataSet Is Nothing Then
            Return FillPage(Me.DeliveriesDataSet, startRow, maxRows)
        Else
            Me.DeliveriesDataSet = New DeliveriesDataDataSet
            FillPage(Me.DeliveriesDataSet, startRow, maxRows)
            dataSet.Merge(Me.DeliveriesDataSet)
            Return 0
        End If

    End Function

    Overridable Overloads Function Fill(ByVal dataSet As DeliveriesDataDataSet) As Integer
        ' Requires GetFillParameters to have been called and both Values set. Otherwise an
        ' ArgumentException is thrown. Each Value is turned to text and read back with
        ' Date.Parse, so its string form must parse under the current culture.
        If Not fillDataParameters Is Nothing Then
            Return Fill(dataSet, Date.Parse(fillDataParameters(0).Value.ToString), _
                  Date.Parse(fillDataParameters(1).Value.ToString))
        Else
            Throw New System.ArgumentException
        End If

        Return 0

    End Function

    Overridable Overloads Function FillPage(ByVal dataSet As DeliveriesDataDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ' Same precondition as the parameterless Fill. It throws ArgumentException when
        ' GetFillParameters was never called.
        If Not fillDataParameters Is Nothing Then
            FillPage(dataSet, Date.Parse(fillDataParameters(0).Value.ToString), _
                  Date.Parse(fillDataParameters(1).Value.ToString), startRow, maxRows)
        Else
            Throw New System.ArgumentException
        End If

        Return 0

    End Function
    ' implementation for internal functions

    Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

        Dim rows As Integer
        rows = 0

        ' With a transaction, the main Delivery query runs on that transaction's own
        ' connection, so it can see uncommitted rows from the same transaction.
        If (daCurrentTransaction Is Nothing) Then
            connDeliverySelect2 = dsDefault.GetReadOnlyConnection()

        Else
            connDeliverySelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        End If

        ' Chooses one of three query shapes. maxRows below 0 reads everything. startRow 0 uses
        ' a plain TOP maxRows. Any other startRow skips rows with a nested NOT IN over TOP
        ' startRow IDs.
        If (maxRows >= 0) Then
            If (startRow = 0) Then
                ' filterString sits directly between WHERE and the date condition, so its text
                ' must join onto that condition. If Filter was never set, filterString is
                ' Nothing, which VB concatenation treats as "", and only the date range
                ' applies.
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[DeliveryID], T1.[VehicleID], T1.[DeliveryDate], T2.[CarPlate] FROM ([Delivery] T1 INNER JOIN [Vehicle] T2 ON T2.[VehicleID] = T1.[VehicleID]) WHERE " & filterString & " T1.[DeliveryDate] >= @dteStartDate and T1.[DeliveryDate] <= @dteEndDate" & orderString & ""

            Else
                ' The innermost query takes the first startRow DeliveryIDs in Order sequence.
                ' The middle query takes the next maxRows IDs outside that set. The outer
                ' query loads those rows and sorts them again. Each level repeats filterString
                ' and orderString, so the skipped set and the page use the same filter and the
                ' same sequence.
                scmdbuf = "SELECT T1.[DeliveryID], T1.[VehicleID], T1.[DeliveryDate], T2.[CarPlate] FROM ([Delivery] T1 INNER JOIN [Vehicle] T2 ON T2.[VehicleID] = T1.[VehicleID]) WHERE T1.[DeliveryID] IN ( SELECT TOP " & maxRows.ToString & " T1.[DeliveryID]  FROM ([Delivery] T1 INNER JOIN [Vehicle] T2 ON T2.[VehicleID] = T1.[VehicleID]) WHERE " & filterString & " T1.[DeliveryDate] >= @dteStartDate and T1.[DeliveryDate] <= @dteEndDate AND T1.[DeliveryID] NOT IN ( SELECT TOP " & startRow.ToString & " T1.[DeliveryID]  FROM ([Delivery] T1 INNER JOIN [Vehicle] T2 ON T2.[VehicleID] = T1.[VehicleID]) WHERE " & filterString & " T1.[DeliveryDate] >= @dteStartDate and T1.[DeliveryDate] <= @dteEndDate" & orderString & ")" & orderString & ")" & orderString & ""

            End If

        Else
            scmdbuf = "SELECT T1.[DeliveryID], T1.[VehicleID], T1.[DeliveryDate], T2.[CarPlate] FROM ([Delivery] T1 INNER JOIN [Vehicle] T2 ON T2.[VehicleID] = T1.[VehicleID]) WHERE " & filterString & " T1.[DeliveryDate] >= @dteStartDate and T1.[DeliveryDate] <= @dteEndDate" & orderString & " "

        End If

        cmDeliverySelect2 = connDeliverySelect2.GetCommand(scmdbuf, False)

        If (cmDeliverySelect2.IDbCommand.Parameters.Count = 0) Then
            cmDeliverySelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartDate", SqlDbType.DateTime))
            cmDeliverySelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndDate", SqlDbType.DateTime))
        End If

        cmDeliverySelect2.SetParameterDateObject(0, m_dteStartDate)
        cmDeliverySelect2.SetParameterDateObject(1, m_dteEndDate)
        cmDeliverySelect2.ErrorMask = ErrorMask.IgnoreNotFound
        DeliverySelect2 = cmDeliverySelect2.FetchData
        ' rows counts the deliveries added so far. Stopping at maxRows caps a page even if the
        ' server returns more. With maxRows -1 only the end of the reader stops the loop.
        While (cmDeliverySelect2.HasMoreRows AndAlso (rows <> maxRows))
            Me.m_DeliveryID = dsDefault.Db.GetInt32(DeliverySelect2, 0, Me.m__DeliveryIDIsNull)
            Me.m_VehicleID = dsDefault.Db.GetInt32(DeliverySelect2, 1, Me.m__VehicleIDIsNull)
            Me.m_DeliveryDate = dsDefault.Db.GetDateTime(DeliverySelect2, 2, Me.m__DeliveryDateIsNull)
            Me.m_CarPlate = dsDefault.Db.GetString(DeliverySelect2, 3, Me.m__CarPlateIsNull)
            Me.m_CarPlate = dsDefault.Db.GetString(DeliverySelect2, 3, Me.m__CarPlateIsNull)
            ' The new row is filled column by column and only joined to the table in
            ' AddRowDelivery.
            rowDelivery = DeliveriesDataSet.Delivery.NewDeliveryRow()

            rowDelivery.Item("DeliveryID") = IIf(m__DeliveryIDIsNull, System.Convert.DBNull, m_DeliveryID)

            rowDelivery.Item("VehicleID") = IIf(m__VehicleIDIsNull, System.Convert.DBNull, m_VehicleID)

            rowDelivery.Item("DeliveryDate") = IIf(m__DeliveryDateIsNull, System.Convert.DBNull, m_DeliveryDate)

            rowDelivery.Item("CarPlate") = IIf(m__CarPlateIsNull, System.Convert.DBNull, m_CarPlate)

            AddRowDelivery()

            rows = rows + 1

            ' Order lines are read on a separate read-only connection from the data store,
            ' never the transaction's. Because the outer reader is still open, this needs a
            ' second connection.
            connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
            ' Reads the lines of the orders that DeliveryDetails puts on this delivery, joined to
            ' their products.
            cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT T1.[OrderID], T1.[ProductID], T1.[OrderItemWeight], T2.[ProductWeight] FROM (([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [DeliveryDetails] T3 ON T3.[OrderID] = T1.[OrderID]) WHERE T3.[DeliveryID] = @DeliveryID ", False)
            If (cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0) Then
                cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@DeliveryID", SqlDbType.Int))
            End If
            cmOrdersDetailsSelect1.SetParameter(0, m_DeliveryID)
            cmOrdersDetailsSelect1.ErrorMask = ErrorMask.IgnoreNotFound
            OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData
            While cmOrdersDetailsSelect1.HasMoreRows
                Me.m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect1, 0, Me.m__OrderIDIsNull)
                Me.m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect1, 1, Me.m__ProductIDIsNull)
                Me.m_OrderItemWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect1, 2, Me.m__OrderItemWeightIsNull)
                Me.m_ProductWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect1, 3, Me.m__ProductWeightIsNull)
                Me.m_ProductWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect1, 3, Me.m__ProductWeightIsNull)
                rowOrdersDetails = DeliveriesDataSet.OrdersDetails.NewOrdersDetailsRow()

                rowOrdersDetails.Item("OrderID") = IIf(m__OrderIDIsNull, System.Convert.DBNull, m_OrderID)

                rowOrdersDetails.Item("ProductID") = IIf(m__ProductIDIsNull, System.Convert.DBNull, m_ProductID)

                rowOrdersDetails.Item("OrderItemWeight") = IIf(m__OrderItemWeightIsNull, System.Convert.DBNull, m_OrderItemWeight)

                rowOrdersDetails.Item("ProductWeight") = IIf(m__ProductWeightIsNull, System.Convert.DBNull, m_ProductWeight)

                AddRowOrdersdetails()

                ' The loop advances by storing the result of Read in HasMoreRows. The row
                ' already read by FetchData is handled before the first Read.
                cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read
            End While
            ' The order-lines reader and connection are closed before the outer reader moves
            ' to the next delivery, so only one inner connection is open at a time.
            OrdersDetailsSelect1.Close()
            dsDefault.CloseConnection(connOrdersDetailsSelect1)
            cmDeliverySelect2.HasMoreRows = DeliverySelect2.Read
        End While
        DeliverySelect2.Close()
        dsDefault.CloseConnection(connDeliverySelect2)
        ' Disposes the data store once all rows are loaded. The Finally blocks in Fill and
        ' FillPage also reach Cleanup when a read throws.
        Cleanup()

    End Sub

    Protected Sub Cleanup()

        ' dsDefault is the data store created in the constructor and used by every query here.
        dsDefault.Dispose()

    End Sub

    Private Sub AddRowDelivery()
        ' AcceptChanges marks the added row as Unchanged, so the dataset does not report it as
        ' a pending insert.
        DeliveriesDataSet.Delivery.AddDeliveryRow(rowDelivery)
        rowDelivery.AcceptChanges()

    End Sub


    ''' <summary>
    ''' Keeps the raw condition for the getter. It also stores the text from
    ''' QueryHelper.AddFilterString, which executePrivate places after WHERE in the delivery
    ''' queries.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return Me.filterCondition
        End Get
        Set(ByVal Value As String)
            Me.filterCondition = Value
            Me.filterString = QueryHelper.AddFilterString(Me.filterCondition)
        End Set
    End Property


    ''' <summary>
    ''' When this is still Nothing at fill time, Initialize tries to fill it from the thread's
    ''' "_Deklarit_Transaction" data slot.
    ''' </summary>
    Public Property Transaction() As System.Data.IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As System.Data.IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets Order through the property so each instance starts with its own empty list and
    ''' produces no ORDER BY.
    ''' </summary>
    Private Sub Init_order_Delivery()
        Order = New System.Collections.ArrayList


    End Sub

    ''' <summary>
    ''' Callers add OrderAttribute entries to this list. Setting it to Nothing makes the next
    ''' Fill throw in GetOrderString.
    ''' </summary>
    Public Property Order() As System.Collections.ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Each member's numeric value indexes attributeNames. A new member needs a column string
    ''' at the same position there.
    ''' </summary>
    Enum Attribute
        DeliveryID
        VehicleID
        DeliveryDate
        CarPlate
    End Enum

    ''' <summary>
    ''' One sort key for the Order list. Its column text is looked up once in the constructor,
    ''' and GetOrderString uses that text.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            ' Looks up the SQL column by the enum's position. For example, DeliveryDate (2)
            ' gives "T1.[DeliveryDate]".
            Me.OrderAttributeString = attributeNames(orderAttributeName)

        End Sub

        ''' <summary>
        ''' Without a direction argument, the sort key is ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(orderAttributeName)

        End Sub
    End Class

    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String

        Return attributeNames(attribute)

    End Function

    Private Sub AddRowOrdersdetails()
        ' Adds the order line and accepts it, as AddRowDelivery does for deliveries.
        DeliveriesDataSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        rowOrdersDetails.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Column references in Attribute order. The T1 and T2 aliases match those in the delivery
    ''' queries, so these strings are valid inside their ORDER BY.
    ''' </summary>
    Private Shared attributeNames() As String = New String() { _
        "T1.[DeliveryID]", _
        "T1.[VehicleID]", _
        "T1.[DeliveryDate]", _
        "T2.[CarPlate]"}

    ' variables used to store values of the returned columns of the current row

    Private rowDelivery As DeliveriesDataDataSet.DeliveryRow
    ''' <summary>
    ''' The row* fields hold the row being built. The m_ fields hold the values of the current
    ''' reader row until they are copied into it.
    ''' </summary>
    Private rowOrdersDetails As DeliveriesDataDataSet.OrdersDetailsRow
    Private m_RecordCount As Integer
    Private m_DeliveryID As Integer
    Private m_VehicleID As Integer
    Private m_OrderID As Integer
    Private m_ProductID As Integer
    Private m_OrderItemWeight As Decimal
    Private m_ProductWeight As Decimal


    ' variables used in select command

    Private scmdbuf As String


    ''' <summary>
    ''' The date range bound to the main query's parameters. Fill and FillPage set it after
    ''' Initialize has reset it.
    ''' </summary>
    Private m_dteStartDate As Date
    Private m_dteEndDate As Date


    Private m_DeliveryDate As Date



    ''' <summary>
    ''' One flag per read column. It is true when the last Db getter call found NULL.
    ''' </summary>
    Private m__DeliveryIDIsNull As Boolean
    Private m__VehicleIDIsNull As Boolean
    Private m__DeliveryDateIsNull As Boolean
    Private m__CarPlateIsNull As Boolean

    Private m__OrderIDIsNull As Boolean
    Private m__ProductIDIsNull As Boolean
    Private m__OrderItemWeightIsNull As Boolean
    Private m__ProductWeightIsNull As Boolean

    ''' <summary>
    ''' The ORDER BY tail appended to every delivery query. It is "" when Order is empty.
    ''' </summary>
    Private orderString As String
    Private orderArray As System.Collections.ArrayList
    Private filterCondition As String
    Private filterString As String
    Private filterStringCond As String


    Private m_CarPlate As String


    ' data store used by the query
    Private dsDefault As Deklarit.Data.DataStore

    ' resource manager used for error handling
    Private resourceManager As ResourceManager

    ''' <summary>
    ''' Only the main Delivery query runs on this transaction's connection.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' The target of the current fill. Both executePrivate and the AddRow helpers write into
    ''' it.
    ''' </summary>
    Private DeliveriesDataSet As DeliveriesDataDataSet

    ' intermediate data readers

    Private connDeliverySelect1 As Deklarit.Data.ReadOnlyConnection
    ''' <summary>
    ''' DeliverySelect1 fields serve GetRecordCount. DeliverySelect2 fields serve the main
    ''' delivery read. OrdersDetailsSelect1 fields serve the nested order-lines read.
    ''' </summary>
    Private cmDeliverySelect1 As Deklarit.Data.ReadOnlyCommand
    Private DeliverySelect1 As IDataReader

    Private connDeliverySelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmDeliverySelect2 As Deklarit.Data.ReadOnlyCommand
    Private DeliverySelect2 As IDataReader


    Private connOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As Deklarit.Data.ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader

    ''' <summary>
    ''' Stays Nothing until GetFillParameters is first called. The parameterless fill overloads
    ''' throw while it is Nothing.
    ''' </summary>
    Private fillDataParameters() As SqlParameter


    ''' <summary>
    ''' The data store's connection string comes from Configuration.ConnectionString. The order
    ''' list starts empty, so orderString starts as "".
    ''' </summary>
    Public Sub New()

        ' create data store with its own connection
        dsDefault = New Deklarit.Data.DataStore _
            (New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)


        Init_order_Delivery()
        orderString = GetOrderString(Me.Order)

    End Sub

    ''' <summary>
    ''' Resets input dates, column values and null flags before each fill. Values from an
    ''' earlier call therefore cannot leak into new rows.
    ''' </summary>
    Private Sub Initialize()

        ' Initialize object members

        ' resource manager initialization

        resourceManager = Deklarit.Utils.ResourceManager.Instance

        ' input variables initialization
        Me.m_dteStartDate = Nothing
        Me.m_dteEndDate = Nothing

        ' variables initialization
        Me.m_RecordCount = 0
        Me.scmdbuf = ""

        Me.m__DeliveryIDIsNull = False
        Me.m_DeliveryID = 0
        Me.m__VehicleIDIsNull = False
        Me.m_VehicleID = 0
        Me.m__DeliveryDateIsNull = False
        Me.m_DeliveryDate = Nothing
        Me.m__CarPlateIsNull = False
        Me.m_CarPlate = ""

        Me.m__OrderIDIsNull = False
        Me.m_OrderID = 0
        Me.m__ProductIDIsNull = False
        Me.m_ProductID = 0
        Me.m__OrderItemWeightIsNull = False
        Me.m_OrderItemWeight = 0
        Me.m__ProductWeightIsNull = False
        Me.m_ProductWeight = 0

        ' The thread slot is read only when no transaction is set. Once a transaction is
        ' found, it stays in the field for later fills on this instance.
        If Me.Transaction Is Nothing Then
            ' get the transaction from the current Thread
            Me.Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)

        End If

    End Sub

End Class

''' <summary>
''' What callers reach on DeliveriesDataDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IDeliveriesDataDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DeliveriesDataDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date) As Integer
  Overloads Function FillPage(ByVal dataSet As DeliveriesDataDataSet, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount(ByVal dteStartDate As Date, ByVal dteEndDate As Date) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
