' Holds orders and their line items in memory as a typed DataSet with two typed tables joined on
' OrderID. Constructing OrdersDataSet runs its InitClass, which builds OrdersDataTable and
' OrdersDetailsDataTable, adds both to Tables, and only then adds the Orders_OrdersDetails
' relation, because that relation needs both columns already in the set. Each table keeps its
' columns in private fields and exposes them through read-only ...Column properties. Its typed
' Item indexer, Count and For Each enumerator all read the base Rows collection. Option Strict Off
' allows implicit narrowing and late binding in this file, while Option Explicit On still requires
' every variable to be declared.
Option Strict Off
Option Explicit On

''' <summary>
''' The shell of the Orders data set: the set itself with its Orders and OrdersDetails tables
''' and the Orders_OrdersDetails relation, and each table's column fields, column properties,
''' constructor, Count, Item and enumerator. The numbered parts hold the tables' InitClass, the
''' row classes and the row events.
''' </summary>
Partial Public Class OrdersDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Holds the same table object that InitClass puts into Tables, so the Orders property needs no
    ''' lookup by name; removing the table from Tables does not clear this field.
    ''' </summary>
    Private tableOrders As OrdersDataTable
    ''' <summary>
    ''' Assigned only in InitClass, right after tableOrders, and returned as is by the OrdersDetails
    ''' property.
    ''' </summary>
    Private tableOrdersDetails As OrdersDetailsDataTable

    ''' <summary>
    ''' Builds both tables and their relation, so a new set is empty but complete.
    ''' </summary>
    Public Sub New()
        ' The base constructor gives an empty set with a default name, which InitClass then
        ' replaces; until InitClass has run, both table fields are Nothing, so the table
        ' properties would return Nothing.
        MyBase.New()
        Me.InitClass()
    End Sub

    ''' <summary>
    ''' Content visibility makes the designer serialize the table's contents rather than the
    ''' property value itself; there is no setter, so callers cannot swap in another table.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Orders() As OrdersDataTable
        Get
            ' Returns the field directly, so every caller shares the one table object that sits in
            ' Tables.
            Return Me.tableOrders
        End Get
    End Property

    ''' <summary>
    ''' Same designer visibility and read-only sharing as the Orders property.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
        Get
            Return Me.tableOrdersDetails
        End Get
    End Property

    ''' <summary>
    ''' Adds the two tables, then relates them on OrderID. The relation's foreign key cascades a
    ''' new order's key, once the adapter has stored the order, to its detail rows.
    ''' </summary>
    Private Sub InitClass()
        ' DataSetName and Namespace name the root element and its XML namespace when the set is
        ' written with WriteXml or its schema is produced, and ReadXml matches incoming XML
        ' against them.
        Me.DataSetName = "OrdersDataSet"
        Me.Namespace = "http://www.tempuri.org/Orders"
        ' Each table must be in Tables before the relation is added, since Relations.Add rejects
        ' columns whose tables do not belong to this set with an ArgumentException.
        Me.tableOrders = New OrdersDataTable()
        Me.Tables.Add(Me.tableOrders)
        ' OrdersDetails is added second, so Tables(0) is Orders and Tables(1) is OrdersDetails
        ' when indexed by position.
        Me.tableOrdersDetails = New OrdersDetailsDataTable()
        Me.Tables.Add(Me.tableOrdersDetails)
        ' This Relations.Add overload also creates constraints: a UniqueConstraint on
        ' Orders.OrderID and a ForeignKeyConstraint on OrdersDetails.OrderID whose update and
        ' delete rules default to Cascade. While EnforceConstraints is on, a second order with an
        ' existing OrderID raises ConstraintException, and a detail whose non-null OrderID has no
        ' matching order raises InvalidConstraintException. Changing an order's OrderID rewrites
        ' the OrderID of its details, and deleting an order deletes its details.
        Me.Relations.Add("Orders_OrdersDetails", New Global.System.Data.DataColumn() {Me.tableOrders.OrderIDColumn}, New Global.System.Data.DataColumn() {Me.tableOrdersDetails.OrderIDColumn})
        ' Nested makes WriteXml put each OrdersDetails element inside its parent Orders element
        ' instead of beside it, and lets ReadXml recover the parent link from that nesting; a
        ' table may be the child of only one nested relation, so a second nested relation into
        ' OrdersDetails would throw.
        Me.Relations("Orders_OrdersDetails").Nested = True
    End Sub

    ''' <summary>
    ''' Typed table of orders; InitClass (OrdersDataSet.Designer.vb) adds the 39 columns.
    ''' </summary>
    Partial Public Class OrdersDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        ''' <summary>
        ''' Column handles for the Orders table, one per column, each returned unchanged by its
        ''' matching ...Column property, so callers can read row values by DataColumn instead of by
        ''' a name string.
        ''' </summary>
        Private columnOrderID As Global.System.Data.DataColumn
        Private columnEmployeeID As Global.System.Data.DataColumn
        Private columnSalesRepID As Global.System.Data.DataColumn
        Private columnCompanyID As Global.System.Data.DataColumn
        Private columnCompanyName As Global.System.Data.DataColumn
        Private columnFreightCompanyID As Global.System.Data.DataColumn
        Private columnFreightCompanyDescription As Global.System.Data.DataColumn
        Private columnOrdersLocationID As Global.System.Data.DataColumn
        Private columnOrdersLocationDescription As Global.System.Data.DataColumn
        Private columnCreditReasonID As Global.System.Data.DataColumn
        Private columnCreditReasonDescription As Global.System.Data.DataColumn
        Private columnCreditInvoiceNum As Global.System.Data.DataColumn
        Private columnCreditNote As Global.System.Data.DataColumn
        Private columnOrderNo As Global.System.Data.DataColumn
        Private columnOrderedDate As Global.System.Data.DataColumn
        Private columnOrderDiscount As Global.System.Data.DataColumn
        Private columnOrderTotalWeight As Global.System.Data.DataColumn
        Private columnOrderTotalCost As Global.System.Data.DataColumn
        Private columnOrderTotalCostWithDiscount As Global.System.Data.DataColumn
        Private columnOrderInstructions As Global.System.Data.DataColumn
        Private columnOrderNote As Global.System.Data.DataColumn
        Private columnOrderCartonCount As Global.System.Data.DataColumn
        Private columnOrderHookCount As Global.System.Data.DataColumn
        Private columnOrderHalfPackaged As Global.System.Data.DataColumn
        Private columnOrderPackaged As Global.System.Data.DataColumn
        Private columnOrderPickup As Global.System.Data.DataColumn
        Private columnOrderCheckoutDate As Global.System.Data.DataColumn
        Private columnOrderDelivery As Global.System.Data.DataColumn
        Private columnOrderReady As Global.System.Data.DataColumn
        Private columnOrderExported As Global.System.Data.DataColumn
        Private columnOrderPrinted As Global.System.Data.DataColumn
        Private columnOrderSlip As Global.System.Data.DataColumn
        Private columnOrderAccountID As Global.System.Data.DataColumn
        Private columnOrderInactive As Global.System.Data.DataColumn
        Private columnOrderLocked As Global.System.Data.DataColumn
        Private columnOrderLockDateTime As Global.System.Data.DataColumn
        Private columnOrderTotalItemOrdered As Global.System.Data.DataColumn
        Private columnOrderTotalItemPicked As Global.System.Data.DataColumn
        Private columnOrderTotalItemPickedWeight As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table Orders, the name the relations and lookups use, and builds its columns
        ''' through InitClass.
        ''' </summary>
        Friend Sub New()
            ' Passing the name to the base constructor sets TableName before InitClass runs, and
            ' that name is also the element name WriteXml writes for each order row.
            MyBase.New("Orders")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Same as Rows.Count, so rows marked Deleted are counted until AcceptChanges.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Rows(index) throws IndexOutOfRangeException when index is negative or not below Count,
        ''' and the CType throws InvalidCastException for any row that is not an OrdersRow; an index
        ''' within Count can still land on a Deleted row, whose field reads then throw.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As OrdersRow
            Get
                Return CType(Me.Rows(index), OrdersRow)
            End Get
        End Property

        ''' <summary>
        ''' By the time the set reads this property to build Orders_OrdersDetails, the table
        ''' constructor has already run, so the relation's parent side is whatever column this field
        ''' holds at that moment.
        ''' </summary>
        Public ReadOnly Property OrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property

        Public ReadOnly Property SalesRepIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSalesRepID
            End Get
        End Property

        Public ReadOnly Property CompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyID
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property

        Public ReadOnly Property FreightCompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFreightCompanyID
            End Get
        End Property

        Public ReadOnly Property FreightCompanyDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFreightCompanyDescription
            End Get
        End Property

        Public ReadOnly Property OrdersLocationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrdersLocationID
            End Get
        End Property

        Public ReadOnly Property OrdersLocationDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrdersLocationDescription
            End Get
        End Property

        Public ReadOnly Property CreditReasonIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreditReasonID
            End Get
        End Property

        Public ReadOnly Property CreditReasonDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreditReasonDescription
            End Get
        End Property

        Public ReadOnly Property CreditInvoiceNumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreditInvoiceNum
            End Get
        End Property

        Public ReadOnly Property CreditNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreditNote
            End Get
        End Property

        Public ReadOnly Property OrderNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderNo
            End Get
        End Property

        Public ReadOnly Property OrderedDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderedDate
            End Get
        End Property

        Public ReadOnly Property OrderDiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderDiscount
            End Get
        End Property

        Public ReadOnly Property OrderTotalWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderTotalWeight
            End Get
        End Property

        Public ReadOnly Property OrderTotalCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderTotalCost
            End Get
        End Property

        Public ReadOnly Property OrderTotalCostWithDiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderTotalCostWithDiscount
            End Get
        End Property

        Public ReadOnly Property OrderInstructionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderInstructions
            End Get
        End Property

        Public ReadOnly Property OrderNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderNote
            End Get
        End Property

        Public ReadOnly Property OrderCartonCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderCartonCount
            End Get
        End Property

        Public ReadOnly Property OrderHookCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderHookCount
            End Get
        End Property

        Public ReadOnly Property OrderHalfPackagedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderHalfPackaged
            End Get
        End Property

        Public ReadOnly Property OrderPackagedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderPackaged
            End Get
        End Property

        Public ReadOnly Property OrderPickupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderPickup
            End Get
        End Property

        Public ReadOnly Property OrderCheckoutDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderCheckoutDate
            End Get
        End Property

        Public ReadOnly Property OrderDeliveryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderDelivery
            End Get
        End Property

        Public ReadOnly Property OrderReadyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderReady
            End Get
        End Property

        Public ReadOnly Property OrderExportedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderExported
            End Get
        End Property

        Public ReadOnly Property OrderPrintedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderPrinted
            End Get
        End Property

        Public ReadOnly Property OrderSlipColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderSlip
            End Get
        End Property

        Public ReadOnly Property OrderAccountIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderAccountID
            End Get
        End Property

        Public ReadOnly Property OrderInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderInactive
            End Get
        End Property

        Public ReadOnly Property OrderLockedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderLocked
            End Get
        End Property

        Public ReadOnly Property OrderLockDateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderLockDateTime
            End Get
        End Property

        Public ReadOnly Property OrderTotalItemOrderedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderTotalItemOrdered
            End Get
        End Property

        Public ReadOnly Property OrderTotalItemPickedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderTotalItemPicked
            End Get
        End Property

        Public ReadOnly Property OrderTotalItemPickedWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderTotalItemPickedWeight
            End Get
        End Property

        ''' <summary>
        ''' Raised by the OnRowChanged, OnRowChanging, OnRowDeleted and OnRowDeleting overrides after
        ''' the base events, with the row typed as OrdersRow.
        ''' </summary>
        Public Event OrdersRowChanged As OrdersRowChangeEventHandler

        ''' <summary>
        ''' Shares the OrdersRowChangeEventHandler signature with the other three row events, so one
        ''' handler method can be attached to all four; raising an event with no handlers attached
        ''' does nothing.
        ''' </summary>
        Public Event OrdersRowChanging As OrdersRowChangeEventHandler

        Public Event OrdersRowDeleted As OrdersRowChangeEventHandler

        Public Event OrdersRowDeleting As OrdersRowChangeEventHandler

        ''' <summary>
        ''' Rows.Add checks the table's constraints and fires the base RowChanging and RowChanged
        ''' events; a row made by another table, a row already added, or an OrderID that repeats an
        ''' existing order throws, and the row is then not added.
        ''' </summary>
        Public Overloads Sub AddOrdersRow(ByVal row As OrdersRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Lets callers run For Each over the table; each item is a row typed as Object.
        ''' </summary>
        Public Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            ' Walks Rows in order, including rows marked Deleted; adding or removing rows during
            ' the loop makes the next MoveNext throw InvalidOperationException.
            Return Me.Rows.GetEnumerator
        End Function

    End Class

    ''' <summary>
    ''' Typed table of order lines; InitClass (OrdersDataSet.vb) adds the 26 columns and the key
    ''' OrderID plus ProductID.
    ''' </summary>
    Partial Public Class OrdersDetailsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        ''' <summary>
        ''' Column handles for OrdersDetails; OrderID is the child side of Orders_OrdersDetails, so
        ''' while constraints are enforced each row's OrderID must match an order or be null.
        ''' </summary>
        Private columnOrderID As Global.System.Data.DataColumn
        Private columnProductID As Global.System.Data.DataColumn
        Private columnProductPLUCode As Global.System.Data.DataColumn
        Private columnProductDescription As Global.System.Data.DataColumn
        Private columnCyhperType As Global.System.Data.DataColumn
        Private columnCompanyTypeDesc As Global.System.Data.DataColumn
        Private columnProductType As Global.System.Data.DataColumn
        Private columnProductPackaging As Global.System.Data.DataColumn
        Private columnProductCost As Global.System.Data.DataColumn
        Private columnProductTax As Global.System.Data.DataColumn
        Private columnOrderItemWeightBased As Global.System.Data.DataColumn
        Private columnOrderItemType As Global.System.Data.DataColumn
        Private columnItemUnitPrice As Global.System.Data.DataColumn
        Private columnItemQuantity As Global.System.Data.DataColumn
        Private columnItemTotalPrice As Global.System.Data.DataColumn
        Private columnItemtotalCost As Global.System.Data.DataColumn
        Private columnOrderItemWeight As Global.System.Data.DataColumn
        Private columnOrderItemQuantity As Global.System.Data.DataColumn
        Private columnProductPick As Global.System.Data.DataColumn
        Private columnPriceChangeReason As Global.System.Data.DataColumn
        Private columnOrderItemNote As Global.System.Data.DataColumn
        Private columnInPickingList As Global.System.Data.DataColumn
        Private columnOrderDetailsID As Global.System.Data.DataColumn
        Private columnOrderItemPickInfo As Global.System.Data.DataColumn
        Private columnOrderItemStatusCode As Global.System.Data.DataColumn
        Private columnOrderItemReady As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table OrdersDetails, the name the relations and lookups use, and builds its columns
        ''' through InitClass.
        ''' </summary>
        Friend Sub New()
            ' As in the Orders table, the name passed here becomes TableName before InitClass
            ' runs, and WriteXml writes it as the element name for each line row, nested under its
            ' order.
            MyBase.New("OrdersDetails")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Same as Rows.Count, so rows marked Deleted are counted until AcceptChanges.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Same bounds and Deleted-row rules as the Orders indexer; the cast holds for rows this
        ''' table makes, because NewRowFromBuilder builds each of them as an OrdersDetailsRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As OrdersDetailsRow
            Get
                Return CType(Me.Rows(index), OrdersDetailsRow)
            End Get
        End Property

        ''' <summary>
        ''' The set reads this property as the child column of Orders_OrdersDetails, so this column
        ''' carries the foreign key and receives the cascaded OrderID updates and deletes from
        ''' Orders.
        ''' </summary>
        Public ReadOnly Property OrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        Public ReadOnly Property ProductIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductID
            End Get
        End Property

        Public ReadOnly Property ProductPLUCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductPLUCode
            End Get
        End Property

        Public ReadOnly Property ProductDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductDescription
            End Get
        End Property

        Public ReadOnly Property CyhperTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCyhperType
            End Get
        End Property

        Public ReadOnly Property CompanyTypeDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyTypeDesc
            End Get
        End Property

        Public ReadOnly Property ProductTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductType
            End Get
        End Property

        Public ReadOnly Property ProductPackagingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductPackaging
            End Get
        End Property

        Public ReadOnly Property ProductCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductCost
            End Get
        End Property

        Public ReadOnly Property ProductTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductTax
            End Get
        End Property

        Public ReadOnly Property OrderItemWeightBasedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemWeightBased
            End Get
        End Property

        Public ReadOnly Property OrderItemTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemType
            End Get
        End Property

        Public ReadOnly Property ItemUnitPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemUnitPrice
            End Get
        End Property

        Public ReadOnly Property ItemQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemQuantity
            End Get
        End Property

        Public ReadOnly Property ItemTotalPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemTotalPrice
            End Get
        End Property

        Public ReadOnly Property ItemtotalCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemtotalCost
            End Get
        End Property

        Public ReadOnly Property OrderItemWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemWeight
            End Get
        End Property

        Public ReadOnly Property OrderItemQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemQuantity
            End Get
        End Property

        Public ReadOnly Property ProductPickColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductPick
            End Get
        End Property

        Public ReadOnly Property PriceChangeReasonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriceChangeReason
            End Get
        End Property

        Public ReadOnly Property OrderItemNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemNote
            End Get
        End Property

        Public ReadOnly Property InPickingListColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInPickingList
            End Get
        End Property

        Public ReadOnly Property OrderDetailsIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderDetailsID
            End Get
        End Property

        Public ReadOnly Property OrderItemPickInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemPickInfo
            End Get
        End Property

        Public ReadOnly Property OrderItemStatusCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemStatusCode
            End Get
        End Property

        Public ReadOnly Property OrderItemReadyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderItemReady
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add checks the foreign key here: with EnforceConstraints on, a row whose OrderID
        ''' names no existing order throws InvalidConstraintException and is not added. A row made
        ''' by another table's NewRow throws ArgumentException.
        ''' </summary>
        Public Overloads Sub AddOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Returns a detached OrdersDetailsRow with the column defaults; it joins the table through
        ''' AddOrdersDetailsRow.
        ''' </summary>
        Public Overloads Function NewOrdersDetailsRow() As OrdersDetailsRow
            ' NewRow goes through NewRowFromBuilder, so this cast cannot fail; values set on the
            ' row are not checked against the foreign key until it is added.
            Return CType(Me.NewRow, OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' Every row the table makes, also while loading or merging, is a OrdersDetailsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base class calls this whenever it needs a new row, for example from NewRow or
            ' ImportRow, which is why the casts in Item and NewOrdersDetailsRow succeed.
            Return New OrdersDetailsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            ' The base class uses this type when it creates row arrays, so arrays returned by
            ' Select have OrdersDetailsRow as their element type.
            Return GetType(OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' Lets callers run For Each over the table; each item is a row typed as Object.
        ''' </summary>
        Public Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            ' Same enumeration as in the Orders table: rows come out in Rows order with Deleted
            ' ones included, and changing Rows mid-loop throws InvalidOperationException.
            Return Me.Rows.GetEnumerator
        End Function

    End Class

End Class
