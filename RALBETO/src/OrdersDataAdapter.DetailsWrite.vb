Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports System.Resources


Partial Public Class OrdersDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter, IOrdersDataAdapter

#Region "InsertUpdateDelete Methods"

  Private Sub InsertOrdersdetails()
    ' The checks run before the statement is built, so an exception from any of them leaves the
    ' table unchanged.
    CheckExtendedTableOrdersdetails()
    CheckOptimisticConcurrencyOrdersdetails()
    AfterConfirmOrdersdetails()
    Dim cmOrdersdetailsInsert As ReadWriteCommand = connDefault.GetCommand("INSERT INTO [OrdersDetails] ([OrderID], [OrderItemWeight], [InPickingList], [OrderItemWeightBased], [OrderItemType], [ItemUnitPrice], [ItemQuantity], [OrderItemQuantity], [ProductPick], [PriceChangeReason], [OrderItemNote], [OrderDetailsID], [OrderItemPickInfo], [OrderItemStatusCode], [OrderItemReady], [ProductID]) VALUES (@OrderID, @OrderItemWeight, @InPickingList, @OrderItemWeightBased, @OrderItemType, @ItemUnitPrice, @ItemQuantity, @OrderItemQuantity, @ProductPick, @PriceChangeReason, @OrderItemNote, @OrderDetailsID, @OrderItemPickInfo, @OrderItemStatusCode, @OrderItemReady, @ProductID)", False)
    ' Parameters are added only while the command has none, so a command handed back with its
    ' parameters in place is reused as is. SetParameter below addresses them by position, so the
    ' add order and the index order must stay in step.
    If cmOrdersdetailsInsert.IDbCommand.Parameters.Count = 0 Then
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemWeight", SqlDbType.Decimal))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@InPickingList", SqlDbType.Bit))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemWeightBased", SqlDbType.Bit))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemType", SqlDbType.VarChar, 50))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ItemUnitPrice", SqlDbType.Decimal))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ItemQuantity", SqlDbType.Decimal))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemQuantity", SqlDbType.Decimal))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductPick", SqlDbType.Bit))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@PriceChangeReason", SqlDbType.VarChar, 500))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemNote", SqlDbType.VarChar, 2000))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderDetailsID", SqlDbType.Int))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemPickInfo", SqlDbType.VarChar, 50))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemStatusCode", SqlDbType.VarChar, 3))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemReady", SqlDbType.Bit))
      cmOrdersdetailsInsert.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
    End If
    ' Values are taken from the row by column name, in the same order as the VALUES list.
    cmOrdersdetailsInsert.SetParameter(0, rowOrdersDetails.item("OrderID"))
    cmOrdersdetailsInsert.SetParameter(1, rowOrdersDetails.item("OrderItemWeight"))
    cmOrdersdetailsInsert.SetParameter(2, rowOrdersDetails.item("InPickingList"))
    cmOrdersdetailsInsert.SetParameter(3, rowOrdersDetails.item("OrderItemWeightBased"))
    cmOrdersdetailsInsert.SetParameter(4, rowOrdersDetails.item("OrderItemType"))
    cmOrdersdetailsInsert.SetParameter(5, rowOrdersDetails.item("ItemUnitPrice"))
    cmOrdersdetailsInsert.SetParameter(6, rowOrdersDetails.item("ItemQuantity"))
    cmOrdersdetailsInsert.SetParameter(7, rowOrdersDetails.item("OrderItemQuantity"))
    cmOrdersdetailsInsert.SetParameter(8, rowOrdersDetails.item("ProductPick"))
    cmOrdersdetailsInsert.SetParameter(9, rowOrdersDetails.item("PriceChangeReason"))
    cmOrdersdetailsInsert.SetParameter(10, rowOrdersDetails.item("OrderItemNote"))
    cmOrdersdetailsInsert.SetParameter(11, rowOrdersDetails.item("OrderDetailsID"))
    cmOrdersdetailsInsert.SetParameter(12, rowOrdersDetails.item("OrderItemPickInfo"))
    cmOrdersdetailsInsert.SetParameter(13, rowOrdersDetails.item("OrderItemStatusCode"))
    cmOrdersdetailsInsert.SetParameter(14, rowOrdersDetails.item("OrderItemReady"))
    cmOrdersdetailsInsert.SetParameter(15, rowOrdersDetails.item("ProductID"))
    cmOrdersdetailsInsert.ExecuteStmt()
    ' A duplicate key is reported by the command through DupKey rather than thrown. Here it
    ' becomes OrdersDetailsDuplicateKeyException with the "noupdate" resource text, and the event
    ' and the EndLevel step are skipped.
    If cmOrdersdetailsInsert.DupKey Then
      Throw New OrdersDetailsDuplicateKeyException(resourceManager.GetString("noupdate"))
    End If
    'Fire OrdersDetailsUpdated event
    OnOrdersDetailsUpdated(New OrdersDetailsEventArgs(rowOrdersDetails, StatementType.Insert))
    EndLevelOrdersdetails()
  End Sub

  ''' <summary>
  ''' Runs the same three checks as the insert, before anything is written.
  ''' </summary>
  Private Sub UpdateOrdersdetails()
    CheckExtendedTableOrdersdetails()
    CheckOptimisticConcurrencyOrdersdetails()
    AfterConfirmOrdersdetails()
    ' OrderID and ProductID appear only in the WHERE clause. An update can change every other
    ' column, OrderDetailsID included, but never moves the line to another order or product.
    Dim cmOrdersdetailsUpdate As ReadWriteCommand = connDefault.GetCommand("UPDATE [OrdersDetails] SET [OrderItemWeight]=@OrderItemWeight, [InPickingList]=@InPickingList, [OrderItemWeightBased]=@OrderItemWeightBased, [OrderItemType]=@OrderItemType, [ItemUnitPrice]=@ItemUnitPrice, [ItemQuantity]=@ItemQuantity, [OrderItemQuantity]=@OrderItemQuantity, [ProductPick]=@ProductPick, [PriceChangeReason]=@PriceChangeReason, [OrderItemNote]=@OrderItemNote, [OrderDetailsID]=@OrderDetailsID, [OrderItemPickInfo]=@OrderItemPickInfo, [OrderItemStatusCode]=@OrderItemStatusCode, [OrderItemReady]=@OrderItemReady  WHERE [OrderID] = @OrderID AND [ProductID] = @ProductID", False)
    If cmOrdersdetailsUpdate.IDbCommand.Parameters.Count = 0 Then
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemWeight", SqlDbType.Decimal))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@InPickingList", SqlDbType.Bit))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemWeightBased", SqlDbType.Bit))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemType", SqlDbType.VarChar, 50))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ItemUnitPrice", SqlDbType.Decimal))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ItemQuantity", SqlDbType.Decimal))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemQuantity", SqlDbType.Decimal))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductPick", SqlDbType.Bit))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@PriceChangeReason", SqlDbType.VarChar, 500))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemNote", SqlDbType.VarChar, 2000))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderDetailsID", SqlDbType.Int))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemPickInfo", SqlDbType.VarChar, 50))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemStatusCode", SqlDbType.VarChar, 3))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderItemReady", SqlDbType.Bit))
      ' The two key parameters come last, matching positions 14 and 15 in the SetParameter calls.
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
      cmOrdersdetailsUpdate.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
    End If
    cmOrdersdetailsUpdate.SetParameter(0, rowOrdersDetails.item("OrderItemWeight"))
    cmOrdersdetailsUpdate.SetParameter(1, rowOrdersDetails.item("InPickingList"))
    cmOrdersdetailsUpdate.SetParameter(2, rowOrdersDetails.item("OrderItemWeightBased"))
    cmOrdersdetailsUpdate.SetParameter(3, rowOrdersDetails.item("OrderItemType"))
    cmOrdersdetailsUpdate.SetParameter(4, rowOrdersDetails.item("ItemUnitPrice"))
    cmOrdersdetailsUpdate.SetParameter(5, rowOrdersDetails.item("ItemQuantity"))
    cmOrdersdetailsUpdate.SetParameter(6, rowOrdersDetails.item("OrderItemQuantity"))
    cmOrdersdetailsUpdate.SetParameter(7, rowOrdersDetails.item("ProductPick"))
    cmOrdersdetailsUpdate.SetParameter(8, rowOrdersDetails.item("PriceChangeReason"))
    cmOrdersdetailsUpdate.SetParameter(9, rowOrdersDetails.item("OrderItemNote"))
    cmOrdersdetailsUpdate.SetParameter(10, rowOrdersDetails.item("OrderDetailsID"))
    cmOrdersdetailsUpdate.SetParameter(11, rowOrdersDetails.item("OrderItemPickInfo"))
    cmOrdersdetailsUpdate.SetParameter(12, rowOrdersDetails.item("OrderItemStatusCode"))
    cmOrdersdetailsUpdate.SetParameter(13, rowOrdersDetails.item("OrderItemReady"))
    cmOrdersdetailsUpdate.SetParameter(14, rowOrdersDetails.item("OrderID"))
    cmOrdersdetailsUpdate.SetParameter(15, rowOrdersDetails.item("ProductID"))
    cmOrdersdetailsUpdate.ExecuteStmt()
    'Fire OrdersDetailsUpdated event
    OnOrdersDetailsUpdated(New OrdersDetailsEventArgs(rowOrdersDetails, StatementType.Update))
    EndLevelOrdersdetails()
  End Sub

  Private Sub DeleteOrdersdetails()
    ' The mode is set before the calls below, so OnDeleteControlsOrdersdetails takes the Delete
    ' branch of every total and subtracts the line's previous values.
    Gx_mode = StatementType.Delete
    CheckOptimisticConcurrencyOrdersdetails()
    ' This runs while the row is still undeleted. It reads OrderItemWeightBased, quantities and
    ' prices from rowOrdersDetails, and ADO.NET no longer allows reading current values once
    ' Delete is called at the end.
    OnDeleteControlsOrdersdetails()
    AfterConfirmOrdersdetails()
    ' The line is identified by OrderID and ProductID alone.
    Dim cmOrdersdetailsDelete As ReadWriteCommand = connDefault.GetCommand("DELETE FROM [OrdersDetails]  WHERE [OrderID] = @OrderID AND [ProductID] = @ProductID", False)
    If cmOrdersdetailsDelete.IDbCommand.Parameters.Count = 0 Then
      cmOrdersdetailsDelete.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
      cmOrdersdetailsDelete.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
    End If
    cmOrdersdetailsDelete.ErrorMask = CType(2, ErrorMask)
    cmOrdersdetailsDelete.SetParameter(0, rowOrdersDetails.item("OrderID"))
    cmOrdersdetailsDelete.SetParameter(1, rowOrdersDetails.item("ProductID"))
    cmOrdersdetailsDelete.ExecuteStmt()
    'Fire OrdersDetailsUpdated event
    OnOrdersDetailsUpdated(New OrdersDetailsEventArgs(rowOrdersDetails, StatementType.Delete))
    ' The DataRow is marked deleted only after the database delete and the event, so event
    ' handlers still see the row's values.
    rowOrdersDetails.Delete()
    ' Gx_mode is saved, forced to Delete for EndLevelOrdersdetails and then restored, so after
    ' this step the mode is whatever it was before.
    sMode22 = Gx_mode
    Gx_mode = StatementType.Delete
    EndLevelOrdersdetails()
    Gx_mode = sMode22
  End Sub

  Private Sub OnDeleteControlsOrdersdetails()
    StandaloneModalOrdersdetails()
    Dim connSelect2 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
    ' Loads the product's type, packaging and company type IDs into fields and copies its display
    ' columns onto the line. The NOLOCK hint lets these reads go ahead without waiting on locks
    ' held by other transactions.
    Dim cmSelect2 As ReadOnlyCommand = connSelect2.GetCommand("SELECT [ProductTypeID], [ProductPackagingID], [CompanyTypeID], [ProductPLUCode], [ProductDescription], [ProductCost], [ProductTax], [CyhperType] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)
    If cmSelect2.IDbCommand.Parameters.Count = 0 Then cmSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductID", SqlDbType.Int))
    cmSelect2.SetParameter(0, rowOrdersDetails.item("ProductID"))
    Dim dataReaderSelect2 As IDataReader = cmSelect2.FetchData
    ' If no Product row matches, the three ID fields and their null flags keep whatever values
    ' they already held, and the lookups below act on those.
    If cmSelect2.HasMoreRows Then
      m_ProductTypeID = dsDefault.Db.GetInt32(dataReaderSelect2, 0, m__ProductTypeIDIsNull)
      m_ProductPackagingID = dsDefault.Db.GetInt32(dataReaderSelect2, 1, m__ProductPackagingIDIsNull)
      m_CompanyTypeID = dsDefault.Db.GetInt16(dataReaderSelect2, 2, m__CompanyTypeIDIsNull)
      rowOrdersDetails.item("ProductPLUCode") = dsDefault.Db.GetString(dataReaderSelect2, 3)
      rowOrdersDetails.item("ProductDescription") = dsDefault.Db.GetString(dataReaderSelect2, 4)
      rowOrdersDetails.item("ProductCost") = dsDefault.Db.GetDecimal(dataReaderSelect2, 5)
      rowOrdersDetails.item("ProductTax") = dsDefault.Db.GetBoolean(dataReaderSelect2, 6)
      rowOrdersDetails.item("CyhperType") = dsDefault.Db.GetString(dataReaderSelect2, 7)
    End If
    ' Each reader is closed before its connection is handed back, and each lookup opens its own
    ' read-only connection.
    dataReaderSelect2.Close()
    dsDefault.CloseConnection(connSelect2)
    ' A null ProductTypeID blanks ProductType. A present ID with no matching ProductType row
    ' leaves the column as it was. The packaging and company type lookups below follow the same
    ' rule.
    If Not m__ProductTypeIDIsNull Then
      Dim connSelect3 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
      Dim cmSelect3 As ReadOnlyCommand = connSelect3.GetCommand("SELECT [ProductType] FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
      If cmSelect3.IDbCommand.Parameters.Count = 0 Then cmSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductTypeID", SqlDbType.Int))
      cmSelect3.SetParameter(0, m_ProductTypeID)
      Dim dataReaderSelect3 As IDataReader = cmSelect3.FetchData
      If cmSelect3.HasMoreRows Then
        rowOrdersDetails.item("ProductType") = dsDefault.Db.GetString(dataReaderSelect3, 0)
      End If
      dataReaderSelect3.Close()
      dsDefault.CloseConnection(connSelect3)
    Else
      rowOrdersDetails.item("ProductType") = ""
    End If
    If Not m__ProductPackagingIDIsNull Then
      Dim connSelect4 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
      Dim cmSelect4 As ReadOnlyCommand = connSelect4.GetCommand("SELECT [ProductPackaging] FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)
      If cmSelect4.IDbCommand.Parameters.Count = 0 Then cmSelect4.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@ProductPackagingID", SqlDbType.Int))
      cmSelect4.SetParameter(0, m_ProductPackagingID)
      Dim dataReaderSelect4 As IDataReader = cmSelect4.FetchData
      If cmSelect4.HasMoreRows Then
        rowOrdersDetails.item("ProductPackaging") = dsDefault.Db.GetString(dataReaderSelect4, 0)
      End If
      dataReaderSelect4.Close()
      dsDefault.CloseConnection(connSelect4)
    Else
      rowOrdersDetails.item("ProductPackaging") = ""
    End If
    If Not m__CompanyTypeIDIsNull Then
      Dim connSelect1 As ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
      Dim cmSelect1 As ReadOnlyCommand = connSelect1.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
      If cmSelect1.IDbCommand.Parameters.Count = 0 Then cmSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@CompanyTypeID", SqlDbType.SmallInt))
      cmSelect1.SetParameter(0, m_CompanyTypeID)
      Dim dataReaderSelect1 As IDataReader = cmSelect1.FetchData
      If cmSelect1.HasMoreRows Then
        rowOrdersDetails.item("CompanyTypeDesc") = dsDefault.Db.GetString(dataReaderSelect1, 0)
      End If
      dataReaderSelect1.Close()
      dsDefault.CloseConnection(connSelect1)
    Else
      rowOrdersDetails.item("CompanyTypeDesc") = ""
    End If
    ' Each total is the previous total plus the line's current value minus its old value. For
    ' OrderTotalItemOrdered with a previous total of 10 and a line changed from 3 to 5, an update
    ' gives 10 + 5 - 3 = 12, an insert gives 10 + 5 = 15 and a delete gives 10 - 3 = 7.
    If Gx_mode = StatementType.Insert Then
      rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious + rowOrdersDetails.ItemQuantity)
    ElseIf Gx_mode = StatementType.Update Then
      rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious + rowOrdersDetails.ItemQuantity - m__ItemQuantityPrevious)
    ElseIf Gx_mode = StatementType.Delete Then
      rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious - m__ItemQuantityPrevious)
    End If
    ' CInt rounds the Decimal sum half to even. With a previous total of 20 and a line weight
    ' going from 1.0 to 3.5, the sum is 22.5, so 22 is stored here, while OrderTotalWeight below
    ' keeps 22.5.
    If Gx_mode = StatementType.Insert Then
      rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious + rowOrdersDetails.OrderItemWeight)
    ElseIf Gx_mode = StatementType.Update Then
      rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious + rowOrdersDetails.OrderItemWeight - m__OrderItemWeightPrevious)
    ElseIf Gx_mode = StatementType.Delete Then
      rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious - m__OrderItemWeightPrevious)
    End If
    ' OrderTotalWeight is Decimal, so it carries the exact sum with no rounding.
    If Gx_mode = StatementType.Insert Then
      rowOrders.OrderTotalWeight = m__OrderTotalWeightPrevious + rowOrdersDetails.OrderItemWeight
    ElseIf Gx_mode = StatementType.Update Then
      rowOrders.OrderTotalWeight = m__OrderTotalWeightPrevious + rowOrdersDetails.OrderItemWeight - m__OrderItemWeightPrevious
    ElseIf Gx_mode = StatementType.Delete Then
      rowOrders.OrderTotalWeight = m__OrderTotalWeightPrevious - m__OrderItemWeightPrevious
    End If
    ' Weight-based lines are valued by weight and other lines by picked quantity
    ' (OrderItemQuantity, not ItemQuantity). ProductCost here is the value loaded from Product
    ' above when a row was found.
    If Not rowOrdersDetails.OrderItemWeightBased Then
      m_ItemtotalCost = rowOrdersDetails.OrderItemQuantity * rowOrdersDetails.ProductCost
    Else
      m_ItemtotalCost = rowOrdersDetails.OrderItemWeight * rowOrdersDetails.ProductCost
    End If
    ' A weight-based line with weight 2.5 at unit price 4.00 gives 10.00. Otherwise, quantity 3 at
    ' 4.00 gives 12.00.
    If Not rowOrdersDetails.OrderItemWeightBased Then
      m_ItemTotalPrice = rowOrdersDetails.OrderItemQuantity * rowOrdersDetails.ItemUnitPrice
    Else
      m_ItemTotalPrice = rowOrdersDetails.OrderItemWeight * rowOrdersDetails.ItemUnitPrice
    End If
    ' OrderTotalCost is adjusted by the line's price total m_ItemTotalPrice. On delete only
    ' m__ItemTotalPricePrevious is subtracted, for example 100.00 - 12.50 = 87.50, and the newly
    ' computed price is not used.
    If Gx_mode = StatementType.Insert Then
      rowOrders.OrderTotalCost = m__OrderTotalCostPrevious + m_ItemTotalPrice
    ElseIf Gx_mode = StatementType.Update Then
      rowOrders.OrderTotalCost = m__OrderTotalCostPrevious + m_ItemTotalPrice - m__ItemTotalPricePrevious
    ElseIf Gx_mode = StatementType.Delete Then
      rowOrders.OrderTotalCost = m__OrderTotalCostPrevious - m__ItemTotalPricePrevious
    End If
    ' The picked count follows OrderItemQuantity, while the ordered count above follows
    ' ItemQuantity. Both are rounded by CInt like the picked weight.
    If Gx_mode = StatementType.Insert Then
      rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious + rowOrdersDetails.OrderItemQuantity)
    ElseIf Gx_mode = StatementType.Update Then
      rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious + rowOrdersDetails.OrderItemQuantity - m__OrderItemQuantityPrevious)
    ElseIf Gx_mode = StatementType.Delete Then
      rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious - m__OrderItemQuantityPrevious)
    End If
  End Sub

  Private Sub EndLevelOrdersdetails()
    If Gx_mode = StatementType.Insert Then
    Else
    End If
  End Sub

#End Region

#Region "ScanNext Methods"
  ''' <summary>
  ''' Opens a reader over every line of the order named by rowOrdersDetails.OrderID, sorted by
  ''' ProductID, and loads the first row. The reader and its connection stay open in fields for
  ''' ScanNextOrdersdetails and SkipNextOrdersdetails.
  ''' </summary>
  Private Sub ScanStartOrdersdetails()
    connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
    ' The inner joins drop lines whose product has no matching ProductType or ProductPackaging
    ' row. The left join keeps lines with no CompanyType and gives them a null CompanyTypeDesc.
    cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand("SELECT T2.[ProductTypeID], T2.[ProductPackagingID], T2.[CompanyTypeID], T1.[OrderID], T1.[OrderItemWeight], T1.[InPickingList], T2.[ProductPLUCode], T2.[ProductDescription], T5.[CompanyTypeDesc], T3.[ProductType], T4.[ProductPackaging], T2.[ProductCost], T2.[ProductTax], T1.[OrderItemWeightBased], T1.[OrderItemType], T1.[ItemUnitPrice], T1.[ItemQuantity], T1.[OrderItemQuantity], T1.[ProductPick], T1.[PriceChangeReason], T1.[OrderItemNote], T1.[OrderDetailsID], T1.[OrderItemPickInfo], T1.[OrderItemStatusCode], T1.[OrderItemReady], T1.[ProductID], T2.[CyhperType] FROM (((([OrdersDetails] T1 (NOLOCK) INNER JOIN [Product] T2 (NOLOCK) ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [ProductType] T3 (NOLOCK) ON T3.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 (NOLOCK) ON T4.[ProductPackagingID] = T2.[ProductPackagingID]) LEFT JOIN [CompanyType] T5 (NOLOCK) ON T5.[CompanyTypeID] = T2.[CompanyTypeID]) WHERE T1.[OrderID] = @OrderID ORDER BY T1.[OrderID], T1.[ProductID] ", False)
    If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
    cmOrdersDetailsSelect2.SetParameter(0, rowOrdersDetails.item("OrderID"))
    OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData
    ' RcdFound22 is cleared before each load, so its value from an earlier step is never carried
    ' over.
    RcdFound22 = 0
    ScanLoadOrdersdetails()
  End Sub
  Private Sub ScanNextOrdersdetails()
    ' Read advances to the next row and its result is stored in HasMoreRows, so callers see false
    ' once the order's last line has been passed.
    cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
    RcdFound22 = 0
    ScanLoadOrdersdetails()
  End Sub
  ''' <summary>
  ''' Advances like ScanNextOrdersdetails but loads nothing. RcdFound22 becomes 1 only when a row
  ''' was reached.
  ''' </summary>
  Private Sub SkipNextOrdersdetails()
    cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
    RcdFound22 = 0
    If cmOrdersDetailsSelect2.HasMoreRows Then
      RcdFound22 = 1
    End If
  End Sub
#End Region
End Class
