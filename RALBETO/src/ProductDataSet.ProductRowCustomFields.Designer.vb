Option Strict Off
Option Explicit On

Partial Public Class ProductDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ProductRow
        Inherits Global.System.Data.DataRow
        
        Public Property PriceLvl29() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableProduct.PriceLvl29Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value PriceLvl29 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.PriceLvl29Column) = value
            End Set
        End Property
        
        Public Function IsPriceLvl29Null() As Boolean
            Return Me.IsNull(Me.tableProduct.PriceLvl29Column)
        End Function
        
        Public Sub SetPriceLvl29Null()
            Me(Me.tableProduct.PriceLvl29Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property PriceLvl30() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableProduct.PriceLvl30Column),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value PriceLvl30 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.PriceLvl30Column) = value
            End Set
        End Property
        
        Public Function IsPriceLvl30Null() As Boolean
            Return Me.IsNull(Me.tableProduct.PriceLvl30Column)
        End Function
        
        Public Sub SetPriceLvl30Null()
            Me(Me.tableProduct.PriceLvl30Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductWeightBased() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductWeightBasedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductWeightBased because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductWeightBasedColumn) = value
            End Set
        End Property
        
        Public Function IsProductWeightBasedNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductWeightBasedColumn)
        End Function
        
        Public Sub SetProductWeightBasedNull()
            Me(Me.tableProduct.ProductWeightBasedColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductWeight because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductWeightColumn) = value
            End Set
        End Property
        
        Public Function IsProductWeightNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductWeightColumn)
        End Function
        
        Public Sub SetProductWeightNull()
            Me(Me.tableProduct.ProductWeightColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductOrderWarn() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductOrderWarnColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductOrderWarn because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductOrderWarnColumn) = value
            End Set
        End Property
        
        Public Function IsProductOrderWarnNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductOrderWarnColumn)
        End Function
        
        Public Sub SetProductOrderWarnNull()
            Me(Me.tableProduct.ProductOrderWarnColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCustomText1() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCustomText1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomText1 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCustomText1Column) = value
            End Set
        End Property
        
        Public Function IsProductCustomText1Null() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCustomText1Column)
        End Function
        
        Public Sub SetProductCustomText1Null()
            Me(Me.tableProduct.ProductCustomText1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCustomText2() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCustomText2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomText2 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCustomText2Column) = value
            End Set
        End Property
        
        Public Function IsProductCustomText2Null() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCustomText2Column)
        End Function
        
        Public Sub SetProductCustomText2Null()
            Me(Me.tableProduct.ProductCustomText2Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCustomText3() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCustomText3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomText3 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCustomText3Column) = value
            End Set
        End Property
        
        Public Function IsProductCustomText3Null() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCustomText3Column)
        End Function
        
        Public Sub SetProductCustomText3Null()
            Me(Me.tableProduct.ProductCustomText3Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCustomText4() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCustomText4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomText4 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCustomText4Column) = value
            End Set
        End Property
        
        Public Function IsProductCustomText4Null() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCustomText4Column)
        End Function
        
        Public Sub SetProductCustomText4Null()
            Me(Me.tableProduct.ProductCustomText4Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCustomText5() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCustomText5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomText5 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCustomText5Column) = value
            End Set
        End Property
        
        Public Function IsProductCustomText5Null() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCustomText5Column)
        End Function
        
        Public Sub SetProductCustomText5Null()
            Me(Me.tableProduct.ProductCustomText5Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductReplacementCode1() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductReplacementCode1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductReplacementCode1 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductReplacementCode1Column) = value
            End Set
        End Property
        
        Public Function IsProductReplacementCode1Null() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductReplacementCode1Column)
        End Function
        
        Public Sub SetProductReplacementCode1Null()
            Me(Me.tableProduct.ProductReplacementCode1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductReplacementCode2() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductReplacementCode2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductReplacementCode2 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductReplacementCode2Column) = value
            End Set
        End Property
        
        Public Function IsProductReplacementCode2Null() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductReplacementCode2Column)
        End Function
        
        Public Sub SetProductReplacementCode2Null()
            Me(Me.tableProduct.ProductReplacementCode2Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCurrentQTY() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCurrentQTYColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCurrentQTY because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCurrentQTYColumn) = value
            End Set
        End Property
        
        Public Function IsProductCurrentQTYNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCurrentQTYColumn)
        End Function
        
        Public Sub SetProductCurrentQTYNull()
            Me(Me.tableProduct.ProductCurrentQTYColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCurrentWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCurrentWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCurrentWeight because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCurrentWeightColumn) = value
            End Set
        End Property
        
        Public Function IsProductCurrentWeightNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCurrentWeightColumn)
        End Function
        
        Public Sub SetProductCurrentWeightNull()
            Me(Me.tableProduct.ProductCurrentWeightColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class ProductRowChangeEvent
        Inherits Global.System.EventArgs
        
        Public eventRow As ProductRow
        
        Public eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As ProductRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As ProductRow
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
    
    Public Delegate Sub ProductExceptionRowChangeEventHandler(ByVal sender As Object, ByVal e As ProductExceptionRowChangeEvent)
    
    Public Delegate Sub ProductRowChangeEventHandler(ByVal sender As Object, ByVal e As ProductRowChangeEvent)
    
End Class
