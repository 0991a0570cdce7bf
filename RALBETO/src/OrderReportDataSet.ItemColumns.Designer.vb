Partial Public Class OrderReportDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OrdersDetailsRow
        Inherits Global.System.Data.DataRow
        
        Private tableOrdersDetails As OrdersDetailsDataTable
        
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
        
        Public Property OrderCartonCount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderCartonCountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderCartonCount because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderCartonCountColumn) = value
            End Set
        End Property
        
        Public Function IsOrderCartonCountNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderCartonCountColumn)
        End Function
        
        Public Sub SetOrderCartonCountNull()
            Me(Me.tableOrdersDetails.OrderCartonCountColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderHookCount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderHookCountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderHookCount because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderHookCountColumn) = value
            End Set
        End Property
        
        Public Function IsOrderHookCountNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderHookCountColumn)
        End Function
        
        Public Sub SetOrderHookCountNull()
            Me(Me.tableOrdersDetails.OrderHookCountColumn) = Global.System.Convert.DBNull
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
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class OrdersDetailsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As OrdersDetailsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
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
    
    Public Delegate Sub OrdersDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As OrdersDetailsRowChangeEvent)
End Class
