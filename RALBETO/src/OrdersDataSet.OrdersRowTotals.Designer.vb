Option Strict Off
Option Explicit On

Partial Public Class OrdersDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OrdersRow
        Inherits Global.System.Data.DataRow
        
        Public Function IsOrderTotalItemPickedNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalItemPickedColumn)
        End Function
        
        Public Sub SetOrderTotalItemPickedNull()
            Me(Me.tableOrders.OrderTotalItemPickedColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property OrderTotalItemPickedWeight() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrders.OrderTotalItemPickedWeightColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderTotalItemPickedWeight because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrders.OrderTotalItemPickedWeightColumn) = value
            End Set
        End Property
        
        Public Function IsOrderTotalItemPickedWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalItemPickedWeightColumn)
        End Function
        
        Public Sub SetOrderTotalItemPickedWeightNull()
            Me(Me.tableOrders.OrderTotalItemPickedWeightColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class OrdersRowChangeEvent
        Inherits Global.System.EventArgs
        
        Public eventRow As OrdersRow
        
        Public eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As OrdersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As OrdersRow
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
    
    Public Delegate Sub OrdersRowChangeEventHandler(ByVal sender As Object, ByVal e As OrdersRowChangeEvent)
    
End Class
