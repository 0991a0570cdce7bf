Imports System.Data.SqlClient
Imports Deklarit.Data

Partial Public Class OrdersDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements IOrdersDataAdapter


    ''' <summary>
    ''' Builds the order query for one page in OrderID order, opens a reader and copies its
    ''' first row into rowOrders. A negative maxRows means no limit. A startRow of 0 uses a
    ''' plain TOP. Otherwise the NOT IN subquery skips the first startRow IDs. For example,
    ''' startRow 20 and maxRows 10 returns the 21st to 30th orders.
    ''' </summary>
    Private Sub ScanStartOrders(startRow As Integer, maxRows As Integer)
        connOrdersSelect5 = dsDefault.GetReadOnlyConnection

        ' LEFT JOINs keep orders whose company, carrier, location or credit reason is missing,
        ' and NOLOCK reads without waiting on writers' locks; only the integer page values are
        ' concatenated into the text.
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) ORDER BY T1.[OrderID]"
            Else
                ' The innermost subquery must use the same ORDER BY as the outer one, or the
                ' skipped IDs would not be the ones before the page.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrderID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrderID] NOT IN ( SELECT TOP " & startRow.ToString()
                scmdbuf &= " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]"
            End If

        Else
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) ORDER BY T1.[OrderID] "

        End If

        ' ScanStartOrders never calls Read itself, so ScanLoadOrders depends on HasMoreRows
        ' already telling whether a first row exists after FetchData.
        cmOrdersSelect5 = connOrdersSelect5.GetCommand(scmdbuf, False)
        OrdersSelect5 = cmOrdersSelect5.FetchData()

        ' The flag is cleared first so that it stays 0 when the reader is empty;
        ' ScanLoadOrders sets it to 1 only when it copies a row.
        RcdFound14 = 0
        ScanLoadOrders()

    End Sub

    ''' <summary>
    ''' Moves the reader to the next row, records whether one exists, then copies it into
    ''' whatever rowOrders currently points to.
    ''' </summary>
    Private Sub ScanNextOrders()
        cmOrdersSelect5.HasMoreRows = OrdersSelect5.Read()
        RcdFound14 = 0
        ScanLoadOrders()
    End Sub

    ''' <summary>
    ''' Copies the reader's current row into rowOrders by column position, so positions 0 to 32
    ''' must match the SELECT column order exactly; reordering the query without renumbering
    ''' here would put values in the wrong fields.
    ''' </summary>
    Private Sub ScanLoadOrders()
        ' Marks the mode as Select so that any event raised for this row through
        ' AfterConfirmOrders reports a read.
        Gx_mode = StatementType.Select
        If cmOrdersSelect5.HasMoreRows Then

            RcdFound14 = 1
            rowOrders("OrderID") = dsDefault.Db.GetInt32(OrdersSelect5, 0)
            rowOrders("OrderDiscount") = dsDefault.Db.GetDecimal(OrdersSelect5, 1)
            rowOrders("OrderNote") = dsDefault.Db.GetString(OrdersSelect5, 2)
            rowOrders("OrderDelivery") = dsDefault.Db.GetBoolean(OrdersSelect5, 3)
            rowOrders("OrderExported") = dsDefault.Db.GetBoolean(OrdersSelect5, 4)
            rowOrders("OrderReady") = dsDefault.Db.GetBoolean(OrdersSelect5, 5)
            rowOrders("OrderPrinted") = dsDefault.Db.GetBoolean(OrdersSelect5, 6)
            rowOrders("OrderSlip") = dsDefault.Db.GetBoolean(OrdersSelect5, 7)
            rowOrders("OrderLocked") = dsDefault.Db.GetBoolean(OrdersSelect5, 8)
            rowOrders("OrderHalfPackaged") = dsDefault.Db.GetBoolean(OrdersSelect5, 9)
            rowOrders("OrderPackaged") = dsDefault.Db.GetBoolean(OrdersSelect5, 10)
            rowOrders("OrderPickup") = dsDefault.Db.GetBoolean(OrdersSelect5, 11)
            rowOrders("CompanyName") = dsDefault.Db.GetString(OrdersSelect5, 12)
            rowOrders("FreightCompanyDescription") = dsDefault.Db.GetString(OrdersSelect5, 13)
            rowOrders("OrdersLocationDescription") = dsDefault.Db.GetString(OrdersSelect5, 14)
            rowOrders("CreditReasonDescription") = dsDefault.Db.GetString(OrdersSelect5, 15)
            rowOrders("CreditInvoiceNum") = dsDefault.Db.GetString(OrdersSelect5, 16)
            rowOrders("CreditNote") = dsDefault.Db.GetString(OrdersSelect5, 17)
            rowOrders("OrderNo") = dsDefault.Db.GetString(OrdersSelect5, 18)
            rowOrders("OrderedDate") = dsDefault.Db.GetDateTime(OrdersSelect5, 19)
            rowOrders("OrderInstructions") = dsDefault.Db.GetString(OrdersSelect5, 20)
            rowOrders("OrderCartonCount") = dsDefault.Db.GetInt32(OrdersSelect5, 21)
            rowOrders("OrderHookCount") = dsDefault.Db.GetInt32(OrdersSelect5, 22)
            rowOrders("OrderCheckoutDate") = dsDefault.Db.GetDateTime(OrdersSelect5, 23)
            rowOrders("OrderAccountID") = dsDefault.Db.GetString(OrdersSelect5, 24)
            rowOrders("OrderInactive") = dsDefault.Db.GetBoolean(OrdersSelect5, 25)
            rowOrders("OrderLockDateTime") = dsDefault.Db.GetDateTime(OrdersSelect5, 26)
            rowOrders("EmployeeID") = dsDefault.Db.GetInt32(OrdersSelect5, 27)
            rowOrders("SalesRepID") = dsDefault.Db.GetInt32(OrdersSelect5, 28)
            rowOrders("CompanyID") = dsDefault.Db.GetInt32(OrdersSelect5, 29)
            rowOrders("OrdersLocationID") = dsDefault.Db.GetInt32(OrdersSelect5, 30)
            rowOrders("CreditReasonID") = dsDefault.Db.GetInt32(OrdersSelect5, 31)
            rowOrders("FreightCompanyID") = dsDefault.Db.GetInt32(OrdersSelect5, 32)
            rowOrders("CompanyName") = dsDefault.Db.GetString(OrdersSelect5, 12)
            rowOrders("FreightCompanyDescription") = dsDefault.Db.GetString(OrdersSelect5, 13)
            rowOrders("OrdersLocationDescription") = dsDefault.Db.GetString(OrdersSelect5, 14)
            rowOrders("CreditReasonDescription") = dsDefault.Db.GetString(OrdersSelect5, 15)

        End If
    End Sub

    ''' <summary>
    ''' Closes the reader before giving the connection back to the data store, since the
    ''' connection cannot be released while a reader is still open on it.
    ''' </summary>
    Private Sub ScanEndOrders()
        OrdersSelect5.Close()
        dsDefault.CloseConnection(connOrdersSelect5)
    End Sub

    ''' <summary>
    ''' Raises OrdersUpdating with the current row and mode, so handlers see the row as it
    ''' stands at that moment.
    ''' </summary>
    Private Sub AfterConfirmOrders()
        OnOrdersUpdating(New OrdersEventArgs(rowOrders, Gx_mode))
    End Sub

    ''' <summary>
    ''' The new row is detached and belongs to no table until AddRowOrders adds it.
    ''' </summary>
    Private Sub CreateNewRowOrders()
        rowOrders = OrdersSet.Orders.NewOrdersRow()
    End Sub

    ''' <summary>
    ''' The new row must be created before the scan, because ScanStartOrders writes the first
    ''' result straight into rowOrders.
    ''' </summary>
    Private Sub LoadChildOrders(startRow As Integer, maxRows As Integer)
        CreateNewRowOrders()
        ScanStartOrders(startRow, maxRows)
        LoadDataOrders(maxRows)
    End Sub

    ''' <summary>
    ''' Hands off up to maxRows scanned orders, one by one. BeginLoadData on both tables pauses
    ''' notifications, index upkeep and constraint checks until EndLoadData, where the
    ''' constraints are checked again. With maxRows 2 and three matching rows, rows one and two
    ''' are loaded, and the loop stops when count reaches 2. A negative maxRows never equals
    ''' count, so the loop runs until the reader is exhausted. A maxRows of 0 loads nothing.
    ''' </summary>
    Private Sub LoadDataOrders(maxRows As Integer)
        OrdersSet.OrdersDetails.BeginLoadData()
        OrdersSet.Orders.BeginLoadData()

        Dim count As Integer = 0

        If RcdFound14 <> 0 Then
            ' Copies the current reader row into rowOrders again, so the loop works whether or
            ' not the scan routine has already copied it.
            ScanLoadOrders()
            Do While Not (RcdFound14 = 0 OrElse count = maxRows)
                count += 1
                LoadRowOrders()
                ' Each handed-off row is replaced before the reader advances, so the next row
                ' never overwrites one already passed to LoadRowOrders.
                CreateNewRowOrders()
                ScanNextOrders()
            Loop
        End If


        ' Runs even when nothing was found, so the reader and connection opened by the scan
        ' are always released.
        ScanEndOrders()

        OrdersSet.OrdersDetails.EndLoadData()
        OrdersSet.Orders.EndLoadData()
    End Sub

    ''' <summary>
    ''' Unlike LoadChildOrders, these loaders create no row first, and LoadDataOrders writes
    ''' into rowOrders at once. By that point rowOrders must already refer to a fresh row,
    ''' either from an earlier CreateNewRowOrders or from the scan routine.
    ''' </summary>
    Private Sub LoadByEmployeeID(startRow As Integer, maxRows As Integer)
        ScanByEmployeeID(startRow, maxRows)
        LoadDataOrders(maxRows)
    End Sub

    Private Sub LoadByCompanyID(startRow As Integer, maxRows As Integer)
        ScanByCompanyID(startRow, maxRows)
        LoadDataOrders(maxRows)
    End Sub

    Private Sub LoadByOrdersLocationID(startRow As Integer, maxRows As Integer)
        ScanByOrdersLocationID(startRow, maxRows)
        LoadDataOrders(maxRows)
    End Sub

    Private Sub LoadByCreditReasonID(startRow As Integer, maxRows As Integer)
        ScanByCreditReasonID(startRow, maxRows)
        LoadDataOrders(maxRows)
    End Sub

    Private Sub LoadBySalesRepID(startRow As Integer, maxRows As Integer)
        ScanBySalesRepID(startRow, maxRows)
        LoadDataOrders(maxRows)
    End Sub

    Private Sub LoadByFreightCompanyID(startRow As Integer, maxRows As Integer)
        ScanByFreightCompanyID(startRow, maxRows)
        LoadDataOrders(maxRows)
    End Sub

    ''' <summary>
    ''' Copies OrderID from the current order so that each new detail row points to its parent
    ''' order.
    ''' </summary>
    Private Sub CreateNewRowOrdersdetails()
        rowOrdersDetails = OrdersSet.OrdersDetails.NewOrdersDetailsRow()
        rowOrdersDetails.OrderID = rowOrders.OrderID
    End Sub

    Private Sub LoadChildOrdersdetails()
        CreateNewRowOrdersdetails()
        ScanStartOrdersdetails()
        LoadDataOrdersdetails()
    End Sub

    ''' <summary>
    ''' The loop depends on the detail scan routines setting RcdFound22. It runs zero times when
    ''' the order has no lines, and the scan is closed in every case.
    ''' </summary>
    Private Sub LoadDataOrdersdetails()
        While RcdFound22 <> 0
            StandaloneModalOrdersdetails()
            LoadRowOrdersdetails()
            CreateNewRowOrdersdetails()
            ScanNextOrdersdetails()
        End While
        ScanEndOrdersdetails()
    End Sub

    Private Sub AddRowOrders()
        OrdersSet.Orders.AddOrdersRow(rowOrders)
    End Sub

    ''' <summary>
    ''' Adds up OrderItemWeight over the order's lines into OrderTotalItemPickedWeight, starting
    ''' from 0, so an order with no lines gets 0. The sum is kept in Decimal and converted to
    ''' Int32 once at the end, and Convert.ToInt32 rounds a Decimal half to even. For example,
    ''' 2.5 + 1.4 gives 3.9, which becomes 4.
    ''' </summary>
    Private Sub GetOrderTotalItemPickedWeight(OrderID As Integer)
        rowOrders.OrderTotalItemPickedWeight = 0
        Dim connOrdersDetails As ReadOnlyConnection = dsDefault.GetReadOnlyConnection

        Dim cmdOrdersDetails As Deklarit.Data.ReadOnlyCommand = connOrdersDetails.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight] FROM [OrdersDetails] (NOLOCK) WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)


        ' Guards against adding @OrderID a second time when the returned command already
        ' carries it.
        If cmdOrdersDetails.IDbCommand.Parameters.Count = 0 Then
            cmdOrdersDetails.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmdOrdersDetails.SetParameter(0, OrderID)
        Dim OrdersDetails As IDataReader = cmdOrdersDetails.FetchData

        ' HasMoreRows is tested first so that no column is read after the last row; the
        ' OrderID test also stops the loop at the first row that belongs to another order.
        Dim pickedWeight As Decimal = 0D
        While cmdOrdersDetails.HasMoreRows AndAlso OrdersDetails.GetInt32(0) = OrderID
            pickedWeight += OrdersDetails.GetDecimal(2)
            cmdOrdersDetails.HasMoreRows = OrdersDetails.Read()
        End While
        rowOrders.OrderTotalItemPickedWeight = Convert.ToInt32(pickedWeight)

        ' The reader is closed before its connection is released, the same order used in
        ' ScanEndOrders.
        OrdersDetails.Close()
        dsDefault.CloseConnection(connOrdersDetails)
    End Sub

    ''' <summary>
    ''' Totals two quantities in one pass over the order's lines, each rounded to Int32 after
    ''' every addition. OrderTotalItemOrdered comes from column 3, ItemQuantity, and
    ''' OrderTotalItemPicked comes from column 2, OrderItemQuantity.
    ''' </summary>
    Private Sub GetOrderTotalItemOrdered(OrderID As Integer)
        rowOrders.OrderTotalItemOrdered = 0
        rowOrders.OrderTotalItemPicked = 0
        Dim connOrdersDetails As ReadOnlyConnection = dsDefault.GetReadOnlyConnection

        Dim cmdOrdersDetails As Deklarit.Data.ReadOnlyCommand = connOrdersDetails.GetCommand("SELECT [OrderID], [ProductID], [OrderItemQuantity], [ItemQuantity] FROM [OrdersDetails] (NOLOCK) WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)


        If cmdOrdersDetails.IDbCommand.Parameters.Count = 0 Then
            cmdOrdersDetails.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmdOrdersDetails.SetParameter(0, OrderID)
        Dim OrdersDetails As IDataReader = cmdOrdersDetails.FetchData

        While cmdOrdersDetails.HasMoreRows AndAlso OrdersDetails.GetInt32(0) = OrderID
            rowOrders.OrderTotalItemOrdered = Convert.ToInt32(rowOrders.OrderTotalItemOrdered + OrdersDetails.GetDecimal(3))

            rowOrders.OrderTotalItemPicked = Convert.ToInt32(rowOrders.OrderTotalItemPicked + OrdersDetails.GetDecimal(2))

            cmdOrdersDetails.HasMoreRows = OrdersDetails.Read()
        End While

        OrdersDetails.Close()
        dsDefault.CloseConnection(connOrdersDetails)
    End Sub

    ''' <summary>
    ''' Adds up every line's OrderItemWeight into OrderTotalWeight, whether or not the line is
    ''' weight based, and adds up the line prices into OrderTotalCost, all in Decimal with no
    ''' rounding. For example, a line with quantity 3 at 2.50 adds 7.50, and a weight-based line
    ''' of 1.2 at 10 adds 12.0.
    ''' </summary>
    Private Sub GetOrderTotalWeight(OrderID As Integer)
        rowOrders.OrderTotalWeight = 0D
        rowOrders.OrderTotalCost = 0D
        Dim connOrdersDetails As ReadOnlyConnection = dsDefault.GetReadOnlyConnection

        Dim cmdOrdersDetails As Deklarit.Data.ReadOnlyCommand = connOrdersDetails.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity], [OrderItemWeight] FROM [OrdersDetails] (NOLOCK) WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)


        If cmdOrdersDetails.IDbCommand.Parameters.Count = 0 Then
            cmdOrdersDetails.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        End If

        cmdOrdersDetails.SetParameter(0, OrderID)
        Dim OrdersDetails As IDataReader = cmdOrdersDetails.FetchData

        While cmdOrdersDetails.HasMoreRows AndAlso OrdersDetails.GetInt32(0) = OrderID
            'if item is not weight based
            If Not OrdersDetails.GetBoolean(2) Then
                'multiply quantity by unit price
                m_ItemTotalPrice = OrdersDetails.GetDecimal(4) * OrdersDetails.GetDecimal(3)
            Else
                'multiply weight by unit price
                m_ItemTotalPrice = OrdersDetails.GetDecimal(5) * OrdersDetails.GetDecimal(3)
            End If

            ' Column 5 is OrderItemWeight, column 3 is ItemUnitPrice and column 4 is
            ' OrderItemQuantity, following the SELECT order above.
            rowOrders.OrderTotalWeight = rowOrders.OrderTotalWeight + OrdersDetails.GetDecimal(5)
            rowOrders.OrderTotalCost = rowOrders.OrderTotalCost + m_ItemTotalPrice
            cmdOrdersDetails.HasMoreRows = OrdersDetails.Read()
        End While

        OrdersDetails.Close()
        dsDefault.CloseConnection(connOrdersDetails)
    End Sub

#Region " Event definition - OrdersDetails"

    Private Sub OnOrdersDetailsUpdated(e As OrdersDetailsEventArgs)
        RaiseEvent OrdersDetailsUpdated(Me, e)
    End Sub

    Private Sub OnOrdersDetailsUpdating(e As OrdersDetailsEventArgs)
        RaiseEvent OrdersDetailsUpdating(Me, e)
    End Sub


#End Region

#Region " Event definition - Orders"

    ''' <summary>
    ''' When no handler is attached, RaiseEvent does nothing, so these helpers can be called
    ''' without checking.
    ''' </summary>
    Private Sub OnOrdersUpdated(e As OrdersEventArgs)
        RaiseEvent OrdersUpdated(Me, e)
    End Sub

    ''' <summary>
    ''' AfterConfirmOrders is the caller shown here; it passes rowOrders and Gx_mode.
    ''' </summary>
    Private Sub OnOrdersUpdating(e As OrdersEventArgs)
        RaiseEvent OrdersUpdating(Me, e)
    End Sub


#End Region

    ''' <summary>
    ''' Every connection in this class comes from dsDefault, so this must be the last call made
    ''' on the adapter.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub




#Region " Select commands and variables "

#End Region
End Class
