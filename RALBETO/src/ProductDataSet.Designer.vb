Option Strict Off
Option Explicit On

Partial Public Class ProductDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ProductDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Overloads Function NewProductRow() As ProductRow
            Dim rowProductRow As ProductRow = CType(Me.NewRow,ProductRow)
            Return rowProductRow
        End Function
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ProductRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ProductRow)
        End Function
        
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ProductRowChangedEvent) Is Nothing) Then
                RaiseEvent ProductRowChanged(Me, New ProductRowChangeEvent(CType(e.Row,ProductRow), e.Action))
            End If
        End Sub
        
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ProductRowChangingEvent) Is Nothing) Then
                RaiseEvent ProductRowChanging(Me, New ProductRowChangeEvent(CType(e.Row,ProductRow), e.Action))
            End If
        End Sub
        
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ProductRowDeletedEvent) Is Nothing) Then
                RaiseEvent ProductRowDeleted(Me, New ProductRowChangeEvent(CType(e.Row,ProductRow), e.Action))
            End If
        End Sub
        
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ProductRowDeletingEvent) Is Nothing) Then
                RaiseEvent ProductRowDeleting(Me, New ProductRowChangeEvent(CType(e.Row,ProductRow), e.Action))
            End If
        End Sub
        
        Public Sub RemoveProductRow(ByVal row As ProductRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ProductExceptionRow
        Inherits Global.System.Data.DataRow
        
        Public tableProductException As ProductExceptionDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableProductException = CType(Me.Table,ProductExceptionDataTable)
        End Sub
        
        Public Function GetProductRow() As ProductRow
            Return CType(Me.GetParentRow("Product_ProductException"),ProductRow)
        End Function
        
        Public Property ProductID() As Integer
            Get
                Return CType(Me(Me.tableProductException.ProductIDColumn),Integer)
            End Get
            Set
                Me(Me.tableProductException.ProductIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductIDNull() As Boolean
            Return Me.IsNull(Me.tableProductException.ProductIDColumn)
        End Function
        
        Public Property CompanyID() As Integer
            Get
                Return CType(Me(Me.tableProductException.CompanyIDColumn),Integer)
            End Get
            Set
                Me(Me.tableProductException.CompanyIDColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableProductException.CompanyIDColumn)
        End Function
        
        Public Property CompanyName() As String
            Get
                Try 
                    Return CType(Me(Me.tableProductException.CompanyNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProductException.CompanyNameColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableProductException.CompanyNameColumn)
        End Function
        
        Public Sub SetCompanyNameNull()
            Me(Me.tableProductException.CompanyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ExceptionPrice() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableProductException.ExceptionPriceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ExceptionPrice because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProductException.ExceptionPriceColumn) = value
            End Set
        End Property
        
        Public Function IsExceptionPriceNull() As Boolean
            Return Me.IsNull(Me.tableProductException.ExceptionPriceColumn)
        End Function
        
        Public Sub SetExceptionPriceNull()
            Me(Me.tableProductException.ExceptionPriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ExceptionStartDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableProductException.ExceptionStartDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ExceptionStartDate because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProductException.ExceptionStartDateColumn) = value
            End Set
        End Property
        
        Public Function IsExceptionStartDateNull() As Boolean
            Return Me.IsNull(Me.tableProductException.ExceptionStartDateColumn)
        End Function
        
        Public Sub SetExceptionStartDateNull()
            Me(Me.tableProductException.ExceptionStartDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ExceptionEndDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableProductException.ExceptionEndDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ExceptionEndDate because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProductException.ExceptionEndDateColumn) = value
            End Set
        End Property
        
        Public Function IsExceptionEndDateNull() As Boolean
            Return Me.IsNull(Me.tableProductException.ExceptionEndDateColumn)
        End Function
        
        Public Sub SetExceptionEndDateNull()
            Me(Me.tableProductException.ExceptionEndDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ExceptionDateRequired() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableProductException.ExceptionDateRequiredColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ExceptionDateRequired because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProductException.ExceptionDateRequiredColumn) = value
            End Set
        End Property
        
        Public Function IsExceptionDateRequiredNull() As Boolean
            Return Me.IsNull(Me.tableProductException.ExceptionDateRequiredColumn)
        End Function
        
        Public Sub SetExceptionDateRequiredNull()
            Me(Me.tableProductException.ExceptionDateRequiredColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ExceptionActive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableProductException.ExceptionActiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ExceptionActive because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProductException.ExceptionActiveColumn) = value
            End Set
        End Property
        
        Public Function IsExceptionActiveNull() As Boolean
            Return Me.IsNull(Me.tableProductException.ExceptionActiveColumn)
        End Function
        
        Public Sub SetExceptionActiveNull()
            Me(Me.tableProductException.ExceptionActiveColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class ProductExceptionRowChangeEvent
        Inherits Global.System.EventArgs
        
        Public eventRow As ProductExceptionRow
        
        Public eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As ProductExceptionRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As ProductExceptionRow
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
    Partial Public Class ProductRow
        Inherits Global.System.Data.DataRow
        
        Public tableProduct As ProductDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableProduct = CType(Me.Table,ProductDataTable)
        End Sub
        
        Public Function GetProductExceptionRows() As ProductExceptionRow()
            Return CType(Me.GetChildRows("Product_ProductException"),ProductExceptionRow())
        End Function
        
        Public Property ProductID() As Integer
            Get
                Return CType(Me(Me.tableProduct.ProductIDColumn),Integer)
            End Get
            Set
                Me(Me.tableProduct.ProductIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductIDNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductIDColumn)
        End Function
        
        Public Property ProductPLUCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductPLUCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductPLUCodeColumn) = value
            End Set
        End Property
        
        Public Function IsProductPLUCodeNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductPLUCodeColumn)
        End Function
        
        Public Sub SetProductPLUCodeNull()
            Me(Me.tableProduct.ProductPLUCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductEANBarcode() As Long
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductEANBarcodeColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductEANBarcode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductEANBarcodeColumn) = value
            End Set
        End Property
        
        Public Function IsProductEANBarcodeNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductEANBarcodeColumn)
        End Function
        
        Public Sub SetProductEANBarcodeNull()
            Me(Me.tableProduct.ProductEANBarcodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductAccountingCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductAccountingCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductAccountingCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductAccountingCodeColumn) = value
            End Set
        End Property
        
        Public Function IsProductAccountingCodeNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductAccountingCodeColumn)
        End Function
        
        Public Sub SetProductAccountingCodeNull()
            Me(Me.tableProduct.ProductAccountingCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductCustomerCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductCustomerCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomerCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductCustomerCodeColumn) = value
            End Set
        End Property
        
        Public Function IsProductCustomerCodeNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductCustomerCodeColumn)
        End Function
        
        Public Sub SetProductCustomerCodeNull()
            Me(Me.tableProduct.ProductCustomerCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductDescriptionColumn) = value
            End Set
        End Property
        
        Public Function IsProductDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductDescriptionColumn)
        End Function
        
        Public Sub SetProductDescriptionNull()
            Me(Me.tableProduct.ProductDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductBrandName() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductBrandNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductBrandName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductBrandNameColumn) = value
            End Set
        End Property
        
        Public Function IsProductBrandNameNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductBrandNameColumn)
        End Function
        
        Public Sub SetProductBrandNameNull()
            Me(Me.tableProduct.ProductBrandNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CyhperType() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.CyhperTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CyhperType because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.CyhperTypeColumn) = value
            End Set
        End Property
        
        Public Function IsCyhperTypeNull() As Boolean
            Return Me.IsNull(Me.tableProduct.CyhperTypeColumn)
        End Function
        
        Public Sub SetCyhperTypeNull()
            Me(Me.tableProduct.CyhperTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CompanyTypeID() As Short
            Get
                Try 
                    Return CType(Me(Me.tableProduct.CompanyTypeIDColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyTypeID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.CompanyTypeIDColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableProduct.CompanyTypeIDColumn)
        End Function
        
        Public Sub SetCompanyTypeIDNull()
            Me(Me.tableProduct.CompanyTypeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CompanyTypeDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.CompanyTypeDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.CompanyTypeDescColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyTypeDescNull() As Boolean
            Return Me.IsNull(Me.tableProduct.CompanyTypeDescColumn)
        End Function
        
        Public Sub SetCompanyTypeDescNull()
            Me(Me.tableProduct.CompanyTypeDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductTypeID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductTypeIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductTypeID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductTypeIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductTypeIDColumn)
        End Function
        
        Public Sub SetProductTypeIDNull()
            Me(Me.tableProduct.ProductTypeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductTypeOrder() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductTypeOrderColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductTypeOrder because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductTypeOrderColumn) = value
            End Set
        End Property
        
        Public Function IsProductTypeOrderNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductTypeOrderColumn)
        End Function
        
        Public Sub SetProductTypeOrderNull()
            Me(Me.tableProduct.ProductTypeOrderColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductType() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductType because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductTypeColumn) = value
            End Set
        End Property
        
        Public Function IsProductTypeNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductTypeColumn)
        End Function
        
        Public Sub SetProductTypeNull()
            Me(Me.tableProduct.ProductTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductPackagingID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductPackagingIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPackagingID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductPackagingIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductPackagingIDNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductPackagingIDColumn)
        End Function
        
        Public Sub SetProductPackagingIDNull()
            Me(Me.tableProduct.ProductPackagingIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductPackaging() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductPackagingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPackaging because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductPackagingColumn) = value
            End Set
        End Property
        
        Public Function IsProductPackagingNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductPackagingColumn)
        End Function
        
        Public Sub SetProductPackagingNull()
            Me(Me.tableProduct.ProductPackagingColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductLocationID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductLocationIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductLocationID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductLocationIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductLocationIDNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductLocationIDColumn)
        End Function
        
        Public Sub SetProductLocationIDNull()
            Me(Me.tableProduct.ProductLocationIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductLocationDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductLocationDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductLocationDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductLocationDescriptionColumn) = value
            End Set
        End Property
        
        Public Function IsProductLocationDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductLocationDescriptionColumn)
        End Function
        
        Public Sub SetProductLocationDescriptionNull()
            Me(Me.tableProduct.ProductLocationDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductAreaID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductAreaIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductAreaID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductAreaIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductAreaIDNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductAreaIDColumn)
        End Function
        
        Public Sub SetProductAreaIDNull()
            Me(Me.tableProduct.ProductAreaIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductAreaDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductAreaDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductAreaDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductAreaDescriptionColumn) = value
            End Set
        End Property
        
        Public Function IsProductAreaDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductAreaDescriptionColumn)
        End Function
        
        Public Sub SetProductAreaDescriptionNull()
            Me(Me.tableProduct.ProductAreaDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductGroupID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductGroupIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductGroupID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductGroupIDColumn) = value
            End Set
        End Property
        
        Public Function IsProductGroupIDNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductGroupIDColumn)
        End Function
        
        Public Sub SetProductGroupIDNull()
            Me(Me.tableProduct.ProductGroupIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property ProductGroupDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.ProductGroupDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductGroupDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.ProductGroupDescriptionColumn) = value
            End Set
        End Property
        
        Public Function IsProductGroupDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableProduct.ProductGroupDescriptionColumn)
        End Function
        
        Public Sub SetProductGroupDescriptionNull()
            Me(Me.tableProduct.ProductGroupDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property SpecieCode() As Short
            Get
                Try 
                    Return CType(Me(Me.tableProduct.SpecieCodeColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value SpecieCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.SpecieCodeColumn) = value
            End Set
        End Property
        
        Public Function IsSpecieCodeNull() As Boolean
            Return Me.IsNull(Me.tableProduct.SpecieCodeColumn)
        End Function
        
        Public Sub SetSpecieCodeNull()
            Me(Me.tableProduct.SpecieCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property SpecieDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableProduct.SpecieDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value SpecieDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProduct.SpecieDescriptionColumn) = value
            End Set
        End Property
        
        Public Function IsSpecieDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableProduct.SpecieDescriptionColumn)
        End Function
        
        Public Sub SetSpecieDescriptionNull()
            Me(Me.tableProduct.SpecieDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
