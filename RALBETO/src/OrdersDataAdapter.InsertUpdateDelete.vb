Imports System.Data.SqlClient
Imports Deklarit.Data

Partial Public Class OrdersDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements IOrdersDataAdapter


	'  Insert procedure for Orders
	'  Table long name: Orders
	Private Sub InsertOrders()
           ' The table checks, the concurrency check and AfterConfirmOrders all run before the
           ' INSERT is built. If any of them throws, the procedure stops before the database is
           ' touched.
           CheckExtendedTableOrders()

           CheckOptimisticConcurrencyOrders()

           AfterConfirmOrders()
           ' The batch ends with SELECT SCOPE_IDENTITY(), so the same round trip returns the
           ' identity value generated for the new row. OrderID is absent from the column list
           ' because the database assigns it.
           Dim cmdOrders As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [Orders] ([OrderDiscount], [OrderNote], [OrderDelivery], [OrderExported], [OrderReady], [OrderPrinted], [OrderSlip], [OrderLocked], [OrderHalfPackaged], [OrderPackaged], [OrderPickup], [CreditInvoiceNum], [CreditNote], [OrderNo], [OrderedDate], [OrderInstructions], [OrderCartonCount], [OrderHookCount], [OrderCheckoutDate], [OrderAccountID], [OrderInactive], [OrderLockDateTime], [EmployeeID], [SalesRepID], [CompanyID], [OrdersLocationID], [CreditReasonID], [FreightCompanyID]) VALUES (@OrderDiscount, @OrderNote, @OrderDelivery, @OrderExported, @OrderReady, @OrderPrinted, @OrderSlip, @OrderLocked, @OrderHalfPackaged, @OrderPackaged, @OrderPickup, @CreditInvoiceNum, @CreditNote, @OrderNo, @OrderedDate, @OrderInstructions, @OrderCartonCount, @OrderHookCount, @OrderCheckoutDate, @OrderAccountID, @OrderInactive, @OrderLockDateTime, @EmployeeID, @SalesRepID, @CompanyID, @OrdersLocationID, @CreditReasonID, @FreightCompanyID); SELECT SCOPE_IDENTITY()", False)

           With cmdOrders
               ' Parameters are added only when the command has none. Their order matters because
               ' SetParameter addresses them by position: index 0 is @OrderDiscount and index 27
               ' is @FreightCompanyID.
               If .IDbCommand.Parameters.Count = 0 Then
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderDiscount", SqlDbType.Decimal))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderNote", SqlDbType.VarChar, 500))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderDelivery", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderExported", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderReady", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderPrinted", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderSlip", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderLocked", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderHalfPackaged", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderPackaged", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderPickup", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CreditInvoiceNum", SqlDbType.VarChar, 20))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CreditNote", SqlDbType.VarChar, 500))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderNo", SqlDbType.VarChar, 24))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderedDate", SqlDbType.DateTime))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderInstructions", SqlDbType.VarChar, 500))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderCartonCount", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderHookCount", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderCheckoutDate", SqlDbType.DateTime))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderAccountID", SqlDbType.VarChar, 50))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderInactive", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderLockDateTime", SqlDbType.DateTime))
                   .IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@SalesRepID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@FreightCompanyID", SqlDbType.Int))
               End If

               ' After the statement runs, foreign-key conflicts are examined through
               ' ForeignKeyError and handed to CheckIntegrityErrorsOrders rather than handled at
               ' this point.
               .ErrorMask = ErrorMask.ForeignKey


               ' Values are copied from rowOrders into positions 0 to 27, matching the order in
               ' which the parameters were added. If a column were bound at the wrong index, its
               ' value would go to the wrong parameter with no error raised here.
               .SetParameter(0, rowOrders("OrderDiscount"))
               .SetParameter(1, rowOrders("OrderNote"))
               .SetParameter(2, rowOrders("OrderDelivery"))
               .SetParameter(3, rowOrders("OrderExported"))
               .SetParameter(4, rowOrders("OrderReady"))
               .SetParameter(5, rowOrders("OrderPrinted"))
               .SetParameter(6, rowOrders("OrderSlip"))
               .SetParameter(7, rowOrders("OrderLocked"))
               .SetParameter(8, rowOrders("OrderHalfPackaged"))
               .SetParameter(9, rowOrders("OrderPackaged"))
               .SetParameter(10, rowOrders("OrderPickup"))
               .SetParameter(11, rowOrders("CreditInvoiceNum"))
               .SetParameter(12, rowOrders("CreditNote"))
               .SetParameter(13, rowOrders("OrderNo"))
               ' The three date columns, at indices 14, 18 and 21, go through
               ' SetParameterDateTimeObject. The other 25 values use plain SetParameter.
               .SetParameterDateTimeObject(14, rowOrders("OrderedDate"))
               .SetParameter(15, rowOrders("OrderInstructions"))
               .SetParameter(16, rowOrders("OrderCartonCount"))
               .SetParameter(17, rowOrders("OrderHookCount"))
               .SetParameterDateTimeObject(18, rowOrders("OrderCheckoutDate"))
               .SetParameter(19, rowOrders("OrderAccountID"))
               .SetParameter(20, rowOrders("OrderInactive"))
               .SetParameterDateTimeObject(21, rowOrders("OrderLockDateTime"))
               .SetParameter(22, rowOrders("EmployeeID"))
               .SetParameter(23, rowOrders("SalesRepID"))
               .SetParameter(24, rowOrders("CompanyID"))
               .SetParameter(25, rowOrders("OrdersLocationID"))
               .SetParameter(26, rowOrders("CreditReasonID"))
               .SetParameter(27, rowOrders("FreightCompanyID"))

               ' FetchData runs the INSERT batch and returns a reader whose first column carries
               ' the SCOPE_IDENTITY result.
               Dim dataReader As IDataReader = cmdOrders.FetchData()

               ' The new key is read only when there was neither a foreign-key error nor a
               ' duplicate key. SCOPE_IDENTITY returns numeric(38,0), so the value is read with
               ' GetDecimal and converted; for example, 1042D becomes 1042 in rowOrders.OrderID.
               If Not cmdOrders.ForeignKeyError And Not cmdOrders.DupKey Then
                   rowOrders.OrderID = Convert.ToInt32(dataReader.GetDecimal(0))
                   dataReader.Close()
               End If
               ' On a foreign-key conflict rowOrders.OrderID is not assigned, and
               ' CheckIntegrityErrorsOrders is called instead.
               If cmdOrders.ForeignKeyError Then
                   CheckIntegrityErrorsOrders()
               End If
           End With

           ' The event fires after the insert and its error checks. On success it carries the row
           ' with its database-generated OrderID, together with StatementType.Insert.
           OnOrdersUpdated(New OrdersEventArgs(rowOrders, StatementType.Insert))

           ' ProcessLevelOrders and EndLevelOrders run only after the key assignment above, so on
           ' success they see the new OrderID in rowOrders.
           ProcessLevelOrders()

           EndLevelOrders()
       End Sub

	'  Update procedure for Orders
	'  Table long name: Orders
	Private Sub UpdateOrders()
           ' Update runs the same check sequence as insert, in the same order, before its
           ' statement is built.
           CheckExtendedTableOrders()

		CheckOptimisticConcurrencyOrders()

		AfterConfirmOrders()

		' Every column except OrderID is overwritten from rowOrders. The target row is matched
		' by OrderID alone, so no other column value is compared in the WHERE clause.
		Dim cmdOrders As ReadWriteCommand = connDefault.GetCommand( "UPDATE [Orders] SET [OrderDiscount]=@OrderDiscount, [OrderNote]=@OrderNote, [OrderDelivery]=@OrderDelivery, [OrderExported]=@OrderExported, [OrderReady]=@OrderReady, [OrderPrinted]=@OrderPrinted, [OrderSlip]=@OrderSlip, [OrderLocked]=@OrderLocked, [OrderHalfPackaged]=@OrderHalfPackaged, [OrderPackaged]=@OrderPackaged, [OrderPickup]=@OrderPickup, [CreditInvoiceNum]=@CreditInvoiceNum, [CreditNote]=@CreditNote, [OrderNo]=@OrderNo, [OrderedDate]=@OrderedDate, [OrderInstructions]=@OrderInstructions, [OrderCartonCount]=@OrderCartonCount, [OrderHookCount]=@OrderHookCount, [OrderCheckoutDate]=@OrderCheckoutDate, [OrderAccountID]=@OrderAccountID, [OrderInactive]=@OrderInactive, [OrderLockDateTime]=@OrderLockDateTime, [EmployeeID]=@EmployeeID, [SalesRepID]=@SalesRepID, [CompanyID]=@CompanyID, [OrdersLocationID]=@OrdersLocationID, [CreditReasonID]=@CreditReasonID, [FreightCompanyID]=@FreightCompanyID  WHERE [OrderID] = @OrderID", False)

		With cmdOrders
               If .IDbCommand.Parameters.Count = 0 Then
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderDiscount", SqlDbType.Decimal))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderNote", SqlDbType.VarChar, 500))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderDelivery", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderExported", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderReady", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderPrinted", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderSlip", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderLocked", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderHalfPackaged", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderPackaged", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderPickup", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CreditInvoiceNum", SqlDbType.VarChar, 20))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CreditNote", SqlDbType.VarChar, 500))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderNo", SqlDbType.VarChar, 24))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderedDate", SqlDbType.DateTime))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderInstructions", SqlDbType.VarChar, 500))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderCartonCount", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderHookCount", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderCheckoutDate", SqlDbType.DateTime))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderAccountID", SqlDbType.VarChar, 50))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderInactive", SqlDbType.Bit))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderLockDateTime", SqlDbType.DateTime))
                   .IDbCommand.Parameters.Add(New SqlParameter("@EmployeeID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@SalesRepID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CompanyID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrdersLocationID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@CreditReasonID", SqlDbType.Int))
                   .IDbCommand.Parameters.Add(New SqlParameter("@FreightCompanyID", SqlDbType.Int))
                   ' @OrderID is added last, so it sits at index 28. The SET parameters keep the
                   ' same positions 0 to 27 as in InsertOrders, which lets the binding code below
                   ' mirror the insert exactly.
                   .IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
               End If

               .ErrorMask = ErrorMask.ForeignKey


               .SetParameter(0, rowOrders("OrderDiscount"))
               .SetParameter(1, rowOrders("OrderNote"))
               .SetParameter(2, rowOrders("OrderDelivery"))
               .SetParameter(3, rowOrders("OrderExported"))
               .SetParameter(4, rowOrders("OrderReady"))
               .SetParameter(5, rowOrders("OrderPrinted"))
               .SetParameter(6, rowOrders("OrderSlip"))
               .SetParameter(7, rowOrders("OrderLocked"))
               .SetParameter(8, rowOrders("OrderHalfPackaged"))
               .SetParameter(9, rowOrders("OrderPackaged"))
               .SetParameter(10, rowOrders("OrderPickup"))
               .SetParameter(11, rowOrders("CreditInvoiceNum"))
               .SetParameter(12, rowOrders("CreditNote"))
               .SetParameter(13, rowOrders("OrderNo"))
               .SetParameterDateTimeObject(14, rowOrders("OrderedDate"))
               .SetParameter(15, rowOrders("OrderInstructions"))
               .SetParameter(16, rowOrders("OrderCartonCount"))
               .SetParameter(17, rowOrders("OrderHookCount"))
               .SetParameterDateTimeObject(18, rowOrders("OrderCheckoutDate"))
               .SetParameter(19, rowOrders("OrderAccountID"))
               .SetParameter(20, rowOrders("OrderInactive"))
               .SetParameterDateTimeObject(21, rowOrders("OrderLockDateTime"))
               .SetParameter(22, rowOrders("EmployeeID"))
               .SetParameter(23, rowOrders("SalesRepID"))
               .SetParameter(24, rowOrders("CompanyID"))
               .SetParameter(25, rowOrders("OrdersLocationID"))
               .SetParameter(26, rowOrders("CreditReasonID"))
               .SetParameter(27, rowOrders("FreightCompanyID"))
               .SetParameter(28, rowOrders("OrderID"))
               ' ExecuteStmt runs the update without reading anything back, because the key does
               ' not change.
               .ExecuteStmt()

               ' As in InsertOrders, a foreign-key conflict on one of the referenced IDs is
               ' passed to CheckIntegrityErrorsOrders.
               If cmdOrders.ForeignKeyError Then
				CheckIntegrityErrorsOrders()
			End If

			' Here the event is raised inside the With block. It still follows the foreign-key
			' check and comes before ProcessLevelOrders, as in InsertOrders.
			OnOrdersUpdated(New OrdersEventArgs(rowOrders, StatementType.Update ))
           End With

		ProcessLevelOrders()

		EndLevelOrders()
	End Sub

	'  Delete procedure for Orders
	'  Table long name: Orders
	Private Sub  Delete()
		' The mode is set before any other call, so the concurrency check and the delete
		' controls that follow run under StatementType.Delete.
		Gx_mode = StatementType.Delete

		' Delete skips CheckExtendedTableOrders, which insert and update call; only the
		' concurrency check precedes the delete controls.
		CheckOptimisticConcurrencyOrders()

		' OnDeleteControlsOrders and the nested detail processing both run before the parent
		' DELETE is built. Otherwise the order row would be removed while detail rows might
		' still reference it.
		OnDeleteControlsOrders()

           'Delete child Orderss_details
           ProcessNestedLevelOrdersdetails()

           AfterConfirmOrders()

		' Only the key is needed, so the command has a single parameter at index 0.
		Dim cmdOrders As ReadWriteCommand = connDefault.GetCommand( "DELETE FROM [Orders]  WHERE [OrderID] = @OrderID", False)

		With cmdOrders
		    If .IDbCommand.Parameters.Count = 0  Then
			    .IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))

               End If
			' The same foreign-key mask is used as in insert and update, so any remaining
			' references to the order are reported through ForeignKeyError.
			.ErrorMask =  ErrorMask.ForeignKey


			.SetParameter(0, rowOrders("OrderID"))

               .ExecuteStmt()

               ' On delete, a foreign-key conflict goes to CheckDeleteErrorsOrders rather than to
               ' CheckIntegrityErrorsOrders as in insert and update.
               If cmdOrders.ForeignKeyError Then
                   CheckDeleteErrorsOrders()
               End If

               ' The event is raised before rowOrders.Delete(). In ADO.NET, once a row is deleted
               ' its current values can no longer be read, so handlers still see the row's data
               ' only because of this order.
               OnOrdersUpdated(New OrdersEventArgs(rowOrders, StatementType.Delete))

               ' Marks the DataSet row as deleted, or removes it if it was newly added, so that
               ' the in-memory data matches the database after the DELETE.
               rowOrders.Delete()
           End With

           ' Gx_mode is saved into sMode14, forced to StatementType.Delete for EndLevelOrders,
           ' and then restored. Because it was already set to Delete at the top, the saved value
           ' is whatever the calls in between left in it.
           sMode14 = Gx_mode
           Gx_mode = StatementType.Delete
		EndLevelOrders()
		Gx_mode = sMode14
	End Sub

End Class
