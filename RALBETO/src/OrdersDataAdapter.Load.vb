Partial Public Class OrdersDataAdapter
	Inherits System.MarshalByRefObject
	Implements System.Data.IDataAdapter, IOrdersDataAdapter


    ''' <summary>
    ''' Copies one record of the detail reader into rowOrdersDetails by fixed column position. The
    ''' ordinals must match the select list of cmOrdersDetailsSelect2 exactly. When the command
    ''' reports no more rows, nothing is written and RcdFound22 is not touched.
    ''' </summary>
    Private Sub ScanLoadOrdersdetails()
        ' The mode is set before the row check, so it is Select whether or not a record is found.
        Gx_mode = System.Data.StatementType.Select
        If cmOrdersDetailsSelect2.HasMoreRows Then
            RcdFound22 = 1
            ' Columns 0 to 2 go into fields rather than into the row. Their nullness is carried in
            ' the matching IsNull flags.
            m_ProductTypeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__ProductTypeIDIsNull)
            m_ProductPackagingID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 1, m__ProductPackagingIDIsNull)
            m_CompanyTypeID = dsDefault.Db.GetInt16(OrdersDetailsSelect2, 2, m__CompanyTypeIDIsNull)
            ' Columns 4 to 26 map one-to-one onto detail columns. For example, ordinal 15 is
            ' ItemUnitPrice, 21 is OrderDetailsID and 26 is CyhperType. Inserting a column in the
            ' query shifts every later ordinal.
            rowOrdersDetails("OrderItemWeight") = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 4)
            rowOrdersDetails("InPickingList") = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 5)
            rowOrdersDetails("ProductPLUCode") = dsDefault.Db.GetString(OrdersDetailsSelect2, 6)
            rowOrdersDetails("ProductDescription") = dsDefault.Db.GetString(OrdersDetailsSelect2, 7)
            rowOrdersDetails("CompanyTypeDesc") = dsDefault.Db.GetString(OrdersDetailsSelect2, 8)
            rowOrdersDetails("ProductType") = dsDefault.Db.GetString(OrdersDetailsSelect2, 9)
            rowOrdersDetails("ProductPackaging") = dsDefault.Db.GetString(OrdersDetailsSelect2, 10)
            rowOrdersDetails("ProductCost") = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 11)
            rowOrdersDetails("ProductTax") = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 12)
            rowOrdersDetails("OrderItemWeightBased") = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 13)
            rowOrdersDetails("OrderItemType") = dsDefault.Db.GetString(OrdersDetailsSelect2, 14)
            rowOrdersDetails("ItemUnitPrice") = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 15)
            rowOrdersDetails("ItemQuantity") = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 16)
            rowOrdersDetails("OrderItemQuantity") = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 17)
            rowOrdersDetails("ProductPick") = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 18)
            rowOrdersDetails("PriceChangeReason") = dsDefault.Db.GetString(OrdersDetailsSelect2, 19)
            rowOrdersDetails("OrderItemNote") = dsDefault.Db.GetString(OrdersDetailsSelect2, 20)
            ' Read as Int32, so the source column must convert to that type or the getter fails
            ' for this record.
            rowOrdersDetails("OrderDetailsID") = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 21)
            rowOrdersDetails("OrderItemPickInfo") = dsDefault.Db.GetString(OrdersDetailsSelect2, 22)
            rowOrdersDetails("OrderItemStatusCode") = dsDefault.Db.GetString(OrdersDetailsSelect2, 23)
            rowOrdersDetails("OrderItemReady") = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 24)
            rowOrdersDetails("ProductID") = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 25)
            rowOrdersDetails("CyhperType") = dsDefault.Db.GetString(OrdersDetailsSelect2, 26)
            m_ProductTypeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__ProductTypeIDIsNull)
            m_ProductPackagingID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 1, m__ProductPackagingIDIsNull)
            m_CompanyTypeID = dsDefault.Db.GetInt16(OrdersDetailsSelect2, 2, m__CompanyTypeIDIsNull)
            rowOrdersDetails("ProductPLUCode") = dsDefault.Db.GetString(OrdersDetailsSelect2, 6)
            rowOrdersDetails("ProductDescription") = dsDefault.Db.GetString(OrdersDetailsSelect2, 7)
            rowOrdersDetails("ProductCost") = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 11)
            rowOrdersDetails("ProductTax") = dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 12)
            rowOrdersDetails("CyhperType") = dsDefault.Db.GetString(OrdersDetailsSelect2, 26)
            rowOrdersDetails("ProductType") = dsDefault.Db.GetString(OrdersDetailsSelect2, 9)
            rowOrdersDetails("ProductPackaging") = dsDefault.Db.GetString(OrdersDetailsSelect2, 10)
            rowOrdersDetails("CompanyTypeDesc") = dsDefault.Db.GetString(OrdersDetailsSelect2, 8)
        End If
    End Sub
    ''' <summary>
    ''' Must run once after the last ScanLoadOrdersdetails call. The reader is closed before its
    ''' connection is released, because an open ADO.NET data reader keeps its connection busy.
    ''' </summary>
    Private Sub ScanEndOrdersdetails()
        OrdersDetailsSelect2.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect2)
    End Sub

    ''' <summary>
    ''' Raises the updating event with the current detail row and Gx_mode. After a load, handlers
    ''' therefore see the Select mode set by ScanLoadOrdersdetails.
    ''' </summary>
    Private Sub AfterConfirmOrdersdetails()
        OnOrdersDetailsUpdating(New OrdersDetailsEventArgs(rowOrdersDetails, Gx_mode))
    End Sub

    ''' <summary>
    ''' ADO.NET throws ArgumentException if a row already belongs to a table. So rowOrdersDetails
    ''' must be a new row for every record added.
    ''' </summary>
    Private Sub AddRowOrdersdetails()
        OrdersSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
    End Sub

    ''' <summary>
    ''' Looks the order up by primary key. Only when RcdFound14 is exactly 1 are the order and then
    ''' its details added, so a miss leaves OrdersSet unchanged.
    ''' </summary>
    Private Sub LoadTableOrders()
        GetByPrimaryKey()
        If (RcdFound14 = 1) Then
            AddRowOrders()
            LoadChildOrdersdetails()
        End If
    End Sub
    ''' <summary>
    ''' Unlike LoadTableOrders, this checks no found flag, so rowOrders must already hold a real
    ''' order. The totals are recalculated before the row is added, so the row goes into OrdersSet
    ''' with those values, and its details follow.
    ''' </summary>
    Private Sub LoadRowOrders()
        OnLoadActionsOrders()
        AddRowOrders()
        LoadChildOrdersdetails()
    End Sub

    ''' <summary>
    ''' Captures the order's pre-edit values into the *Original and *Previous fields and derives
    ''' Gx_mode from the row state. When the row is deleted, it swaps rowOrders for a copy of its
    ''' original data.
    ''' </summary>
    Private Sub ReadRowOrders()
        ' Gx_mode follows the row: Added, Modified, Deleted or Unchanged each map through
        ' Mode.FromRowState, and later event args report that mode.
        Gx_mode = Deklarit.Utils.Mode.FromRowState(rowOrders.RowState)
        ' Reading the current version of a deleted DataRow throws DeletedRowInaccessibleException.
        ' That is why the three date columns are passed through ResetMillisecondsObject only for
        ' rows that are not deleted.
        If rowOrders.RowState <> System.Data.DataRowState.Deleted Then
            rowOrders("OrderedDate") = Deklarit.Utils.DateTimeUtil.ResetMillisecondsObject(rowOrders("OrderedDate"))
            rowOrders("OrderCheckoutDate") = Deklarit.Utils.DateTimeUtil.ResetMillisecondsObject(rowOrders("OrderCheckoutDate"))
            rowOrders("OrderLockDateTime") = Deklarit.Utils.DateTimeUtil.ResetMillisecondsObject(rowOrders("OrderLockDateTime"))
        End If

        ' An Added row has no Original version, and asking for one throws
        ' VersionNotFoundException. So only existing rows read DataRowVersion.Original, and new
        ' rows fall through to their current values.
        If rowOrders.RowState <> System.Data.DataRowState.Added Then
            ' CInt and CDec throw InvalidCastException on DBNull, so these five totals must be
            ' non-null in the original data. CInt also rounds fractional values to the nearest
            ' even integer, so 2.5 becomes 2 and 3.5 becomes 4.
            m__OrderTotalItemPickedPrevious = CInt(rowOrders("OrderTotalItemPicked", System.Data.DataRowVersion.Original))
            m__OrderTotalWeightPrevious = CDec(rowOrders("OrderTotalWeight", System.Data.DataRowVersion.Original))
            m__OrderTotalItemPickedWeightPrevious = CInt(rowOrders("OrderTotalItemPickedWeight", System.Data.DataRowVersion.Original))
            m__OrderTotalCostPrevious = CDec(rowOrders("OrderTotalCost", System.Data.DataRowVersion.Original))
            m__OrderTotalItemOrderedPrevious = CInt(rowOrders("OrderTotalItemOrdered", System.Data.DataRowVersion.Original))
            ' These fields keep the raw Object value, DBNull included, so the original state of
            ' each column is preserved without conversion.
            m__OrderDiscountOriginal = rowOrders("OrderDiscount", System.Data.DataRowVersion.Original)
            m__OrderNoteOriginal = rowOrders("OrderNote", System.Data.DataRowVersion.Original)
            m__OrderDeliveryOriginal = rowOrders("OrderDelivery", System.Data.DataRowVersion.Original)
            m__OrderExportedOriginal = rowOrders("OrderExported", System.Data.DataRowVersion.Original)
            m__OrderReadyOriginal = rowOrders("OrderReady", System.Data.DataRowVersion.Original)
            m__OrderPrintedOriginal = rowOrders("OrderPrinted", System.Data.DataRowVersion.Original)
            m__OrderSlipOriginal = rowOrders("OrderSlip", System.Data.DataRowVersion.Original)
            m__OrderLockedOriginal = rowOrders("OrderLocked", System.Data.DataRowVersion.Original)
            m__OrderHalfPackagedOriginal = rowOrders("OrderHalfPackaged", System.Data.DataRowVersion.Original)
            m__OrderPackagedOriginal = rowOrders("OrderPackaged", System.Data.DataRowVersion.Original)
            m__OrderPickupOriginal = rowOrders("OrderPickup", System.Data.DataRowVersion.Original)
            m__CreditInvoiceNumOriginal = rowOrders("CreditInvoiceNum", System.Data.DataRowVersion.Original)
            m__CreditNoteOriginal = rowOrders("CreditNote", System.Data.DataRowVersion.Original)
            m__OrderNoOriginal = rowOrders("OrderNo", System.Data.DataRowVersion.Original)
            m__OrderedDateOriginal = rowOrders("OrderedDate", System.Data.DataRowVersion.Original)
            m__OrderInstructionsOriginal = rowOrders("OrderInstructions", System.Data.DataRowVersion.Original)
            m__OrderCartonCountOriginal = rowOrders("OrderCartonCount", System.Data.DataRowVersion.Original)
            m__OrderHookCountOriginal = rowOrders("OrderHookCount", System.Data.DataRowVersion.Original)
            m__OrderCheckoutDateOriginal = rowOrders("OrderCheckoutDate", System.Data.DataRowVersion.Original)
            m__OrderAccountIDOriginal = rowOrders("OrderAccountID", System.Data.DataRowVersion.Original)
            m__OrderInactiveOriginal = rowOrders("OrderInactive", System.Data.DataRowVersion.Original)
            m__OrderLockDateTimeOriginal = rowOrders("OrderLockDateTime", System.Data.DataRowVersion.Original)
            m__EmployeeIDOriginal = rowOrders("EmployeeID", System.Data.DataRowVersion.Original)
            m__SalesRepIDOriginal = rowOrders("SalesRepID", System.Data.DataRowVersion.Original)
            m__CompanyIDOriginal = rowOrders("CompanyID", System.Data.DataRowVersion.Original)
            m__OrdersLocationIDOriginal = rowOrders("OrdersLocationID", System.Data.DataRowVersion.Original)
            m__CreditReasonIDOriginal = rowOrders("CreditReasonID", System.Data.DataRowVersion.Original)
            m__FreightCompanyIDOriginal = rowOrders("FreightCompanyID", System.Data.DataRowVersion.Original)
        Else
            ' For a new row, the current values serve as originals. The *Previous totals are not
            ' set on this path and keep their earlier values.
            m__OrderDiscountOriginal = rowOrders("OrderDiscount")
            m__OrderNoteOriginal = rowOrders("OrderNote")
            m__OrderDeliveryOriginal = rowOrders("OrderDelivery")
            m__OrderExportedOriginal = rowOrders("OrderExported")
            m__OrderReadyOriginal = rowOrders("OrderReady")
            m__OrderPrintedOriginal = rowOrders("OrderPrinted")
            m__OrderSlipOriginal = rowOrders("OrderSlip")
            m__OrderLockedOriginal = rowOrders("OrderLocked")
            m__OrderHalfPackagedOriginal = rowOrders("OrderHalfPackaged")
            m__OrderPackagedOriginal = rowOrders("OrderPackaged")
            m__OrderPickupOriginal = rowOrders("OrderPickup")
            m__CreditInvoiceNumOriginal = rowOrders("CreditInvoiceNum")
            m__CreditNoteOriginal = rowOrders("CreditNote")
            m__OrderNoOriginal = rowOrders("OrderNo")
            m__OrderedDateOriginal = rowOrders("OrderedDate")
            m__OrderInstructionsOriginal = rowOrders("OrderInstructions")
            m__OrderCartonCountOriginal = rowOrders("OrderCartonCount")
            m__OrderHookCountOriginal = rowOrders("OrderHookCount")
            m__OrderCheckoutDateOriginal = rowOrders("OrderCheckoutDate")
            m__OrderAccountIDOriginal = rowOrders("OrderAccountID")
            m__OrderInactiveOriginal = rowOrders("OrderInactive")
            m__OrderLockDateTimeOriginal = rowOrders("OrderLockDateTime")
            m__EmployeeIDOriginal = rowOrders("EmployeeID")
            m__SalesRepIDOriginal = rowOrders("SalesRepID")
            m__CompanyIDOriginal = rowOrders("CompanyID")
            m__OrdersLocationIDOriginal = rowOrders("OrdersLocationID")
            m__CreditReasonIDOriginal = rowOrders("CreditReasonID")
            m__FreightCompanyIDOriginal = rowOrders("FreightCompanyID")
        End If

        ' Computed after the branches above, which already skipped current-version reads for
        ' deleted rows.
        _Gxremove = (rowOrders.RowState = System.Data.DataRowState.Deleted)
        If (_Gxremove) Then
            ' After this line, rowOrders refers to the cloned row of original values, not to the
            ' deleted row still held in the data set.
            rowOrders = CType(Deklarit.Utils.DataSetUtil.CloneOriginalDataRow(rowOrders), OrdersDataSet.OrdersRow)
        End If

    End Sub

    ''' <summary>
    ''' Recalculates the order's totals through three calls keyed by OrderID and snapshots each into
    ''' its *Previous field. It then resolves four display names, each through its own short-lived
    ''' connection, and finally the discounted cost.
    ''' </summary>
    Private Sub LoadOrders()

        ' The order of steps matters. Each snapshot is read from the row right after its matching
        ' call, so it reflects whatever that call left in OrderTotalWeight and OrderTotalCost.
        GetOrderTotalWeight(rowOrders.OrderID)
        m__OrderTotalWeightPrevious = rowOrders.OrderTotalWeight
        m__OrderTotalCostPrevious = rowOrders.OrderTotalCost

        rowOrders.OrderTotalWeight = rowOrders.OrderTotalWeight
        rowOrders.OrderTotalCost = rowOrders.OrderTotalCost

        ' This call runs before OrderTotalItemOrdered and OrderTotalItemPicked are read, so both
        ' snapshots take their values after it.
        GetOrderTotalItemOrdered(rowOrders.OrderID)
        m__OrderTotalItemOrderedPrevious = rowOrders.OrderTotalItemOrdered
        m__OrderTotalItemPickedPrevious = rowOrders.OrderTotalItemPicked

        rowOrders.OrderTotalItemOrdered = rowOrders.OrderTotalItemOrdered
        rowOrders.OrderTotalItemPicked = rowOrders.OrderTotalItemPicked

        GetOrderTotalItemPickedWeight(rowOrders.OrderID)
        m__OrderTotalItemPickedWeightPrevious = rowOrders.OrderTotalItemPickedWeight

        rowOrders.OrderTotalItemPickedWeight = rowOrders.OrderTotalItemPickedWeight

        ' Every lookup follows the same pattern. A null key writes an empty string. A key with no
        ' matching record leaves the description column at its earlier value instead of clearing
        ' it.
        Dim cmGetCompanyName As Deklarit.Data.ReadOnlyCommand
        Dim GetCompanyName As System.Data.IDataReader
        If Not rowOrders.IsCompanyIDNull Then

            Dim connGetCompanyName As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            cmGetCompanyName = connGetCompanyName.GetCommand("SELECT [CompanyName] FROM [Company] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)
            ' The parameter is added only when the command has none. A command that already
            ' carries parameters keeps them, and only position 0 is set below.
            If cmGetCompanyName.IDbCommand.Parameters.Count = 0 Then cmGetCompanyName.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyID", System.Data.SqlDbType.Int))
            ' The ID is bound as a parameter rather than spliced into the SQL text, and only the
            ' first result column is read.
            cmGetCompanyName.SetParameter(0, rowOrders("CompanyID"))
            GetCompanyName = cmGetCompanyName.FetchData()
            If cmGetCompanyName.HasMoreRows Then
                rowOrders("CompanyName") = dsDefault.Db.GetString(GetCompanyName, 0)
            End If
            ' The reader is closed before CloseConnection for the same busy-connection reason as
            ' in ScanEndOrdersdetails.
            GetCompanyName.Close()
            dsDefault.CloseConnection(connGetCompanyName)
        Else
            rowOrders("CompanyName") = ""
        End If
        Dim cmGetFreightCompanyName As Deklarit.Data.ReadOnlyCommand
        Dim GetFreightCompanyName As System.Data.IDataReader
        ' The freight carrier lookup resolves FreightCompanyID to FreightCompanyDescription using
        ' the same null, no-match and parameter rules as the company lookup.
        If Not rowOrders.IsFreightCompanyIDNull Then

            Dim connGetFreightCompanyName As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            cmGetFreightCompanyName = connGetFreightCompanyName.GetCommand("SELECT [FreightCompanyDescription] FROM [FreightCompany] (NOLOCK) WHERE [FreightCompanyID] = @FreightCompanyID ", False)
            If cmGetFreightCompanyName.IDbCommand.Parameters.Count = 0 Then cmGetFreightCompanyName.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@FreightCompanyID", System.Data.SqlDbType.Int))
            cmGetFreightCompanyName.SetParameter(0, rowOrders("FreightCompanyID"))
            GetFreightCompanyName = cmGetFreightCompanyName.FetchData()
            If cmGetFreightCompanyName.HasMoreRows Then
                rowOrders("FreightCompanyDescription") = dsDefault.Db.GetString(GetFreightCompanyName, 0)
            End If
            GetFreightCompanyName.Close()
            dsDefault.CloseConnection(connGetFreightCompanyName)
        Else
            rowOrders("FreightCompanyDescription") = ""
        End If
        Dim cmGetOrdersLocationName As Deklarit.Data.ReadOnlyCommand
        Dim GetOrdersLocationName As System.Data.IDataReader
        ' The location lookup fills OrdersLocationDescription from OrdersLocationID, with an empty
        ' string when the ID is null.
        If Not rowOrders.IsOrdersLocationIDNull Then

            Dim connGetOrdersLocationName As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            cmGetOrdersLocationName = connGetOrdersLocationName.GetCommand("SELECT [OrdersLocationDescription] FROM [OrdersLocation] (NOLOCK) WHERE [OrdersLocationID] = @OrdersLocationID ", False)
            If cmGetOrdersLocationName.IDbCommand.Parameters.Count = 0 Then cmGetOrdersLocationName.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@OrdersLocationID", System.Data.SqlDbType.Int))
            cmGetOrdersLocationName.SetParameter(0, rowOrders("OrdersLocationID"))
            GetOrdersLocationName = cmGetOrdersLocationName.FetchData()
            If cmGetOrdersLocationName.HasMoreRows Then
                rowOrders("OrdersLocationDescription") = dsDefault.Db.GetString(GetOrdersLocationName, 0)
            End If
            GetOrdersLocationName.Close()
            dsDefault.CloseConnection(connGetOrdersLocationName)
        Else
            rowOrders("OrdersLocationDescription") = ""
        End If
        Dim cmGetCreditReasonName As Deklarit.Data.ReadOnlyCommand
        Dim GetCreditReasonName As System.Data.IDataReader
        ' The credit reason lookup fills CreditReasonDescription, keyed by CreditReasonID,
        ' following the same pattern.
        If Not rowOrders.IsCreditReasonIDNull Then

            Dim connGetCreditReasonName As Deklarit.Data.ReadOnlyConnection = dsDefault.GetReadOnlyConnection()
            cmGetCreditReasonName = connGetCreditReasonName.GetCommand("SELECT [CreditReasonDescription] FROM [CreditReason] (NOLOCK) WHERE [CreditReasonID] = @CreditReasonID ", False)
            If cmGetCreditReasonName.IDbCommand.Parameters.Count = 0 Then cmGetCreditReasonName.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CreditReasonID", System.Data.SqlDbType.Int))
            cmGetCreditReasonName.SetParameter(0, rowOrders("CreditReasonID"))
            GetCreditReasonName = cmGetCreditReasonName.FetchData()
            If cmGetCreditReasonName.HasMoreRows Then
                rowOrders("CreditReasonDescription") = dsDefault.Db.GetString(GetCreditReasonName, 0)
            End If
            GetCreditReasonName.Close()
            dsDefault.CloseConnection(connGetCreditReasonName)
        Else
            rowOrders("CreditReasonDescription") = ""
        End If
        ' For example, with OrderTotalCost 250.00 and OrderDiscount 25.00 the field becomes
        ' 225.00. If either column is null, the previous result stays.
        If Not rowOrders.IsOrderTotalCostNull AndAlso Not rowOrders.IsOrderDiscountNull Then
            m_OrderTotalCostWithDiscount = (rowOrders.OrderTotalCost - rowOrders.OrderDiscount)
        End If
    End Sub

    ''' <summary>
    ''' Does the same total recalculation and snapshots as LoadOrders, without the name lookups.
    ''' LoadRowOrders calls it before the row is added to OrdersSet.
    ''' </summary>
    Private Sub OnLoadActionsOrders()
        GetOrderTotalWeight(rowOrders.OrderID)
        m__OrderTotalWeightPrevious = rowOrders.OrderTotalWeight
        m__OrderTotalCostPrevious = rowOrders.OrderTotalCost

        rowOrders.OrderTotalWeight = rowOrders.OrderTotalWeight
        rowOrders.OrderTotalCost = rowOrders.OrderTotalCost

        GetOrderTotalItemOrdered(rowOrders.OrderID)
        m__OrderTotalItemOrderedPrevious = rowOrders.OrderTotalItemOrdered
        m__OrderTotalItemPickedPrevious = rowOrders.OrderTotalItemPicked

        rowOrders.OrderTotalItemOrdered = rowOrders.OrderTotalItemOrdered
        rowOrders.OrderTotalItemPicked = rowOrders.OrderTotalItemPicked

        ' The picked-weight snapshot comes last, so it reflects the row only after all three total
        ' calls have run.
        GetOrderTotalItemPickedWeight(rowOrders.OrderID)
        m__OrderTotalItemPickedWeightPrevious = rowOrders.OrderTotalItemPickedWeight

        rowOrders.OrderTotalItemPickedWeight = rowOrders.OrderTotalItemPickedWeight
        ' This is the same guard as in LoadOrders: both cost and discount must be non-null before
        ' the discounted cost is updated.
        If Not rowOrders.IsOrderTotalCostNull AndAlso Not rowOrders.IsOrderDiscountNull Then
            m_OrderTotalCostWithDiscount = (rowOrders.OrderTotalCost - rowOrders.OrderDiscount)
        End If
    End Sub


End Class
