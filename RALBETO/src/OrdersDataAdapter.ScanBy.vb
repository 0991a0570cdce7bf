Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports Deklarit.Data


Partial Public Class OrdersDataAdapter
    Inherits System.MarshalByRefObject
    Implements IDataAdapter, IOrdersDataAdapter

#Region " Populate Functions "

    ''' <summary>
    ''' Pages through orders whose CreditReasonID equals rowOrders' CreditReasonID. For example,
    ''' startRow 20 and maxRows 10 build three nested queries. The innermost takes the first 20
    ''' matching OrderIDs. The middle one takes the next 10 matching IDs that are not among
    ''' those, which are matches 21 to 30 in OrderID order. The outer query then fetches every
    ''' column for those IDs.
    ''' </summary>
    Private Sub ScanByCreditReasonID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connOrdersSelect5 = dsDefault.GetReadOnlyConnection
        ' A negative maxRows selects the unlimited query in the Else branch, where startRow is
        ' ignored; so maxRows -1 with startRow 50 still returns every match from the first
        ' one.
        If maxRows >= 0 Then
            ' With no rows to skip, a plain TOP is enough; maxRows 0 here builds SELECT TOP 0,
            ' which returns an empty reader.
            If startRow = 0 Then
                ' maxRows is written into the text as digits because TOP takes it literally
                ' here; only the filter value goes through a parameter.
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CreditReasonID] = @CreditReasonID ORDER BY T1.[OrderID]"
            Else
                ' The outer SELECT only re-reads full rows by OrderID. The filter and the
                ' limit are applied in the subquery that picks the IDs, so the outer query
                ' needs neither of them.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrderID] IN ( SELECT TOP " & maxRows.ToString & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CreditReasonID] = @CreditReasonID AND T1.[OrderID] NOT IN ( SELECT TOP " & startRow.ToString
                ' Completes the NOT IN subquery with the same joins and filter, so the skipped
                ' IDs come from the same match set. Each level sorts by OrderID, which makes
                ' TOP pick the same prefix at every level.
                scmdbuf &= " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CreditReasonID] = @CreditReasonID ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]"
            End If
        Else
            ' Unlimited form: every order with this CreditReasonID, joined and sorted by
            ' OrderID.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CreditReasonID] = @CreditReasonID ORDER BY T1.[OrderID] "
        End If
        ' The command text differs by branch, so the command is built fresh from scmdbuf on
        ' each call.
        cmOrdersSelect5 = connOrdersSelect5.GetCommand(scmdbuf, False)
        ' @CreditReasonID is added only when the command has no parameters, so a command that
        ' comes back with it already set does not get a second copy. Every occurrence of the
        ' name in the SQL binds to this one parameter.
        If cmOrdersSelect5.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect5.IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
        End If
        ' Slot 0 is the only parameter; its value comes from the CreditReasonID column of
        ' rowOrders, so that row must already carry the filter value.
        cmOrdersSelect5.SetParameter(0, rowOrders.Item("CreditReasonID"))
        ' Runs the query; the reader goes into the shared field that ScanLoadOrders consumes.
        OrdersSelect5 = cmOrdersSelect5.FetchData

        ' Clears the found flag so that only the rows loaded by this scan can set it.
        RcdFound14 = 0
        ' Loading happens after the reader is open and the flag is reset; that order is the
        ' same in all four scans.
        ScanLoadOrders()
    End Sub

    ''' <summary>
    ''' Same paging as the credit-reason scan, filtered on OrdersLocationID. With startRow 0 and
    ''' maxRows 25 it returns the 25 lowest OrderIDs at that location. With startRow 25 and
    ''' maxRows 25 it returns matches 26 to 50.
    ''' </summary>
    Private Sub ScanByOrdersLocationID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connOrdersSelect5 = dsDefault.GetReadOnlyConnection
        ' Negative maxRows takes the unlimited query, and startRow is not used there.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' First-page form: TOP maxRows with no skip subquery.
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrdersLocationID] = @OrdersLocationID ORDER BY T1.[OrderID]"
            Else
                ' The outer query reads full rows for the IDs picked by the subquery; the
                ' subquery applies the location filter and the TOP limit.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrderID] IN ( SELECT TOP " & maxRows.ToString & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrdersLocationID] = @OrdersLocationID AND T1.[OrderID] NOT IN ( SELECT TOP " & startRow.ToString
                ' Closes the skip subquery with the same location filter. The repeated ORDER
                ' BY OrderID keeps the skipped prefix and the returned page consistent.
                scmdbuf &= " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrdersLocationID] = @OrdersLocationID ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]"
            End If
        Else
            ' Every order at this location, sorted by OrderID.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrdersLocationID] = @OrdersLocationID ORDER BY T1.[OrderID] "
        End If
        cmOrdersSelect5 = connOrdersSelect5.GetCommand(scmdbuf, False)
        ' Guard against adding a second @OrdersLocationID to a command that already has one.
        If cmOrdersSelect5.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect5.IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
        End If
        ' The filter value is read from rowOrders' OrdersLocationID column into the single
        ' parameter slot.
        cmOrdersSelect5.SetParameter(0, rowOrders.Item("OrdersLocationID"))
        OrdersSelect5 = cmOrdersSelect5.FetchData

        ' Reset before loading, as in the other scans.
        RcdFound14 = 0
        ' Hands the location-filtered reader to the shared loader.
        ScanLoadOrders()
    End Sub

    ''' <summary>
    ''' Same paging pattern, filtered on CompanyID. startRow 10 with maxRows 5 skips the
    ''' company's first 10 orders by OrderID and returns the next 5. Because the Company join is
    ''' a LEFT JOIN, the CompanyName column can be null for orders whose company row is missing.
    ''' </summary>
    Private Sub ScanByCompanyID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connOrdersSelect5 = dsDefault.GetReadOnlyConnection
        ' Negative maxRows means no limit and no skip.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' First-page form for a company: a plain TOP maxRows.
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CompanyID] = @CompanyID ORDER BY T1.[OrderID]"
            Else
                ' The outer query fetches full columns for the company's IDs chosen by the
                ' subquery's TOP and NOT IN.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrderID] IN ( SELECT TOP " & maxRows.ToString & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CompanyID] = @CompanyID AND T1.[OrderID] NOT IN ( SELECT TOP " & startRow.ToString
                ' Closes the skip subquery with the same CompanyID filter, so skipped and
                ' returned IDs come from one ordered match set.
                scmdbuf &= " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CompanyID] = @CompanyID ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]"
            End If
        Else
            ' Every order for this company, sorted by OrderID.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[CompanyID] = @CompanyID ORDER BY T1.[OrderID] "
        End If
        cmOrdersSelect5 = connOrdersSelect5.GetCommand(scmdbuf, False)
        ' @CompanyID is added only when the command has no parameter yet.
        If cmOrdersSelect5.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect5.IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
        End If
        ' The filter value comes from rowOrders' CompanyID column.
        cmOrdersSelect5.SetParameter(0, rowOrders.Item("CompanyID"))
        OrdersSelect5 = cmOrdersSelect5.FetchData

        ' Reset before loading, as in the other scans.
        RcdFound14 = 0
        ' Hands the company-filtered reader to the shared loader.
        ScanLoadOrders()
    End Sub

    ''' <summary>
    ''' Same paging pattern, filtered on EmployeeID. startRow 100 with maxRows 50 returns that
    ''' employee's matches 101 to 150 by OrderID; if fewer than 101 match, the reader is empty.
    ''' </summary>
    Private Sub ScanByEmployeeID(ByVal startRow As Integer, ByVal maxRows As Integer)
        connOrdersSelect5 = dsDefault.GetReadOnlyConnection
        ' Negative maxRows returns every match, and startRow is ignored.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' First-page form for an employee: a plain TOP maxRows.
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[EmployeeID] = @EmployeeID ORDER BY T1.[OrderID]"
            Else
                ' The outer query re-reads full rows for the employee's IDs that the subquery
                ' chose.
                scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[OrderID] IN ( SELECT TOP " & maxRows.ToString & " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[EmployeeID] = @EmployeeID AND T1.[OrderID] NOT IN ( SELECT TOP " & startRow.ToString
                ' Closes the skip subquery with the same EmployeeID filter and OrderID
                ' ordering as the page query.
                scmdbuf &= " T1.[OrderID]  FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[EmployeeID] = @EmployeeID ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]) ORDER BY T1.[OrderID]"
            End If
        Else
            ' Every order for this employee, sorted by OrderID.
            scmdbuf = "SELECT T1.[OrderID], T1.[OrderDiscount], T1.[OrderNote], T1.[OrderDelivery], T1.[OrderExported], T1.[OrderReady], T1.[OrderPrinted], T1.[OrderSlip], T1.[OrderLocked], T1.[OrderHalfPackaged], T1.[OrderPackaged], T1.[OrderPickup], T2.[CompanyName], T3.[FreightCompanyDescription], T4.[OrdersLocationDescription], T5.[CreditReasonDescription], T1.[CreditInvoiceNum], T1.[CreditNote], T1.[OrderNo], T1.[OrderedDate], T1.[OrderInstructions], T1.[OrderCartonCount], T1.[OrderHookCount], T1.[OrderCheckoutDate], T1.[OrderAccountID], T1.[OrderInactive], T1.[OrderLockDateTime], T1.[EmployeeID], T1.[SalesRepID] AS SalesRepID, T1.[CompanyID], T1.[OrdersLocationID], T1.[CreditReasonID], T1.[FreightCompanyID] FROM (((([Orders] T1 (NOLOCK) LEFT JOIN [Company] T2 (NOLOCK) ON T2.[CompanyID] = T1.[CompanyID]) LEFT JOIN [FreightCompany] T3 (NOLOCK) ON T3.[FreightCompanyID] = T1.[FreightCompanyID]) LEFT JOIN [OrdersLocation] T4 (NOLOCK) ON T4.[OrdersLocationID] = T1.[OrdersLocationID]) LEFT JOIN [CreditReason] T5 (NOLOCK) ON T5.[CreditReasonID] = T1.[CreditReasonID]) WHERE T1.[EmployeeID] = @EmployeeID ORDER BY T1.[OrderID] "
        End If
        cmOrdersSelect5 = connOrdersSelect5.GetCommand(scmdbuf, False)
        ' @EmployeeID is added only when the command has no parameter yet.
        If cmOrdersSelect5.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect5.IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
        End If
        ' The filter value comes from rowOrders' EmployeeID column into parameter slot 0.
        cmOrdersSelect5.SetParameter(0, rowOrders.Item("EmployeeID"))
        ' The reader replaces whatever the previous scan left in the shared field.
        OrdersSelect5 = cmOrdersSelect5.FetchData

        ' Reset before loading, as in the other scans.
        RcdFound14 = 0
        ' Hands the employee-filtered reader to the shared loader.
        ScanLoadOrders()
    End Sub

#End Region

End Class
