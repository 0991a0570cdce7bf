#Region "Using directives"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.ComponentModel.Design
Imports System.Globalization
Imports System.Resources
Imports System.Xml.Xsl
Imports System.Security.Cryptography

Imports Deklarit.Utils
Imports Deklarit.Data

Imports RALBETO.Config

#End Region

Partial Public Class OrdersDataAdapter
  Inherits System.MarshalByRefObject

#Region "Buffers and private variables"

#End Region
  

#Region "Standalone ExtendedTable : OrdersDetails"

    ''' <summary>
    ''' Must run before the other methods, because it sets Gx_mode, the previous values and the
    ''' concurrency snapshots they all read. For rows that already existed, values come from the
    ''' Original version, so totals remove the old contribution and the concurrency check compares
    ''' against what was loaded. Added rows have no Original version in ADO.NET, so their current
    ''' values serve as the snapshot.
    ''' </summary>
    Private Sub ReadRowOrdersdetails() 

      Gx_mode = Mode.FromRowState(rowOrdersDetails.RowState )
      If Not(rowOrdersDetails.RowState = DataRowState.Added) Then
        ' Example: a line originally stored with OrderItemQuantity 5 and now edited to 8 gives a
        ' previous value of 5, so the Update branch adds 3 to the picked total.
        m__OrderItemQuantityPrevious = CDec(rowOrdersDetails("OrderItemQuantity", DataRowVersion.Original))
        m__OrderItemWeightPrevious = CDec(rowOrdersDetails("OrderItemWeight", DataRowVersion.Original))
        m__ItemTotalPricePrevious = CDec(rowOrdersDetails("ItemTotalPrice", DataRowVersion.Original))
        m__ItemQuantityPrevious = CDec(rowOrdersDetails("ItemQuantity", DataRowVersion.Original))
        m__OrderItemWeightOriginal = rowOrdersDetails("OrderItemWeight", DataRowVersion.Original)
        m__InPickingListOriginal = rowOrdersDetails("InPickingList", DataRowVersion.Original)
        m__OrderItemWeightBasedOriginal = rowOrdersDetails("OrderItemWeightBased", DataRowVersion.Original)
        m__OrderItemTypeOriginal = rowOrdersDetails("OrderItemType", DataRowVersion.Original)
        m__ItemUnitPriceOriginal = rowOrdersDetails("ItemUnitPrice", DataRowVersion.Original)
        m__ItemQuantityOriginal = rowOrdersDetails("ItemQuantity", DataRowVersion.Original)
        m__OrderItemQuantityOriginal = rowOrdersDetails("OrderItemQuantity", DataRowVersion.Original)
        m__ProductPickOriginal = rowOrdersDetails("ProductPick", DataRowVersion.Original)
        m__PriceChangeReasonOriginal = rowOrdersDetails("PriceChangeReason", DataRowVersion.Original)
        m__OrderItemNoteOriginal = rowOrdersDetails("OrderItemNote", DataRowVersion.Original)
        m__OrderDetailsIDOriginal = rowOrdersDetails("OrderDetailsID", DataRowVersion.Original)
        m__OrderItemPickInfoOriginal = rowOrdersDetails("OrderItemPickInfo", DataRowVersion.Original)
        m__OrderItemStatusCodeOriginal = rowOrdersDetails("OrderItemStatusCode", DataRowVersion.Original)
        m__OrderItemReadyOriginal = rowOrdersDetails("OrderItemReady", DataRowVersion.Original)
      Else
        m__OrderItemQuantityPrevious = 0
        m__OrderItemWeightPrevious = 0
        m__ItemQuantityPrevious = 0
        m__OrderItemWeightOriginal = rowOrdersDetails("OrderItemWeight")
        m__InPickingListOriginal = rowOrdersDetails("InPickingList")
        m__OrderItemWeightBasedOriginal = rowOrdersDetails("OrderItemWeightBased")
        m__OrderItemTypeOriginal = rowOrdersDetails("OrderItemType")
        m__ItemUnitPriceOriginal = rowOrdersDetails("ItemUnitPrice")
        m__ItemQuantityOriginal = rowOrdersDetails("ItemQuantity")
        m__OrderItemQuantityOriginal = rowOrdersDetails("OrderItemQuantity")
        m__ProductPickOriginal = rowOrdersDetails("ProductPick")
        m__PriceChangeReasonOriginal = rowOrdersDetails("PriceChangeReason")
        m__OrderItemNoteOriginal = rowOrdersDetails("OrderItemNote")
        m__OrderDetailsIDOriginal = rowOrdersDetails("OrderDetailsID")
        m__OrderItemPickInfoOriginal = rowOrdersDetails("OrderItemPickInfo")
        m__OrderItemStatusCodeOriginal = rowOrdersDetails("OrderItemStatusCode")
        m__OrderItemReadyOriginal = rowOrdersDetails("OrderItemReady")
      End If
      ' A Deleted DataRow cannot return its current values. The row is therefore swapped for a
      ' copy of its original values, so later reads such as rowOrdersDetails.ItemQuantity still
      ' work and equal the stored values.
      _Gxremove89 = rowOrdersDetails.RowState = DataRowState.Deleted
      If _Gxremove89 Then
        rowOrdersDetails = CType(DataSetUtil.CloneOriginalDataRow(rowOrdersDetails), OrdersDataSet.OrdersDetailsRow)
      End If
    End Sub 
    ''' <summary>
    ''' Stores the order's cost minus its discount only when both are non-null; otherwise the field
    ''' keeps whatever it held before. Example: OrderTotalCost 120.00 with OrderDiscount 20.00 gives
    ''' 100.00.
    ''' </summary>
    Private Sub StandaloneModalOrdersdetails() 
      If Not(rowOrders.IsOrderTotalCostNull() _
      OrElse rowOrders.IsOrderDiscountNull() ) Then 
        m_OrderTotalCostWithDiscount = rowOrders.OrderTotalCost - rowOrders.OrderDiscount
      End If
    End Sub 
    ''' <summary>
    ''' Recomputes the five order totals and the line's cost and price from the baselines, using the
    ''' same formulas as the end of CheckExtendedTableOrdersdetails. Keep the two in step when
    ''' changing either one.
    ''' </summary>
    Private Sub OnLoadActionsOrdersdetails() 
    If Gx_mode = StatementType.Insert Then 
      ' Example: baseline 10 plus an inserted line with ItemQuantity 3 gives 13. CInt rounds a
      ' Decimal to the nearest integer with ties going to even, so 12.5 becomes 12.
      rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious + rowOrdersDetails.ItemQuantity)
    Else
      If Gx_mode = StatementType.Update Then 
        ' Example: baseline 10, previous ItemQuantity 3, new ItemQuantity 5 gives 10 + 5 - 3 = 12.
        rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious + rowOrdersDetails.ItemQuantity - m__ItemQuantityPrevious)
      Else
        If Gx_mode = StatementType.Delete Then 
          ' Example: baseline 10 minus a deleted line's ItemQuantity of 3 gives 7.
          rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious - m__ItemQuantityPrevious)
        End If
      End If
    End If
    If Gx_mode = StatementType.Insert Then 
      ' The picked-weight total is an integer, so fractional weights are rounded by CInt here.
      ' Example: 10 + 2.4 gives 12, while OrderTotalWeight below keeps 12.4.
      rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious + rowOrdersDetails.OrderItemWeight)
    Else
      If Gx_mode = StatementType.Update Then 
        rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious + rowOrdersDetails.OrderItemWeight - m__OrderItemWeightPrevious)
      Else
        If Gx_mode = StatementType.Delete Then 
          rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious - m__OrderItemWeightPrevious)
        End If
      End If
    End If
    If Gx_mode = StatementType.Insert Then 
      ' Decimal conversion keeps fractions. Example: 10.0 plus an inserted line weight of 2.4
      ' gives 12.4.
      rowOrders.OrderTotalWeight = CDec(m__OrderTotalWeightPrevious + rowOrdersDetails.OrderItemWeight)
    Else
      If Gx_mode = StatementType.Update Then 
        rowOrders.OrderTotalWeight = CDec(m__OrderTotalWeightPrevious + rowOrdersDetails.OrderItemWeight - m__OrderItemWeightPrevious)
      Else
        If Gx_mode = StatementType.Delete Then 
          rowOrders.OrderTotalWeight = CDec(m__OrderTotalWeightPrevious - m__OrderItemWeightPrevious)
        End If
      End If
    End If
    ' Weight-based lines are costed by OrderItemWeight, all others by OrderItemQuantity, each
    ' multiplied by ProductCost. Example: quantity 4 at cost 2.50 gives 10.00.
    If Not rowOrdersDetails.OrderItemWeightBased Then 
      m_ItemtotalCost = rowOrdersDetails.OrderItemQuantity * rowOrdersDetails.ProductCost
    Else
      m_ItemtotalCost = rowOrdersDetails.OrderItemWeight * rowOrdersDetails.ProductCost
    End If
    If Not rowOrdersDetails.OrderItemWeightBased Then 
      ' Price follows the same rule using ItemUnitPrice. Example: a weight-based line of 1.5 at
      ' 8.00 gives 12.00.
      m_ItemTotalPrice = rowOrdersDetails.OrderItemQuantity * rowOrdersDetails.ItemUnitPrice
    Else
      m_ItemTotalPrice = rowOrdersDetails.OrderItemWeight * rowOrdersDetails.ItemUnitPrice
    End If
    rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
    If Gx_mode = StatementType.Insert Then 
      ' Example: order baseline 100.00 plus a new line priced 12.00 gives 112.00.
      rowOrders.OrderTotalCost = CDec(m__OrderTotalCostPrevious + m_ItemTotalPrice)
    Else
      If Gx_mode = StatementType.Update Then 
        rowOrders.OrderTotalCost = CDec(m__OrderTotalCostPrevious + m_ItemTotalPrice - m__ItemTotalPricePrevious)
      Else
        If Gx_mode = StatementType.Delete Then 
          rowOrders.OrderTotalCost = CDec(m__OrderTotalCostPrevious - m__ItemTotalPricePrevious)
        End If
      End If
    End If
    If Gx_mode = StatementType.Insert Then 
      ' The picked total follows OrderItemQuantity, while the ordered total above follows
      ' ItemQuantity. The two counts can therefore differ for the same line.
      rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious + rowOrdersDetails.OrderItemQuantity)
    Else
      If Gx_mode = StatementType.Update Then 
        rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious + rowOrdersDetails.OrderItemQuantity - m__OrderItemQuantityPrevious)
      Else
        If Gx_mode = StatementType.Delete Then 
          rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious - m__OrderItemQuantityPrevious)
        End If
      End If
    End If
    End Sub 
    ''' <summary>
    ''' Checks that the line's product exists and copies its descriptive columns into the line. It
    ''' then resolves the product's optional type, packaging and company type, and finally
    ''' recomputes the order totals. The product query must come first, because it supplies the
    ''' three IDs and the ProductCost used by the cost formula. A missing referenced row raises a
    ''' typed foreign-key exception whose message comes from the inex resource, formatted with the
    ''' table name.
    ''' </summary>
    Private Sub CheckExtendedTableOrdersdetails() 
      Dim cmdregistryProductProductTypeCompanyType As ReadOnlyCommand
      Dim cmdregistryCompanyType As ReadOnlyCommand
      Dim cmdregistryProductPackaging As ReadOnlyCommand
      Dim cmdregistryProductType As ReadOnlyCommand
      Dim dataReaderregistryProductProductTypeCompanyType As IDataReader
      Dim dataReaderregistryCompanyType As IDataReader
      Dim dataReaderregistryProductPackaging As IDataReader
      Dim dataReaderregistryProductType As IDataReader
      Dim connProductTypeID As ReadOnlyConnection
      Dim connProductPackagingID As ReadOnlyConnection
      Dim connCompanyTypeID As ReadOnlyConnection
      Dim __errorMessage As String
      Dim connProductID As ReadOnlyConnection
      
      ' The discount-adjusted cost is taken from the order row before any lookup runs. A failing
      ' lookup therefore still leaves this field updated.
      StandaloneModalOrdersdetails() 
      connProductID = dsDefault.GetReadOnlyConnection()
      ' The NOLOCK hint lets this read proceed without waiting on locks held by other
      ' transactions. The columns are read by position 0 to 7, so the SELECT order and the Get
      ' calls below must stay aligned.
      cmdregistryProductProductTypeCompanyType = connProductID.GetCommand("SELECT [ProductTypeID], [ProductPackagingID], [CompanyTypeID], [ProductPLUCode], [ProductDescription], [ProductCost], [ProductTax], [CyhperType] FROM [Product] (NOLOCK) WHERE [ProductID] = @ProductID ", False)
      ' The parameter is declared only when the command has none. Repeated runs then only set its
      ' value by index.
      If cmdregistryProductProductTypeCompanyType.IDbCommand.Parameters.Count = 0 Then
        cmdregistryProductProductTypeCompanyType.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", System.Data.SqlDbType.Int ) ) 
      End If
      cmdregistryProductProductTypeCompanyType.SetParameter(0, rowOrdersDetails("ProductID"))
      dataReaderregistryProductProductTypeCompanyType = cmdregistryProductProductTypeCompanyType.FetchData()
      ' With no product row, the reader and connection are closed before the exception is thrown,
      ' so nothing stays open on this path.
      If Not cmdregistryProductProductTypeCompanyType.HasMoreRows Then
        dataReaderregistryProductProductTypeCompanyType.Close()
        dsDefault.CloseConnection(connProductID)
        __errorMessage = String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), New Object(0) {"Product"})
        Throw New ProductForeignKeyNotFoundException(__errorMessage)
      End If
      ' Each out flag records whether the ID column was DBNull. The flags decide which of the
      ' three follow-up lookups run.
      m_ProductTypeID = dsDefault.Db.GetInt32(dataReaderregistryProductProductTypeCompanyType, 0, m__ProductTypeIDIsNull)
      m_ProductPackagingID = dsDefault.Db.GetInt32(dataReaderregistryProductProductTypeCompanyType, 1, m__ProductPackagingIDIsNull)
      m_CompanyTypeID = dsDefault.Db.GetInt16(dataReaderregistryProductProductTypeCompanyType, 2, m__CompanyTypeIDIsNull)
      rowOrdersDetails("ProductPLUCode") = dsDefault.Db.GetString(dataReaderregistryProductProductTypeCompanyType, 3)
      rowOrdersDetails("ProductDescription") = dsDefault.Db.GetString(dataReaderregistryProductProductTypeCompanyType, 4)
      rowOrdersDetails("ProductCost") = dsDefault.Db.GetDecimal(dataReaderregistryProductProductTypeCompanyType, 5)
      rowOrdersDetails("ProductTax") = dsDefault.Db.GetBoolean(dataReaderregistryProductProductTypeCompanyType, 6)
      rowOrdersDetails("CyhperType") = dsDefault.Db.GetString(dataReaderregistryProductProductTypeCompanyType, 7)
      dataReaderregistryProductProductTypeCompanyType.Close()
      dsDefault.CloseConnection(connProductID)
      ' A null ProductTypeID means the product has no type, so the lookup is skipped and no
      ' exception follows. A non-null ID with no matching row throws.
      If Not m__ProductTypeIDIsNull Then 
        connProductTypeID = dsDefault.GetReadOnlyConnection()
        cmdregistryProductType = connProductTypeID.GetCommand("SELECT [ProductType] FROM [ProductType] (NOLOCK) WHERE [ProductTypeID] = @ProductTypeID ", False)
        If cmdregistryProductType.IDbCommand.Parameters.Count = 0 Then
          cmdregistryProductType.IDbCommand.Parameters.Add(New SqlParameter("@ProductTypeID", System.Data.SqlDbType.Int ) ) 
        End If
        cmdregistryProductType.SetParameter(0, m_ProductTypeID)
        dataReaderregistryProductType = cmdregistryProductType.FetchData()
        If Not cmdregistryProductType.HasMoreRows Then
          dataReaderregistryProductType.Close()
          dsDefault.CloseConnection(connProductTypeID)
          __errorMessage = String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), New Object(0) {"ProductType"})
          Throw New ProductTypeForeignKeyNotFoundException(__errorMessage)
        End If
        rowOrdersDetails("ProductType") = dsDefault.Db.GetString(dataReaderregistryProductType, 0)
        dataReaderregistryProductType.Close()
        dsDefault.CloseConnection(connProductTypeID)
      Else
        rowOrdersDetails("ProductType") = ""
      End If
      ' Same rule as the type lookup: a null packaging ID skips the query, while an unmatched ID
      ' throws.
      If Not m__ProductPackagingIDIsNull Then 
        connProductPackagingID = dsDefault.GetReadOnlyConnection()
        cmdregistryProductPackaging = connProductPackagingID.GetCommand("SELECT [ProductPackaging] FROM [ProductPackaging] (NOLOCK) WHERE [ProductPackagingID] = @ProductPackagingID ", False)
        If cmdregistryProductPackaging.IDbCommand.Parameters.Count = 0 Then
          cmdregistryProductPackaging.IDbCommand.Parameters.Add(New SqlParameter("@ProductPackagingID", System.Data.SqlDbType.Int ) ) 
        End If
        cmdregistryProductPackaging.SetParameter(0, m_ProductPackagingID)
        dataReaderregistryProductPackaging = cmdregistryProductPackaging.FetchData()
        If Not cmdregistryProductPackaging.HasMoreRows Then
          dataReaderregistryProductPackaging.Close()
          dsDefault.CloseConnection(connProductPackagingID)
          __errorMessage = String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), New Object(0) {"ProductPackaging"})
          Throw New ProductPackagingForeignKeyNotFoundException(__errorMessage)
        End If
        rowOrdersDetails("ProductPackaging") = dsDefault.Db.GetString(dataReaderregistryProductPackaging, 0)
        dataReaderregistryProductPackaging.Close()
        dsDefault.CloseConnection(connProductPackagingID)
      Else
        rowOrdersDetails("ProductPackaging") = ""
      End If
      ' Same rule for company type, except that ID 0 with no row passes, as in Product. The Int16 ID
      ' is bound as SmallInt to match its column.
      If Not m__CompanyTypeIDIsNull Then 
        connCompanyTypeID = dsDefault.GetReadOnlyConnection()
        cmdregistryCompanyType = connCompanyTypeID.GetCommand("SELECT [CompanyTypeDesc] FROM [CompanyType] (NOLOCK) WHERE [CompanyTypeID] = @CompanyTypeID ", False)
        If cmdregistryCompanyType.IDbCommand.Parameters.Count = 0 Then
          cmdregistryCompanyType.IDbCommand.Parameters.Add(New SqlParameter("@CompanyTypeID", System.Data.SqlDbType.SmallInt ) ) 
        End If
        cmdregistryCompanyType.SetParameter(0, m_CompanyTypeID)
        dataReaderregistryCompanyType = cmdregistryCompanyType.FetchData()
        If Not cmdregistryCompanyType.HasMoreRows AndAlso 0 <> m_CompanyTypeID Then
          dataReaderregistryCompanyType.Close()
          dsDefault.CloseConnection(connCompanyTypeID)
          __errorMessage = String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), New Object(0) {"CompanyType"})
          Throw New CompanyTypeForeignKeyNotFoundException(__errorMessage)
        End If
        rowOrdersDetails("CompanyTypeDesc") = dsDefault.Db.GetString(dataReaderregistryCompanyType, 0)
        dataReaderregistryCompanyType.Close()
        dsDefault.CloseConnection(connCompanyTypeID)
      Else
        rowOrdersDetails("CompanyTypeDesc") = ""
      End If
      ' The totals are recomputed after the lookups, so the cost below uses the ProductCost just
      ' copied from the Product table rather than whatever the row held on entry.
      If Gx_mode = StatementType.Insert Then 
        rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious + rowOrdersDetails.ItemQuantity)
      Else
        If Gx_mode = StatementType.Update Then 
          rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious + rowOrdersDetails.ItemQuantity - m__ItemQuantityPrevious)
        Else
          If Gx_mode = StatementType.Delete Then 
            rowOrders.OrderTotalItemOrdered = CInt(m__OrderTotalItemOrderedPrevious - m__ItemQuantityPrevious)
          End If
        End If
      End If
      If Gx_mode = StatementType.Insert Then 
        rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious + rowOrdersDetails.OrderItemWeight)
      Else
        If Gx_mode = StatementType.Update Then 
          rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious + rowOrdersDetails.OrderItemWeight - m__OrderItemWeightPrevious)
        Else
          If Gx_mode = StatementType.Delete Then 
            rowOrders.OrderTotalItemPickedWeight = CInt(m__OrderTotalItemPickedWeightPrevious - m__OrderItemWeightPrevious)
          End If
        End If
      End If
      If Gx_mode = StatementType.Insert Then 
        rowOrders.OrderTotalWeight = CDec(m__OrderTotalWeightPrevious + rowOrdersDetails.OrderItemWeight)
      Else
        If Gx_mode = StatementType.Update Then 
          rowOrders.OrderTotalWeight = CDec(m__OrderTotalWeightPrevious + rowOrdersDetails.OrderItemWeight - m__OrderItemWeightPrevious)
        Else
          If Gx_mode = StatementType.Delete Then 
            rowOrders.OrderTotalWeight = CDec(m__OrderTotalWeightPrevious - m__OrderItemWeightPrevious)
          End If
        End If
      End If
      ' ProductCost here is the value written into the row by the product lookup above.
      If Not rowOrdersDetails.OrderItemWeightBased Then 
        m_ItemtotalCost = rowOrdersDetails.OrderItemQuantity * rowOrdersDetails.ProductCost
      Else
        m_ItemtotalCost = rowOrdersDetails.OrderItemWeight * rowOrdersDetails.ProductCost
      End If
      If Not rowOrdersDetails.OrderItemWeightBased Then 
        m_ItemTotalPrice = rowOrdersDetails.OrderItemQuantity * rowOrdersDetails.ItemUnitPrice
      Else
        m_ItemTotalPrice = rowOrdersDetails.OrderItemWeight * rowOrdersDetails.ItemUnitPrice
      End If
      rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
      If Gx_mode = StatementType.Insert Then 
        rowOrders.OrderTotalCost = CDec(m__OrderTotalCostPrevious + m_ItemTotalPrice)
      Else
        If Gx_mode = StatementType.Update Then 
          rowOrders.OrderTotalCost = CDec(m__OrderTotalCostPrevious + m_ItemTotalPrice - m__ItemTotalPricePrevious)
        Else
          If Gx_mode = StatementType.Delete Then 
            rowOrders.OrderTotalCost = CDec(m__OrderTotalCostPrevious - m__ItemTotalPricePrevious)
          End If
        End If
      End If
      If Gx_mode = StatementType.Insert Then 
        rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious + rowOrdersDetails.OrderItemQuantity)
      Else
        If Gx_mode = StatementType.Update Then 
          rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious + rowOrdersDetails.OrderItemQuantity - m__OrderItemQuantityPrevious)
        Else
          If Gx_mode = StatementType.Delete Then 
            rowOrders.OrderTotalItemPicked = CInt(m__OrderTotalItemPickedPrevious - m__OrderItemQuantityPrevious)
          End If
        End If
      End If
    End Sub 
    ''' <summary>
    ''' Only updates and deletes are checked. The stored line, keyed by OrderID and ProductID, is
    ''' re-read on connDefault and compared column by column with the snapshots taken in
    ''' ReadRowOrdersdetails. A locked row raises the data-locked exception. A missing row, or any
    ''' compared column that differs, raises the data-changed exception.
    ''' </summary>
    Private Sub CheckOptimisticConcurrencyOrdersdetails() 
      Dim cmdOrdersDetails As ReadWriteCommand
      Dim dataReaderOrdersDetails As IDataReader


      Dim args() As Object
      If Not(Gx_mode = StatementType.Insert) Then 
        ' UPDLOCK takes an update lock on the row for the rest of the transaction, so another
        ' writer cannot change it between this check and the save that follows.
        cmdOrdersDetails =  connDefault.GetCommand("SELECT [OrderID], [OrderItemWeight], [InPickingList], [OrderItemWeightBased], [OrderItemType], [ItemUnitPrice], [ItemQuantity], [OrderItemQuantity], [ProductPick], [PriceChangeReason], [OrderItemNote], [OrderDetailsID], [OrderItemPickInfo], [OrderItemStatusCode], [OrderItemReady], [ProductID] FROM [OrdersDetails] (UPDLOCK) WHERE [OrderID] = @OrderID AND [ProductID] = @ProductID ", False)
        If cmdOrdersDetails.IDbCommand.Parameters.Count = 0 Then
          cmdOrdersDetails.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", System.Data.SqlDbType.Int ) ) 
          cmdOrdersDetails.IDbCommand.Parameters.Add(New SqlParameter("@ProductID", System.Data.SqlDbType.Int ) ) 
        End If
        cmdOrdersDetails.SetParameter(0, rowOrdersDetails("OrderID"))
        cmdOrdersDetails.SetParameter(1, rowOrdersDetails("ProductID"))
        dataReaderOrdersDetails = cmdOrdersDetails.FetchData() 
        ' Locked means another session holds the row. The reader is closed, and the message uses
        ' the lock resource with the table name.
        If cmdOrdersDetails.Locked Then 
          dataReaderOrdersDetails.Close()
        args = New Object() { "OrdersDetails" }
        Throw New OrdersDetailsDataLockedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("lock"), args))
        End If
        ' The first test is true when no row came back, and because every later test begins with
        ' _Condition OrElse, the reader is then never read. Boxed Decimal Equals compares by
        ' value, so a snapshot of 2.5 matches a stored 2.50.
        _Condition = False
        If Not cmdOrdersDetails.HasMoreRows OrElse _
          Not m__OrderItemWeightOriginal.Equals(dsDefault.Db.GetDecimal(dataReaderOrdersDetails, 1)) OrElse _
          Not m__InPickingListOriginal.Equals(dsDefault.Db.GetBoolean(dataReaderOrdersDetails, 2)) OrElse _
          Not m__OrderItemWeightBasedOriginal.Equals(dsDefault.Db.GetBoolean(dataReaderOrdersDetails, 3)) OrElse _
          Not StringUtil.ObjectStringEquals(m__OrderItemTypeOriginal, dsDefault.Db.GetString(dataReaderOrdersDetails, 4)) OrElse _
          Not m__ItemUnitPriceOriginal.Equals(dsDefault.Db.GetDecimal(dataReaderOrdersDetails, 5)) Then 
            _Condition = True 
        End If
        ' The second group compares the quantities, the pick flag, the price-change reason and the
        ' note.
        If _Condition OrElse _
          Not m__ItemQuantityOriginal.Equals(dsDefault.Db.GetDecimal(dataReaderOrdersDetails, 6)) OrElse _
          Not m__OrderItemQuantityOriginal.Equals(dsDefault.Db.GetDecimal(dataReaderOrdersDetails, 7)) OrElse _
          Not m__ProductPickOriginal.Equals(dsDefault.Db.GetBoolean(dataReaderOrdersDetails, 8)) OrElse _
          Not StringUtil.ObjectStringEquals(m__PriceChangeReasonOriginal, dsDefault.Db.GetString(dataReaderOrdersDetails, 9)) OrElse _
          Not StringUtil.ObjectStringEquals(m__OrderItemNoteOriginal, dsDefault.Db.GetString(dataReaderOrdersDetails, 10)) Then 
            _Condition = True 
        End If
        ' The last group compares the detail ID, pick info, status code and ready flag. OrderID
        ' and ProductID are not compared because they already select the row in the WHERE clause.
        If _Condition OrElse _
          Not m__OrderDetailsIDOriginal.Equals(dsDefault.Db.GetInt32(dataReaderOrdersDetails, 11)) OrElse _
          Not StringUtil.ObjectStringEquals(m__OrderItemPickInfoOriginal, dsDefault.Db.GetString(dataReaderOrdersDetails, 12)) OrElse _
          Not StringUtil.ObjectStringEquals(m__OrderItemStatusCodeOriginal, dsDefault.Db.GetString(dataReaderOrdersDetails, 13)) OrElse _
          Not m__OrderItemReadyOriginal.Equals(dsDefault.Db.GetBoolean(dataReaderOrdersDetails, 14)) Then 
            dataReaderOrdersDetails.Close()
          args = New Object() { "OrdersDetails" }
          Throw New OrdersDetailsDataChangedException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("waschg"), args))
        End If
        ' All columns matched, so only the reader is closed. The update lock stays with the
        ' transaction until it ends.
        dataReaderOrdersDetails.Close()
      End If
    End Sub 
#End Region

End Class
