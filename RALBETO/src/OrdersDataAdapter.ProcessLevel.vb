Imports Deklarit.Data
Imports System.Data.SqlClient
Imports System.Resources

Partial Public Class OrdersDataAdapter
    Inherits MarshalByRefObject


#Region "Generated Preload Method"


#End Region

#Region "Normal Mode Routines"


    ''' <summary>
    ''' Before an order is deleted, refreshes its totals through the GetOrderTotal helpers and
    ''' fills its display names from the lookup tables, each with its own short-lived read-only
    ''' connection.
    ''' </summary>
    Private Sub OnDeleteControlsOrders()
        GetOrderTotalWeight(rowOrders.OrderID)
        rowOrders.OrderTotalWeight = rowOrders.OrderTotalWeight
        rowOrders.OrderTotalCost = rowOrders.OrderTotalCost
        GetOrderTotalItemOrdered(rowOrders.OrderID)
        rowOrders.OrderTotalItemOrdered = rowOrders.OrderTotalItemOrdered
        rowOrders.OrderTotalItemPicked = rowOrders.OrderTotalItemPicked
        GetOrderTotalItemPickedWeight(rowOrders.OrderID)
        rowOrders.OrderTotalItemPickedWeight = rowOrders.OrderTotalItemPickedWeight
        ' A null CompanyID leads to an empty name. A CompanyID that matches no Company row
        ' leaves CompanyName as it was, because the assignment runs only when a row comes
        ' back.
        If Not rowOrders.IsCompanyIDNull Then
            Dim conn1 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            Dim command1 As ReadOnlyCommand
            Dim reader1 As IDataReader
            command1 = conn1.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
            ' The parameter is added only when the command has none. A command that already
            ' carries one is used as it is, and SetParameter(0, ...) fills position 0.
            If command1.IDbCommand.Parameters.Count = 0 Then command1.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
            command1.SetParameter(0, rowOrders("CompanyID"))
            reader1 = command1.FetchData
            ' Only the first row is read, so if several rows share the ID, the name comes from
            ' the first one returned.
            If command1.HasMoreRows Then rowOrders("CompanyName") = dsDefault.Db.GetString(reader1, 0)
            ' The reader is closed before the connection, and both close on the found and
            ' not-found paths, so the next lookup starts with no open reader.
            reader1.Close()
            dsDefault.CloseConnection(conn1)
        Else
            rowOrders("CompanyName") = ""
        End If

        ' The freight company lookup works the same way as the company one: null gives an
        ' empty description, and no match keeps the old value.
        If Not rowOrders.IsFreightCompanyIDNull Then
            Dim conn2 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            Dim command2 As ReadOnlyCommand
            Dim reader2 As IDataReader
            command2 = conn2.GetCommand("SELECT [FreightCompanyDescription] FROM [FreightCompany] (NOLOCK) WHERE [FreightCompanyID] = @FreightCompanyID ", False)
            If command2.IDbCommand.Parameters.Count = 0 Then command2.IDbCommand.Parameters.Add(New SqlParameter("@FreightCompanyID", SqlDbType.Int))
            command2.SetParameter(0, rowOrders("FreightCompanyID"))
            reader2 = command2.FetchData
            If command2.HasMoreRows Then rowOrders("FreightCompanyDescription") = dsDefault.Db.GetString(reader2, 0)
            reader2.Close()
            dsDefault.CloseConnection(conn2)
        Else
            rowOrders("FreightCompanyDescription") = ""
        End If

        ' The location lookup follows the same null and no-match rules, writing into
        ' OrdersLocationDescription.
        If Not rowOrders.IsOrdersLocationIDNull Then
            Dim conn3 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            Dim command3 As ReadOnlyCommand
            Dim reader3 As IDataReader
            command3 = conn3.GetCommand("SELECT [OrdersLocationDescription] FROM [OrdersLocation] (NOLOCK) WHERE [OrdersLocationID] = @OrdersLocationID ", False)
            If command3.IDbCommand.Parameters.Count = 0 Then command3.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
            command3.SetParameter(0, rowOrders("OrdersLocationID"))
            reader3 = command3.FetchData
            If command3.HasMoreRows Then rowOrders("OrdersLocationDescription") = dsDefault.Db.GetString(reader3, 0)
            reader3.Close()
            dsDefault.CloseConnection(conn3)
        Else
            rowOrders("OrdersLocationDescription") = ""
        End If

        ' The credit reason lookup follows the same rules, writing into
        ' CreditReasonDescription.
        If Not rowOrders.IsCreditReasonIDNull Then
            Dim conn4 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            Dim command4 As ReadOnlyCommand
            Dim reader4 As IDataReader
            command4 = conn4.GetCommand("SELECT [CreditReasonDescription] FROM [CreditReason] (NOLOCK) WHERE [CreditReasonID] = @CreditReasonID ", False)
            If command4.IDbCommand.Parameters.Count = 0 Then command4.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
            command4.SetParameter(0, rowOrders("CreditReasonID"))
            reader4 = command4.FetchData
            If command4.HasMoreRows Then rowOrders("CreditReasonDescription") = dsDefault.Db.GetString(reader4, 0)
            reader4.Close()
            dsDefault.CloseConnection(conn4)
        Else
            rowOrders("CreditReasonDescription") = ""
        End If

        ' Example: a cost of 250.00 and a discount of 30.00 give 220.00. If either value is
        ' null, m_OrderTotalCostWithDiscount is left unchanged rather than set to zero.
        If (Not rowOrders.IsOrderTotalCostNull AndAlso Not rowOrders.IsOrderDiscountNull) Then
            m_OrderTotalCostWithDiscount = rowOrders.OrderTotalCost - rowOrders.OrderDiscount
        End If
    End Sub

    ''' <summary>
    ''' Stops an order delete while other tables still point at the order. Credits are checked
    ''' first, then DeliveryDetails, and the first table with a match throws; when both match,
    ''' only the Credits exception is raised.
    ''' </summary>
    Private Sub CheckDeleteErrorsOrders()
        Dim conn1 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim command1 As ReadOnlyCommand
        Dim reader1 As IDataReader
        ' Only whether a row exists matters here; the CreditID column is never read.
        command1 = conn1.GetCommand("SELECT [CreditID] FROM [Credits] (NOLOCK) WHERE [OrderID] = @OrderID ", False)
        If command1.IDbCommand.Parameters.Count = 0 Then command1.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        command1.SetParameter(0, rowOrders("OrderID"))
        reader1 = command1.FetchData
        ' The reader and connection are closed before the throw. Without this, the exception
        ' would leave them open.
        If command1.HasMoreRows Then
            reader1.Close()
            dsDefault.CloseConnection(conn1)
            ' The message takes the "del" template with "Credits" put in for {0}. Callers can
            ' tell which table blocked the delete from the exception type alone.
            Throw New CreditsInvalidDeleteException(String.Format(resourceManager.GetString("del"), "Credits"))
        End If
        reader1.Close()
        dsDefault.CloseConnection(conn1)
        Dim conn2 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
        Dim command2 As ReadOnlyCommand
        Dim reader2 As IDataReader
        ' The second check runs on a new connection, taken only after the first one is closed,
        ' so at most one of these connections is open at a time.
        command2 = conn2.GetCommand("SELECT [DeliveryID], [OrderID] FROM [DeliveryDetails] (NOLOCK) WHERE [OrderID] = @OrderID ", False)
        If command2.IDbCommand.Parameters.Count = 0 Then command2.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
        command2.SetParameter(0, rowOrders("OrderID"))
        reader2 = command2.FetchData
        ' If any delivery detail row names this order, the reader and connection are closed
        ' and DeliveryDetailsInvalidDeleteException is thrown with "DeliveryDetails" in the
        ' message.
        If command2.HasMoreRows Then
            reader2.Close()
            dsDefault.CloseConnection(conn2)
            Throw New DeliveryDetailsInvalidDeleteException(String.Format(resourceManager.GetString("del"), "DeliveryDetails"))
        End If
        reader2.Close()
        dsDefault.CloseConnection(conn2)
    End Sub

    ''' <summary>
    ''' Writes the changed detail lines of the current order and carries the order totals from
    ''' one line to the next through the Previous fields.
    ''' </summary>
    Private Sub ProcessNestedLevelOrdersdetails()
        Dim row1 As DataRow
        ' The totals are first reset to the snapshot taken after the last detail line handled.
        ' Example: if that line left OrderTotalCost at 120, the order row starts this pass at
        ' 120, and the cost-with-discount field is restored the same way.
        rowOrders.OrderTotalItemPicked = m__OrderTotalItemPickedPrevious
        rowOrders.OrderTotalWeight = m__OrderTotalWeightPrevious
        rowOrders.OrderTotalItemPickedWeight = m__OrderTotalItemPickedWeightPrevious
        rowOrders.OrderTotalCost = m__OrderTotalCostPrevious
        rowOrders.OrderTotalItemOrdered = m__OrderTotalItemOrderedPrevious
        m_OrderTotalCostWithDiscount = m__OrderTotalCostWithDiscountPrevious

        ' Every row in OrdersDetails is visited, not only the rows of this order; the OrderID
        ' test below skips the rest.
        For Each row1 In OrdersSet.OrdersDetails
            rowOrdersDetails = CType(row1, OrdersDataSet.OrdersDetailsRow)
            ' Rows that Helpers.IsRowChanged reports as unchanged are skipped, so they are
            ' never read or written.
            If Helpers.IsRowChanged(rowOrdersDetails) Then
                Dim belongsToOrder As Boolean
                ' A deleted DataRow throws when its current values are read, so for deleted
                ' rows the OrderID is taken from the Original version.
                If Not (rowOrdersDetails.RowState = DataRowState.Deleted) Then
                    belongsToOrder = rowOrdersDetails.OrderID = rowOrders.OrderID
                Else
                    ' Equals is used on the boxed Original value against the order's OrderID,
                    ' so a row deleted from this order still matches.
                    belongsToOrder = rowOrdersDetails("OrderID", DataRowVersion.Original).Equals(rowOrders.OrderID)
                End If
                If belongsToOrder Then
                    ' ReadRowOrdersdetails runs before the choice below, so the delete flag is
                    ' tested with whatever value the row read leaves in it.
                    ReadRowOrdersdetails()
                    ' An added row is always inserted, whatever the delete flag says. Other
                    ' changed rows go to delete when _Gxremove89 is True, and to update when
                    ' it is not.
                    If (rowOrdersDetails.RowState = DataRowState.Added) Then
                        Gx_mode = StatementType.Insert
                        InsertOrdersdetails()
                    ElseIf _Gxremove89 Then
                        Gx_mode = StatementType.Delete
                        DeleteOrdersdetails()
                    Else
                        Gx_mode = StatementType.Update
                        UpdateOrdersdetails()
                    End If
                    ' After each line is written, the order totals and the cost with discount
                    ' are saved. The next matching line, or the next call, then starts from
                    ' these values.
                    m__OrderTotalItemPickedPrevious = rowOrders.OrderTotalItemPicked
                    m__OrderTotalWeightPrevious = rowOrders.OrderTotalWeight
                    m__OrderTotalItemPickedWeightPrevious = rowOrders.OrderTotalItemPickedWeight
                    m__OrderTotalCostPrevious = rowOrders.OrderTotalCost
                    m__OrderTotalItemOrderedPrevious = rowOrders.OrderTotalItemOrdered
                    m__OrderTotalCostWithDiscountPrevious = m_OrderTotalCostWithDiscount
                End If
            End If
        Next row1

    End Sub

    ''' <summary>
    ''' Saves Gx_mode before the detail loop and puts it back afterwards, because the loop sets
    ''' Gx_mode to Insert, Delete or Update for each line it writes.
    ''' </summary>
    Private Sub ProcessLevelOrders()
        sMode14 = Gx_mode
        ProcessNestedLevelOrdersdetails()
        Gx_mode = sMode14
    End Sub


    Private Sub EndLevelOrders()
        If Not Gx_mode = StatementType.Insert Then
        End If

    End Sub

    ''' <summary>
    ''' Opens a reader over the orders of the freight company in rowOrders, joined with their
    ''' company, freight company, location and credit reason names and ordered by OrderID, then
    ''' hands it to ScanLoadOrders.
    ''' </summary>
    Private Sub ScanByFreightCompanyID(ByVal startRow As Integer, ByVal maxRows As Integer)
        'Scan for: FreightCompanyID
        connOrdersSelect5 = dsDefault.GetReadOnlyConnection()

        ' A negative maxRows means no limit: startRow is then ignored, and all matching orders
        ' are returned.
        If maxRows >= 0 Then
            ' For the first page, a plain TOP maxRows is enough. If maxRows is 0, the query
            ' returns no rows.
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], " &
                "T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], " &
                "T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], " &
                "T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], " &
                "T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], " &
                "T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], " &
                "T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] " &
                "FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) " &
                "LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) " &
                "LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) " &
                "LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) " &
                "WHERE T1.[FreightCompanyID] = @FreightCompanyID " &
                "ORDER BY T1.[OrderID]"
            Else
                ' For later pages, the innermost query takes the first startRow OrderIDs and
                ' the middle query takes the next maxRows that are not among them. Example:
                ' startRow 20 and maxRows 10 skip the 20 lowest OrderIDs and return the next
                ' 10. All three levels sort by OrderID, so pages do not overlap.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], " &
                "T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], " &
                "T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], " &
                "T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], " &
                "T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], " &
                "T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], " &
                "T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] " &
                "FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) " &
                "LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) " &
                "LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) " &
                "LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) " &
                "WHERE T1.[OrderID] IN " &
                "( SELECT TOP " & maxRows.ToString() & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) " &
                "LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) " &
                "ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) " &
                "ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) " &
                "ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[FreightCompanyID] = @FreightCompanyID AND T1.[OrderID] NOT IN " &
                "( SELECT TOP " & startRow.ToString()
                ' The startRow count ends the first string, and this piece adds the rest of
                ' the innermost subquery and closes all three ORDER BY levels.
                scmdbuf = scmdbuf & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) " &
                "ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) " &
                "ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) " &
                "ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) " &
                "ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[FreightCompanyID] = @FreightCompanyID " &
                "ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]"
            End If
        Else
            ' With no limit, all orders of this freight company are read in OrderID order.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], " &
            "T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], " &
            "T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], " &
            "T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], " &
            "T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], " &
            "T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], " &
            "T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] " &
            "FROM (((([Orders] T1 (NOLOCK) " &
            "LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) " &
            "LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) " &
            "LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) " &
            "LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) " &
            "WHERE T1.[FreightCompanyID] = @FreightCompanyID ORDER BY T1.[OrderID] "
        End If
        cmOrdersSelect5 = connOrdersSelect5.GetCommand(scmdbuf, False)
        ' The scan SQL has one parameter, @FreightCompanyID, used at every nesting level. The
        ' same value from rowOrders fills all of them.
        If cmOrdersSelect5.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect5.IDbCommand.Parameters.Add(New SqlParameter("@FreightCompanyID", SqlDbType.Int))
        cmOrdersSelect5.SetParameter(0, rowOrders("FreightCompanyID"))
        ' The reader is left open in OrdersSelect5 for ScanLoadOrders.
        OrdersSelect5 = cmOrdersSelect5.FetchData()
        RcdFound14 = 0
        ScanLoadOrders()
    End Sub

    ''' <summary>
    ''' Works like ScanByFreightCompanyID, but filters on the order's SalesRepID. The same
    ''' paging rules apply, and the same joined columns come back in OrderID order.
    ''' </summary>
    Private Sub ScanBySalesRepID(ByVal startRow As Integer, ByVal maxRows As Integer)
        'Scan for: SalesRepID
        connOrdersSelect5 = dsDefault.GetReadOnlyConnection()

        ' A negative maxRows returns every order of this sales rep and ignores startRow.
        If maxRows >= 0 Then
            ' For the first page, the query is TOP maxRows by OrderID with no skip subquery.
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], " &
                "T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], " &
                "T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], " &
                "T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], " &
                "T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], " &
                "T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], " &
                "T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] " &
                "FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) " &
                "LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) " &
                "LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) " &
                "LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) " &
                "WHERE T1.[SalesRepID] = @SalesRepID " &
                "ORDER BY T1.[OrderID]"
            Else
                ' Later pages use the same NOT IN pattern. The innermost TOP startRow OrderIDs
                ' of this sales rep are excluded, and the next maxRows are returned. Example:
                ' startRow 50 and maxRows 25 give the 51st to 75th orders by OrderID.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], " &
                "T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], " &
                "T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], " &
                "T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], " &
                "T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], " &
                "T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], " &
                "T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] " &
                "FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) " &
                "LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) " &
                "LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) " &
                "LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) " &
                "WHERE T1.[OrderID] IN " &
                "( SELECT TOP " & maxRows.ToString() & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) " &
                "LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) " &
                "ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) " &
                "ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) " &
                "ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[SalesRepID] = @SalesRepID AND T1.[OrderID] NOT IN " &
                "( SELECT TOP " & startRow.ToString()
                ' This piece finishes the innermost subquery, which is also filtered by
                ' @SalesRepID, so the rows skipped come from the same sales rep's orders.
                scmdbuf = scmdbuf & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) " &
                "ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) " &
                "ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) " &
                "ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) " &
                "ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[SalesRepID] = @SalesRepID " &
                "ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]"
            End If
        Else
            ' With no limit, all orders of this sales rep are read in OrderID order.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], " &
            "T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], " &
            "T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], " &
            "T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], " &
            "T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], " &
            "T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], " &
            "T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] " &
            "FROM (((([Orders] T1 (NOLOCK) " &
            "LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) " &
            "LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) " &
            "LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) " &
            "LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) " &
            "WHERE T1.[SalesRepID] = @SalesRepID ORDER BY T1.[OrderID] "
        End If
        cmOrdersSelect5 = connOrdersSelect5.GetCommand(scmdbuf, False)
        ' The single @SalesRepID parameter is filled from rowOrders("SalesRepID"). The select
        ' names the column "AS SalesRepID", so it comes back under that name.
        If cmOrdersSelect5.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect5.IDbCommand.Parameters.Add(New SqlParameter("@SalesRepID", SqlDbType.Int))
        cmOrdersSelect5.SetParameter(0, rowOrders("SalesRepID"))
        ' The reader stays open in OrdersSelect5. RcdFound14 is then reset, and ScanLoadOrders
        ' reads the result.
        OrdersSelect5 = cmOrdersSelect5.FetchData()
        RcdFound14 = 0
        ScanLoadOrders()
    End Sub

#End Region


#Region "Extended Code"


#End Region

End Class
