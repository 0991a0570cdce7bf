Option Strict Off
Option Explicit On

Partial Public Class OrdersDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OrdersDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Overloads Function NewOrdersRow() As OrdersRow
            Dim rowOrdersRow As OrdersRow = CType(Me.NewRow,OrdersRow)
            Return rowOrdersRow
        End Function
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OrdersRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OrdersRow)
        End Function
        
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent OrdersRowChanged(Me, New OrdersRowChangeEvent(CType(e.Row,OrdersRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent OrdersRowChanging(Me, New OrdersRowChangeEvent(CType(e.Row,OrdersRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent OrdersRowDeleted(Me, New OrdersRowChangeEvent(CType(e.Row,OrdersRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent OrdersRowDeleting(Me, New OrdersRowChangeEvent(CType(e.Row,OrdersRow), e.Action))
        End Sub
        
        Public Sub RemoveOrdersRow(ByVal row As OrdersRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class OrdersDetailsRow
        Inherits Global.System.Data.DataRow
        
        Public tableOrdersDetails As OrdersDetailsDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOrdersDetails = CType(Me.Table,OrdersDetailsDataTable)
        End Sub
        
        Public Function GetOrdersRow() As OrdersRow
            Return CType(Me.GetParentRow("Orders_OrdersDetails"),OrdersRow)
        End Function
        
        Public Property OrderID() As Integer
            Get
                Return CType(Me(Me.tableOrdersDetails.OrderIDColumn),Integer)
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderIDColumn) = value
            End Set
        End Property
        
        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderIDColumn)
        End Function
        
        Public Property ProductID() As Integer
            Get
                Return CType(Me(Me.tableOrdersDetails.ProductIDColumn),Integer)
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductIDColumn)
        End Function
        
        Public Property ProductPLUCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductPLUCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = value
            End Set
        End Property
        
        Public Function IsProductPLUCodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPLUCodeColumn)
        End Function
        
        Public Sub SetProductPLUCodeNull()
            Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductDescriptionColumn) = value
            End Set
        End Property
        
        Public Function IsProductDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductDescriptionColumn)
        End Function
        
        Public Sub SetProductDescriptionNull()
            Me(Me.tableOrdersDetails.ProductDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CyhperType() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CyhperTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CyhperType because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CyhperTypeColumn) = value
            End Set
        End Property
        
        Public Function IsCyhperTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CyhperTypeColumn)
        End Function
        
        Public Sub SetCyhperTypeNull()
            Me(Me.tableOrdersDetails.CyhperTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CompanyTypeDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyTypeDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyTypeDescNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTypeDescColumn)
        End Function
        
        Public Sub SetCompanyTypeDescNull()
            Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductType() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductType because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductTypeColumn) = value
            End Set
        End Property
        
        Public Function IsProductTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductTypeColumn)
        End Function
        
        Public Sub SetProductTypeNull()
            Me(Me.tableOrdersDetails.ProductTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductPackaging() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductPackagingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPackaging because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductPackagingColumn) = value
            End Set
        End Property
        
        Public Function IsProductPackagingNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPackagingColumn)
        End Function
        
        Public Sub SetProductPackagingNull()
            Me(Me.tableOrdersDetails.ProductPackagingColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCost() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductCostColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCost because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductCostColumn) = value
            End Set
        End Property
        
        Public Function IsProductCostNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductCostColumn)
        End Function
        
        Public Sub SetProductCostNull()
            Me(Me.tableOrdersDetails.ProductCostColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductTax() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductTaxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductTax because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductTaxColumn) = value
            End Set
        End Property
        
        Public Function IsProductTaxNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductTaxColumn)
        End Function
        
        Public Sub SetProductTaxNull()
            Me(Me.tableOrdersDetails.ProductTaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemWeightBased() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemWeightBased because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemWeightBasedNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightBasedColumn)
        End Function
        
        Public Sub SetOrderItemWeightBasedNull()
            Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemType() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemType because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemTypeColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemTypeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemTypeColumn)
        End Function
        
        Public Sub SetOrderItemTypeNull()
            Me(Me.tableOrdersDetails.OrderItemTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ItemUnitPrice() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ItemUnitPriceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ItemUnitPrice because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = value
            End Set
        End Property
        
        Public Function IsItemUnitPriceNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemUnitPriceColumn)
        End Function
        
        Public Sub SetItemUnitPriceNull()
            Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ItemQuantity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ItemQuantityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ItemQuantityColumn) = value
            End Set
        End Property
        
        Public Function IsItemQuantityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemQuantityColumn)
        End Function
        
        Public Sub SetItemQuantityNull()
            Me(Me.tableOrdersDetails.ItemQuantityColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ItemTotalPrice() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ItemTotalPriceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ItemTotalPrice because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ItemTotalPriceColumn) = value
            End Set
        End Property
        
        Public Function IsItemTotalPriceNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemTotalPriceColumn)
        End Function
        
        Public Sub SetItemTotalPriceNull()
            Me(Me.tableOrdersDetails.ItemTotalPriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ItemtotalCost() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ItemtotalCostColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ItemtotalCost because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ItemtotalCostColumn) = value
            End Set
        End Property
        
        Public Function IsItemtotalCostNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemtotalCostColumn)
        End Function
        
        Public Sub SetItemtotalCostNull()
            Me(Me.tableOrdersDetails.ItemtotalCostColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemWeight because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemWeightColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightColumn)
        End Function
        
        Public Sub SetOrderItemWeightNull()
            Me(Me.tableOrdersDetails.OrderItemWeightColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemQuantity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemQuantityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemQuantityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemQuantityColumn)
        End Function
        
        Public Sub SetOrderItemQuantityNull()
            Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductPick() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductPickColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPick because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductPickColumn) = value
            End Set
        End Property
        
        Public Function IsProductPickNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPickColumn)
        End Function
        
        Public Sub SetProductPickNull()
            Me(Me.tableOrdersDetails.ProductPickColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property PriceChangeReason() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.PriceChangeReasonColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value PriceChangeReason because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.PriceChangeReasonColumn) = value
            End Set
        End Property
        
        Public Function IsPriceChangeReasonNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.PriceChangeReasonColumn)
        End Function
        
        Public Sub SetPriceChangeReasonNull()
            Me(Me.tableOrdersDetails.PriceChangeReasonColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemNote() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemNoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemNote because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemNoteColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemNoteNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemNoteColumn)
        End Function
        
        Public Sub SetOrderItemNoteNull()
            Me(Me.tableOrdersDetails.OrderItemNoteColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property InPickingList() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.InPickingListColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value InPickingList because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.InPickingListColumn) = value
            End Set
        End Property
        
        Public Function IsInPickingListNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.InPickingListColumn)
        End Function
        
        Public Sub SetInPickingListNull()
            Me(Me.tableOrdersDetails.InPickingListColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderDetailsID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderDetailsIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderDetailsID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderDetailsIDColumn) = value
            End Set
        End Property
        
        Public Function IsOrderDetailsIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderDetailsIDColumn)
        End Function
        
        Public Sub SetOrderDetailsIDNull()
            Me(Me.tableOrdersDetails.OrderDetailsIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemPickInfo() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemPickInfoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemPickInfo because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemPickInfoColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemPickInfoNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemPickInfoColumn)
        End Function
        
        Public Sub SetOrderItemPickInfoNull()
            Me(Me.tableOrdersDetails.OrderItemPickInfoColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemStatusCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemStatusCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemStatusCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemStatusCodeColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemStatusCodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemStatusCodeColumn)
        End Function
        
        Public Sub SetOrderItemStatusCodeNull()
            Me(Me.tableOrdersDetails.OrderItemStatusCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderItemReady() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemReadyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemReady because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemReadyColumn) = value
            End Set
        End Property
        
        Public Function IsOrderItemReadyNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemReadyColumn)
        End Function
        
        Public Sub SetOrderItemReadyNull()
            Me(Me.tableOrdersDetails.OrderItemReadyColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class OrdersDetailsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Public eventRow As OrdersDetailsRow
        
        Public eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As OrdersDetailsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As OrdersDetailsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class OrdersRow
        Inherits Global.System.Data.DataRow
        
        Public tableOrders As OrdersDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOrders = CType(Me.Table,OrdersDataTable)
        End Sub
        
        Public Function GetOrdersDetailsRows() As OrdersDetailsRow()
            Return CType(Me.GetChildRows("Orders_OrdersDetails"),OrdersDetailsRow())
        End Function
        
        Public Property OrderID() As Integer
            Get
                Return CType(Me(Me.tableOrders.OrderIDColumn),Integer)
            End Get
            Set
                Me(Me.tableOrders.OrderIDColumn) = value
            End Set
        End Property
        
        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderIDColumn)
        End Function
        
        Public Property EmployeeID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrders.EmployeeIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value EmployeeID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrders.EmployeeIDColumn) = value
            End Set
        End Property
        
        Public Function IsEmployeeIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.EmployeeIDColumn)
        End Function
        
        Public Sub SetEmployeeIDNull()
            Me(Me.tableOrders.EmployeeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property SalesRepID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrders.SalesRepIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value SalesRepID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrders.SalesRepIDColumn) = value
            End Set
        End Property
        
        Public Function IsSalesRepIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.SalesRepIDColumn)
        End Function
        
        Public Sub SetSalesRepIDNull()
            Me(Me.tableOrders.SalesRepIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CompanyID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrders.CompanyIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrders.CompanyIDColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.CompanyIDColumn)
        End Function
        
        Public Sub SetCompanyIDNull()
            Me(Me.tableOrders.CompanyIDColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
