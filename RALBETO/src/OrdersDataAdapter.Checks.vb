#Region "Option Statements"

Option Strict On
Option Explicit On 

#End Region

#Region "Imports statements"

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports Deklarit.Data
Imports System.Globalization
Imports System.Resources

#End Region

Partial Public Class OrdersDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements IOrdersDataAdapter

#Region "Declarations"
#End Region 'Declarations

#Region "Generated Code"

    ''' <summary>
    ''' Completes the row after it is loaded. It first records the totals in the Previous
    ''' fields. Then it resolves four optional foreign keys into their description text, each
    ''' over its own short-lived read-only connection. Finally it derives the discounted cost. A
    ''' null key yields an empty description. A key with no parent row throws unless the key is
    ''' 0.
    ''' </summary>
    Private Sub CheckExtendedTableOrders()

        ' Get from Table
        GetOrderTotalWeight(rowOrders.OrderID)
        ' Copied straight after GetOrderTotalWeight, so the Previous values reflect the row
        ' exactly as that call left it.
        Me.m__OrderTotalWeightPrevious = rowOrders.OrderTotalWeight
        Me.m__OrderTotalCostPrevious = rowOrders.OrderTotalCost

        rowOrders.OrderTotalWeight = rowOrders.OrderTotalWeight
        rowOrders.OrderTotalCost = rowOrders.OrderTotalCost

        ' Get from Table
        GetOrderTotalItemOrdered(rowOrders.OrderID)
        Me.m__OrderTotalItemOrderedPrevious = rowOrders.OrderTotalItemOrdered
        Me.m__OrderTotalItemPickedPrevious = rowOrders.OrderTotalItemPicked

        rowOrders.OrderTotalItemOrdered = rowOrders.OrderTotalItemOrdered
        rowOrders.OrderTotalItemPicked = rowOrders.OrderTotalItemPicked

        ' Get from Table
        GetOrderTotalItemPickedWeight(rowOrders.OrderID)
        Me.m__OrderTotalItemPickedWeightPrevious = rowOrders.OrderTotalItemPickedWeight

        rowOrders.OrderTotalItemPickedWeight = rowOrders.OrderTotalItemPickedWeight


        ' Get from Company to complete extended fields
        If (Not (rowOrders.IsCompanyIDNull())) Then
            Dim cmdCompany As ReadOnlyCommand
            Dim dbConnCompany As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
            cmdCompany = dbConnCompany.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
            ' The parameter is added only when the command carries none, so a command that
            ' already has @CompanyID is not given a second one. SetParameter then fills
            ' position 0.
            If (cmdCompany.IDbCommand.Parameters.Count = 0) Then
                cmdCompany.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
            End If
            cmdCompany.SetParameter(0, rowOrders("CompanyID"))
            Dim dbReadCompany As IDataReader = cmdCompany.FetchData
            ' An empty result is an error only for a non-zero key. CompanyID 0 with no Company
            ' row passes on. CompanyID 42 with no row closes the reader and connection, then
            ' throws CompanyForeignKeyNotFoundException.
            If (Not (cmdCompany.HasMoreRows)) Then
                ' no match found... the Company table may have been changed.  This is an error
                If (0 <> rowOrders.CompanyID) Then
                    dbReadCompany.Close()
                    Me.dsDefault.CloseConnection(dbConnCompany)
                    ' The message comes from the "inex" resource with the table name
                    ' substituted. The reader and connection are closed first so that the
                    ' throw does not leave them open.
                    Throw New CompanyForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Company"))
                End If
            End If
            ' Ordinal 0 is CompanyName, the only column the query selects.
            rowOrders("CompanyName") = dsDefault.Db.GetString(dbReadCompany, 0)
            dbReadCompany.Close()
            Me.dsDefault.CloseConnection(dbConnCompany)
        Else
            ' A null CompanyID still writes an empty string, so CompanyName never keeps a
            ' stale value from an earlier row.
            rowOrders("CompanyName") = ""
        End If


        ' Get from FreightCompany to complete extended fields
        If (Not (rowOrders.IsFreightCompanyIDNull())) Then
            Dim cmdFreightCompany As ReadOnlyCommand
            Dim dbConnFreightCompany As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
            cmdFreightCompany = dbConnFreightCompany.GetCommand("SELECT [FreightCompanyDescription] FROM [FreightCompany] (NOLOCK) WHERE [FreightCompanyID] = @FreightCompanyID ", False)
            If (cmdFreightCompany.IDbCommand.Parameters.Count = 0) Then
                cmdFreightCompany.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@FreightCompanyID", SqlDbType.Int))
            End If
            cmdFreightCompany.SetParameter(0, rowOrders("FreightCompanyID"))
            Dim dbReadFreightCompany As IDataReader = cmdFreightCompany.FetchData
            If (Not (cmdFreightCompany.HasMoreRows)) Then
                ' no match found... the FreightCompany table may have been changed.  This is an error
                If (0 <> rowOrders.FreightCompanyID) Then
                    dbReadFreightCompany.Close()
                    Me.dsDefault.CloseConnection(dbConnFreightCompany)
                    Throw New FreightCompanyForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "FreightCompany"))
                End If
            End If
            rowOrders("FreightCompanyDescription") = dsDefault.Db.GetString(dbReadFreightCompany, 0)
            dbReadFreightCompany.Close()
            Me.dsDefault.CloseConnection(dbConnFreightCompany)
        Else
            rowOrders("FreightCompanyDescription") = ""
        End If


        ' Get from OrdersLocation to complete extended fields
        If (Not (rowOrders.IsOrdersLocationIDNull())) Then
            Dim cmdOrdersLocation As ReadOnlyCommand
            Dim dbConnOrdersLocation As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
            cmdOrdersLocation = dbConnOrdersLocation.GetCommand("SELECT [OrdersLocationDescription] FROM [OrdersLocation] (NOLOCK) WHERE [OrdersLocationID] = @OrdersLocationID ", False)
            If (cmdOrdersLocation.IDbCommand.Parameters.Count = 0) Then
                cmdOrdersLocation.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrdersLocationID", SqlDbType.Int))
            End If
            cmdOrdersLocation.SetParameter(0, rowOrders("OrdersLocationID"))
            Dim dbReadOrdersLocation As IDataReader = cmdOrdersLocation.FetchData
            If (Not (cmdOrdersLocation.HasMoreRows)) Then
                ' no match found... the OrdersLocation table may have been changed.  This is an error
                If (0 <> rowOrders.OrdersLocationID) Then
                    dbReadOrdersLocation.Close()
                    Me.dsDefault.CloseConnection(dbConnOrdersLocation)
                    Throw New OrdersLocationForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "OrdersLocation"))
                End If
            End If
            rowOrders("OrdersLocationDescription") = dsDefault.Db.GetString(dbReadOrdersLocation, 0)
            dbReadOrdersLocation.Close()
            Me.dsDefault.CloseConnection(dbConnOrdersLocation)
        Else
            rowOrders("OrdersLocationDescription") = ""
        End If


        ' Get from CreditReason to complete extended fields
        If (Not (rowOrders.IsCreditReasonIDNull())) Then
            Dim cmdCreditReason As ReadOnlyCommand
            Dim dbConnCreditReason As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
            cmdCreditReason = dbConnCreditReason.GetCommand("SELECT [CreditReasonDescription] FROM [CreditReason] (NOLOCK) WHERE [CreditReasonID] = @CreditReasonID ", False)
            If (cmdCreditReason.IDbCommand.Parameters.Count = 0) Then
                cmdCreditReason.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CreditReasonID", SqlDbType.Int))
            End If
            cmdCreditReason.SetParameter(0, rowOrders("CreditReasonID"))
            Dim dbReadCreditReason As IDataReader = cmdCreditReason.FetchData
            If (Not (cmdCreditReason.HasMoreRows)) Then
                ' no match found... the CreditReason table may have been changed.  This is an error
                If (0 <> rowOrders.CreditReasonID) Then
                    dbReadCreditReason.Close()
                    Me.dsDefault.CloseConnection(dbConnCreditReason)
                    Throw New CreditReasonForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "CreditReason"))
                End If
            End If
            rowOrders("CreditReasonDescription") = dsDefault.Db.GetString(dbReadCreditReason, 0)
            dbReadCreditReason.Close()
            Me.dsDefault.CloseConnection(dbConnCreditReason)
        Else
            rowOrders("CreditReasonDescription") = ""
        End If


        ' Get from Orders to complete extended fields
        If ((Not (rowOrders.IsOrderTotalCostNull())) AndAlso (Not (rowOrders.IsOrderDiscountNull()))) Then
            m_OrderTotalCostWithDiscount = Decimal.Subtract(rowOrders.OrderTotalCost, rowOrders.OrderDiscount)
        End If

    End Sub


    ''' <summary>
    ''' Verifies that the staff the order points at exist in Employee. EmployeeID is checked
    ''' with no null test, so a missing employee throws for any value, including 0. SalesRepID
    ''' is checked only when non-null and is exempt when 0. Each check uses its own read-only
    ''' connection and closes it before returning or throwing.
    ''' </summary>
    Private Sub CheckIntegrityErrorsOrders()


        ' Verify Parent and Constraints
        Dim cmdEmployee As ReadOnlyCommand
        Dim dbConnEmployee As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
        cmdEmployee = dbConnEmployee.GetCommand("SELECT [EmployeeID] FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)
        If (cmdEmployee.IDbCommand.Parameters.Count = 0) Then
            cmdEmployee.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        End If
        ' EmployeeID is bound with no null check, unlike the optional keys elsewhere.
        cmdEmployee.SetParameter(0, rowOrders("EmployeeID"))
        Dim dbReadEmployee As IDataReader = cmdEmployee.FetchData
        ' No row means no matching employee. The reader and connection are closed before the
        ' exception is raised.
        If (Not (cmdEmployee.HasMoreRows)) Then
            ' no parent found... the Employee table may have been changed.  This is an error
            dbReadEmployee.Close()
            Me.dsDefault.CloseConnection(dbConnEmployee)
            Throw New EmployeeForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Employee"))
        End If
        dbReadEmployee.Close()
        Me.dsDefault.CloseConnection(dbConnEmployee)

        ' Verify Parent and Constraints
        If (Not (rowOrders.IsSalesRepIDNull())) Then
            Dim cmdEmployeeSalesRep As ReadOnlyCommand
            Dim dbConnEmployeeSalesRep As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection
            ' Sales reps are rows of the same Employee table, read under the alias SalesRepID.
            ' A failure therefore raises the same EmployeeForeignKeyNotFoundException as the
            ' employee check.
            cmdEmployeeSalesRep = dbConnEmployeeSalesRep.GetCommand("SELECT [EmployeeID] AS SalesRepID FROM [Employee] (NOLOCK) WHERE [EmployeeID] = @SalesRepID ", False)
            If (cmdEmployeeSalesRep.IDbCommand.Parameters.Count = 0) Then
                cmdEmployeeSalesRep.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@SalesRepID", SqlDbType.Int))
            End If
            cmdEmployeeSalesRep.SetParameter(0, rowOrders("SalesRepID"))
            Dim dbReadEmployeeSalesRep As IDataReader = cmdEmployeeSalesRep.FetchData
            If (Not (cmdEmployeeSalesRep.HasMoreRows)) Then
                ' no parent found... the Employee table may have been changed.  This is an error
                If (0 <> rowOrders.SalesRepID) Then
                    dbReadEmployeeSalesRep.Close()
                    Me.dsDefault.CloseConnection(dbConnEmployeeSalesRep)
                    Throw New EmployeeForeignKeyNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), "Employee"))
                End If
            End If
            dbReadEmployeeSalesRep.Close()
            Me.dsDefault.CloseConnection(dbConnEmployeeSalesRep)
        End If

        Throw New RALBETO.OrdersDataAdapter.ForeignKeyNotFoundException(resourceManager.GetString("refinterror"))
    End Sub


    ''' <summary>
    ''' Loads one order by OrderID with a NOLOCK read. The select list fixes the reader ordinals
    ''' 0 to 28 that the assignments below rely on, so adding or reordering a column means
    ''' renumbering every Get call after it. On a hit it fills the row, then runs LoadOrders in
    ''' Select mode.
    ''' </summary>
    Private Sub GetByPrimaryKey()
        Dim cmdOrders As ReadOnlyCommand
        Dim dbConnOrders As ReadOnlyConnection = Me.dsDefault.GetReadOnlyConnection

        ' Command Select for Table [Orders]
        cmdOrders = dbConnOrders.GetCommand("SELECT [OrderID], [OrderDiscount], [OrderNote], [OrderDelivery], [OrderExported], [OrderReady], [OrderPrinted], [OrderSlip], [OrderLocked], [OrderHalfPackaged], [OrderPackaged], [OrderPickup], [CreditInvoiceNum], [CreditNote], [OrderNo], [OrderedDate], [OrderInstructions], [OrderCartonCount], [OrderHookCount], [OrderCheckoutDate], [OrderAccountID], [OrderInactive], [OrderLockDateTime], [EmployeeID], [SalesRepID] AS SalesRepID, [CompanyID], [OrdersLocationID], [CreditReasonID], [FreightCompanyID] FROM [Orders] (NOLOCK) WHERE [OrderID] = @OrderID " & "", False)

        If (cmdOrders.IDbCommand.Parameters.Count = 0) Then
            cmdOrders.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
        End If
        ' The key comes from rowOrders itself, so OrderID must already be set in the row
        ' before this method is called.
        cmdOrders.SetParameter(0, rowOrders("OrderID"))
        Dim dbReadOrders As IDataReader = cmdOrders.FetchData

        If (cmdOrders.HasMoreRows) Then
            ' Lets the caller tell a hit from a miss without inspecting the row.
            RcdFound14 = 1

            ' Get values from first table
            rowOrders("OrderID") = dsDefault.Db.GetInt32(dbReadOrders, 0)
            rowOrders("OrderDiscount") = dsDefault.Db.GetDecimal(dbReadOrders, 1)
            rowOrders("OrderNote") = dsDefault.Db.GetString(dbReadOrders, 2)
            rowOrders("OrderDelivery") = dsDefault.Db.GetBoolean(dbReadOrders, 3)
            rowOrders("OrderExported") = dsDefault.Db.GetBoolean(dbReadOrders, 4)
            rowOrders("OrderReady") = dsDefault.Db.GetBoolean(dbReadOrders, 5)
            rowOrders("OrderPrinted") = dsDefault.Db.GetBoolean(dbReadOrders, 6)
            rowOrders("OrderSlip") = dsDefault.Db.GetBoolean(dbReadOrders, 7)
            rowOrders("OrderLocked") = dsDefault.Db.GetBoolean(dbReadOrders, 8)
            rowOrders("OrderHalfPackaged") = dsDefault.Db.GetBoolean(dbReadOrders, 9)
            rowOrders("OrderPackaged") = dsDefault.Db.GetBoolean(dbReadOrders, 10)
            rowOrders("OrderPickup") = dsDefault.Db.GetBoolean(dbReadOrders, 11)
            rowOrders("CreditInvoiceNum") = dsDefault.Db.GetString(dbReadOrders, 12)
            rowOrders("CreditNote") = dsDefault.Db.GetString(dbReadOrders, 13)
            rowOrders("OrderNo") = dsDefault.Db.GetString(dbReadOrders, 14)
            rowOrders("OrderedDate") = dsDefault.Db.GetDateTime(dbReadOrders, 15)
            rowOrders("OrderInstructions") = dsDefault.Db.GetString(dbReadOrders, 16)
            rowOrders("OrderCartonCount") = dsDefault.Db.GetInt32(dbReadOrders, 17)
            rowOrders("OrderHookCount") = dsDefault.Db.GetInt32(dbReadOrders, 18)
            rowOrders("OrderCheckoutDate") = dsDefault.Db.GetDateTime(dbReadOrders, 19)
            rowOrders("OrderAccountID") = dsDefault.Db.GetString(dbReadOrders, 20)
            rowOrders("OrderInactive") = dsDefault.Db.GetBoolean(dbReadOrders, 21)
            rowOrders("OrderLockDateTime") = dsDefault.Db.GetDateTime(dbReadOrders, 22)
            rowOrders("EmployeeID") = dsDefault.Db.GetInt32(dbReadOrders, 23)
            rowOrders("SalesRepID") = dsDefault.Db.GetInt32(dbReadOrders, 24)
            rowOrders("CompanyID") = dsDefault.Db.GetInt32(dbReadOrders, 25)
            rowOrders("OrdersLocationID") = dsDefault.Db.GetInt32(dbReadOrders, 26)
            rowOrders("CreditReasonID") = dsDefault.Db.GetInt32(dbReadOrders, 27)
            rowOrders("FreightCompanyID") = dsDefault.Db.GetInt32(dbReadOrders, 28)
            ' The current mode is saved, Select is forced for LoadOrders, and the saved mode
            ' is restored afterwards, so the caller's Insert or Update mode survives the load.
            sMode14 = Gx_mode
            Gx_mode = StatementType.Select

            LoadOrders()
            Gx_mode = sMode14

        Else
            ' On a miss the row keeps whatever it held before; only the flag records that
            ' nothing was found.
            RcdFound14 = 0
        End If
        ' The reader and connection are closed on both the found and not-found paths.
        dbReadOrders.Close()
        Me.dsDefault.CloseConnection(dbConnOrders)
    End Sub

#End Region 'Generated Code

#Region "Optimistic Concurrency Control"

    ''' <summary>
    ''' Guards an update or delete against edits made since the row was read. It re-reads the
    ''' row on the read-write connection with UPDLOCK, which in SQL Server holds an update lock
    ''' until the surrounding transaction ends. It then compares every column with its Original
    ''' value. A lock report, a missing row or any difference throws; otherwise it returns
    ''' quietly. Inserts skip the check because there is no stored row to compare.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyOrders()
        If (Gx_mode <> StatementType.Insert) Then
            Dim cmdOrders As ReadWriteCommand
            cmdOrders = connDefault.GetCommand("SELECT [OrderID], [OrderDiscount], [OrderNote], [OrderDelivery], [OrderExported], [OrderReady], [OrderPrinted], [OrderSlip], [OrderLocked], [OrderHalfPackaged], [OrderPackaged], [OrderPickup], [CreditInvoiceNum], [CreditNote], [OrderNo], [OrderedDate], [OrderInstructions], [OrderCartonCount], [OrderHookCount], [OrderCheckoutDate], [OrderAccountID], [OrderInactive], [OrderLockDateTime], [EmployeeID], [SalesRepID] AS SalesRepID, [CompanyID], [OrdersLocationID], [CreditReasonID], [FreightCompanyID] FROM [Orders] (UPDLOCK) WHERE [OrderID] = @OrderID " & "", False)

            If (cmdOrders.IDbCommand.Parameters.Count = 0) Then
                cmdOrders.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
            End If
            ' The same OrderID key as GetByPrimaryKey, read from rowOrders.
            cmdOrders.SetParameter(0, rowOrders("OrderID"))
            Dim dbReadOrders As IDataReader = cmdOrders.FetchData
            ' If the command reports the row as locked, the reader is closed and
            ' OrdersDataLockedException is thrown with the "lock" message before any
            ' comparison is made.
            If (cmdOrders.Locked) Then
                dbReadOrders.Close()
                Throw New OrdersDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), "Orders"))
            End If

            'Re-Generated Condition Value
            _Condition = False

            ' Conditions for DataFields [OrderDiscount] to [OrderReady]
            If ((Not (cmdOrders.HasMoreRows)) OrElse
                (Not (m__OrderDiscountOriginal.Equals((dsDefault.Db.GetDecimal(dbReadOrders, 1))))) OrElse
                (Not (Deklarit.Utils.StringUtil.ObjectStringEquals(m__OrderNoteOriginal, (dsDefault.Db.GetString(dbReadOrders, 2))))) OrElse
                (Not (m__OrderDeliveryOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 3))))) OrElse
                (Not (m__OrderExportedOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 4))))) OrElse
                (Not (m__OrderReadyOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 5)))))) Then
                _Condition = True
            End If
            ' Conditions for DataFields [OrderPrinted] to [OrderPackaged]
            If (_Condition OrElse
                (Not (m__OrderPrintedOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 6))))) OrElse
                (Not (m__OrderSlipOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 7))))) OrElse
                (Not (m__OrderLockedOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 8))))) OrElse
                (Not (m__OrderHalfPackagedOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 9))))) OrElse
                (Not (m__OrderPackagedOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 10)))))) Then
                _Condition = True
            End If
            ' Conditions for DataFields [OrderPickup] to [OrderedDate]
            If (_Condition OrElse
                (Not (m__OrderPickupOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 11))))) OrElse
                (Not (Deklarit.Utils.StringUtil.ObjectStringEquals(m__CreditInvoiceNumOriginal, (dsDefault.Db.GetString(dbReadOrders, 12))))) OrElse
                (Not (Deklarit.Utils.StringUtil.ObjectStringEquals(m__CreditNoteOriginal, (dsDefault.Db.GetString(dbReadOrders, 13))))) OrElse
                (Not (Deklarit.Utils.StringUtil.ObjectStringEquals(m__OrderNoOriginal, (dsDefault.Db.GetString(dbReadOrders, 14))))) OrElse
                (Not (Deklarit.Utils.DateTimeUtil.ObjectDateTimeEquals(m__OrderedDateOriginal, (dsDefault.Db.GetDateTime(dbReadOrders, 15)))))) Then
                _Condition = True
            End If
            ' Conditions for DataFields [OrderInstructions] to [OrderAccountID]
            If (_Condition OrElse
                (Not (Deklarit.Utils.StringUtil.ObjectStringEquals(m__OrderInstructionsOriginal, (dsDefault.Db.GetString(dbReadOrders, 16))))) OrElse
                (Not (m__OrderCartonCountOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 17))))) OrElse
                (Not (m__OrderHookCountOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 18))))) OrElse
                (Not (Deklarit.Utils.DateTimeUtil.ObjectDateTimeEquals(m__OrderCheckoutDateOriginal, (dsDefault.Db.GetDateTime(dbReadOrders, 19))))) OrElse
                (Not (Deklarit.Utils.StringUtil.ObjectStringEquals(m__OrderAccountIDOriginal, (dsDefault.Db.GetString(dbReadOrders, 20)))))) Then
                _Condition = True
            End If
            ' Conditions for DataFields [OrderInactive] to [CompanyID]
            If (_Condition OrElse
                (Not (m__OrderInactiveOriginal.Equals((dsDefault.Db.GetBoolean(dbReadOrders, 21))))) OrElse
                (Not (Deklarit.Utils.DateTimeUtil.ObjectDateTimeEquals(m__OrderLockDateTimeOriginal, (dsDefault.Db.GetDateTime(dbReadOrders, 22))))) OrElse
                (Not (m__EmployeeIDOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 23))))) OrElse
                (Not (m__SalesRepIDOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 24))))) OrElse
                (Not (m__CompanyIDOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 25)))))) Then
                _Condition = True
            End If
            ' Conditions for DataFields [OrdersLocationID] to [FreightCompanyID]
            If (_Condition OrElse
                (Not (m__OrdersLocationIDOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 26))))) OrElse
                (Not (m__CreditReasonIDOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 27))))) OrElse
                (Not (m__FreightCompanyIDOriginal.Equals((dsDefault.Db.GetInt32(dbReadOrders, 28)))))) Then
                ' Only the reader is closed; connDefault belongs to the adapter and stays open
                ' for the write that follows.
                dbReadOrders.Close()
                Throw New OrdersDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), "Orders"))
            End If
            ' On a match the reader is closed and the method returns. Inside a transaction,
            ' the UPDLOCK taken by the read remains until that transaction ends.
            dbReadOrders.Close()

        End If
    End Sub


#End Region ' Optimistic Concurrency Control

End Class
