Option Strict Off
Option Explicit On

Partial Public Class OrderReportDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OrdersDetailsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Raised after a change to a row in this table has been applied, such as an add or a field
        ''' write; handlers get the row already cast to OrdersDetailsRow, plus the DataRowAction
        ''' that caused the change.
        ''' </summary>
        Public Event OrdersDetailsRowChanged As OrdersDetailsRowChangeEventHandler
        
        ''' <summary>
        ''' Raised before a change is applied, while the new value is still pending; an exception
        ''' thrown from a handler stops the change.
        ''' </summary>
        Public Event OrdersDetailsRowChanging As OrdersDetailsRowChangeEventHandler
        
        ''' <summary>
        ''' Raised after a row has been marked deleted; its current values can then no longer be
        ''' read, so handlers must ask for DataRowVersion.Original to see what it held.
        ''' </summary>
        Public Event OrdersDetailsRowDeleted As OrdersDetailsRowChangeEventHandler
        
        ''' <summary>
        ''' Raised just before a row is marked deleted, while its current values can still be read.
        ''' </summary>
        Public Event OrdersDetailsRowDeleting As OrdersDetailsRowChangeEventHandler
        
        ''' <summary>
        ''' Returns a detached row with this table's columns and default values; it does not join
        ''' Rows, and no change events fire for it, until it is passed to Rows.Add.
        ''' </summary>
        Public Overloads Function NewOrdersDetailsRow() As OrdersDetailsRow
            ' NewRow builds its row through NewRowFromBuilder below, which is what makes this
            ' narrowing cast succeed.
            Return CType(Me.NewRow,OrdersDetailsRow)
        End Function
        
        ''' <summary>
        ''' The base table calls this whenever it needs a row object, including for NewRow and when
        ''' loading or merging data; the casts in the event overrides below rely on rows of this
        ''' table being OrdersDetailsRow instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OrdersDetailsRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base table which element type to use when it builds arrays of rows, so arrays
        ''' such as those from Select can be cast to OrdersDetailsRow arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OrdersDetailsRow)
        End Function
        
        ''' <summary>
        ''' The base call comes first, so plain RowChanged listeners run before typed
        ''' OrdersDetailsRowChanged listeners; if a base listener throws, the typed event is not
        ''' raised at all.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' OrdersDetailsRowChangedEvent is the hidden delegate field Visual Basic creates for
            ' the event; it is Nothing while no handler is attached, and then no event argument
            ' object is built.
            If (Not (Me.OrdersDetailsRowChangedEvent) Is Nothing) Then
                ' The argument carries the same row object as e.Row, so a handler that edits it
                ' edits the table's row.
                RaiseEvent OrdersDetailsRowChanged(Me, New OrdersDetailsRowChangeEvent(CType(e.Row,OrdersDetailsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' The order matches OnRowChanged: base RowChanging listeners run first, and if one of them
        ''' throws, the typed event is skipped and the pending change is not applied.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.OrdersDetailsRowChangingEvent) Is Nothing) Then
                ' The typed argument passes e.Action through unchanged, for example
                ' DataRowAction.Change for a field write or DataRowAction.Add when the row is
                ' added.
                RaiseEvent OrdersDetailsRowChanging(Me, New OrdersDetailsRowChangeEvent(CType(e.Row,OrdersDetailsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' By the time this runs, e.Row is in the Deleted state, and typed handlers receive that
        ''' same deleted row.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            ' Like the other overrides, this skips building the argument when no typed handler is
            ' attached.
            If (Not (Me.OrdersDetailsRowDeletedEvent) Is Nothing) Then
                RaiseEvent OrdersDetailsRowDeleted(Me, New OrdersDetailsRowChangeEvent(CType(e.Row,OrdersDetailsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs before the row is marked deleted, so both base and typed handlers can still read
        ''' current values; a base listener that throws keeps the typed event from being raised.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.OrdersDetailsRowDeletingEvent) Is Nothing) Then
                RaiseEvent OrdersDetailsRowDeleting(Me, New OrdersDetailsRowChangeEvent(CType(e.Row,OrdersDetailsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove deletes the row and accepts that deletion at once, so the row leaves the
        ''' table with no pending delete for a later adapter update; DataRow.Delete is the call that
        ''' keeps a pending delete.
        ''' </summary>
        Public Sub RemoveOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            ' Because removal goes through a delete, the Deleting and Deleted overrides above run,
            ' and the typed deletion events fire for it too.
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class OrdersDetailsRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Friend keeps code outside this assembly from building rows directly; rows come from the
        ''' table's NewRowFromBuilder, with a builder bound to that table.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor has already bound the row to its table through the builder, so
            ' Me.Table is set and the cast can be made here.
            Me.tableOrdersDetails = CType(Me.Table,OrdersDetailsDataTable)
        End Sub
        
        ''' <summary>
        ''' A getter for a nullable column that cannot return DBNull as an Integer; it throws
        ''' instead, so a 0 that is read back is a stored 0 and not a missing value.
        ''' </summary>
        Public Property OrderID() As Integer
            Get
                Try 
                    ' The indexer returns the current version as Object; on a deleted row, reading
                    ' it throws before any cast is tried.
                    Return CType(Me(Me.tableOrdersDetails.OrderIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    ' For example, if a row was loaded with OrderID as DBNull, reading OrderID
                    ' throws this exception, with a message naming the column and the cast failure
                    ' as its inner exception.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderID because it is DBNull.", e)
                End Try
            End Get
            Set
                ' On a row attached to the table, writing through the indexer raises RowChanging
                ' and then RowChanged, and so the typed events; between BeginEdit and EndEdit
                ' those row events wait until EndEdit.
                Me(Me.tableOrdersDetails.OrderIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns True when the stored value is DBNull; checking this first lets a caller avoid
        ''' the exception the OrderID getter throws in that case.
        ''' </summary>
        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderIDColumn)
        End Function
        
        ''' <summary>
        ''' Convert.DBNull is the same object as DBNull.Value; if the column does not allow nulls,
        ''' this assignment throws NoNullAllowedException, and the value is left unchanged.
        ''' </summary>
        Public Sub SetOrderIDNull()
            Me(Me.tableOrdersDetails.OrderIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Even as a String, the property cannot hand back DBNull: the getter throws rather than
        ''' returning Nothing or an empty string, so an empty string that is read back was stored as
        ''' one.
        ''' </summary>
        Public Property OrderAccountID() As String
            Get
                Try 
                    ' With Option Strict Off, CType on the Object from the indexer goes through
                    ' the Visual Basic conversion runtime, which rejects DBNull with
                    ' InvalidCastException; that is the exception caught below.
                    Return CType(Me(Me.tableOrdersDetails.OrderAccountIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderAccountID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderAccountIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' True and an empty OrderAccountID are different states; only DBNull makes this return
        ''' True.
        ''' </summary>
        Public Function IsOrderAccountIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderAccountIDColumn)
        End Function
        
        ''' <summary>
        ''' Setting DBNull raises the same changing and changed row events as any other write.
        ''' </summary>
        Public Sub SetOrderAccountIDNull()
            Me(Me.tableOrdersDetails.OrderAccountIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Follows the OrderAccountID pattern: read, cast, and turn a DBNull failure into
        ''' StrongTypingException.
        ''' </summary>
        Public Property CreditReasonDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CreditReasonDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CreditReasonDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CreditReasonDescriptionColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Test this before reading CreditReasonDescription on rows where no credit reason was
        ''' stored.
        ''' </summary>
        Public Function IsCreditReasonDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CreditReasonDescriptionColumn)
        End Function
        
        Public Sub SetCreditReasonDescriptionNull()
            Me(Me.tableOrdersDetails.CreditReasonDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The invoice number is held as text, so any leading zeros or letters are kept as stored.
        ''' </summary>
        Public Property CreditInvoiceNum() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CreditInvoiceNumColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message names the property, so a report that fails here points to the
                    ' column whose value was missing.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CreditInvoiceNum because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CreditInvoiceNumColumn) = value
            End Set
        End Property
        
        Public Function IsCreditInvoiceNumNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CreditInvoiceNumColumn)
        End Function
        
        Public Sub SetCreditInvoiceNumNull()
            Me(Me.tableOrdersDetails.CreditInvoiceNumColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' CreditNote is free text; the row applies no length or content rule of its own, and any
        ''' limit comes from the column.
        ''' </summary>
        Public Property CreditNote() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CreditNoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CreditNote because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CreditNoteColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other null tests, this reads the current version of the value.
        ''' </summary>
        Public Function IsCreditNoteNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CreditNoteColumn)
        End Function
        
        Public Sub SetCreditNoteNull()
            Me(Me.tableOrdersDetails.CreditNoteColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Maps the EmployeeID column to Integer; like OrderID, it never turns DBNull into 0.
        ''' </summary>
        Public Property EmployeeID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.EmployeeIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value EmployeeID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.EmployeeIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Rows without a handling employee should be checked here before the employee ID and name
        ''' properties are read.
        ''' </summary>
        Public Function IsEmployeeIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.EmployeeIDColumn)
        End Function
        
        Public Sub SetEmployeeIDNull()
            Me(Me.tableOrdersDetails.EmployeeIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The first and last names are separate nullable columns, so one can be DBNull while the
        ''' other holds text.
        ''' </summary>
        Public Property EmployeeFirstName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.EmployeeFirstNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value EmployeeFirstName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.EmployeeFirstNameColumn) = value
            End Set
        End Property
        
        Public Function IsEmployeeFirstNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.EmployeeFirstNameColumn)
        End Function
        
        ''' <summary>
        ''' Clearing the first name does not clear EmployeeLastName or EmployeeID; each column is
        ''' nulled on its own.
        ''' </summary>
        Public Sub SetEmployeeFirstNameNull()
            Me(Me.tableOrdersDetails.EmployeeFirstNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property EmployeeLastName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.EmployeeLastNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value EmployeeLastName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.EmployeeLastNameColumn) = value
            End Set
        End Property
        
        Public Function IsEmployeeLastNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.EmployeeLastNameColumn)
        End Function
        
        Public Sub SetEmployeeLastNameNull()
            Me(Me.tableOrdersDetails.EmployeeLastNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' CompanyID is an Integer, like OrderID, and reading it throws when the value is DBNull.
        ''' </summary>
        Public Property CompanyID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyIDColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyIDColumn)
        End Function
        
        Public Sub SetCompanyIDNull()
            Me(Me.tableOrdersDetails.CompanyIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' CompanyCode and CompanyName are independent columns; the row does not check that they
        ''' agree.
        ''' </summary>
        Public Property CompanyCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyCodeColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyCodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyCodeColumn)
        End Function
        
        Public Sub SetCompanyCodeNull()
            Me(Me.tableOrdersDetails.CompanyCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Returns the stored text as is, with no trimming or formatting.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyNameColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyNameColumn)
        End Function
        
        Public Sub SetCompanyNameNull()
            Me(Me.tableOrdersDetails.CompanyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The street address; CompanyPostalAddress further down is a separate column with its own
        ''' null state.
        ''' </summary>
        Public Property CompanyAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyAddress because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyAddressColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyAddressNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyAddressColumn)
        End Function
        
        Public Sub SetCompanyAddressNull()
            Me(Me.tableOrdersDetails.CompanyAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Short holds -32768 to 32767; the value is returned exactly as stored, with no mapping to
        ''' named states in this row.
        ''' </summary>
        Public Property CompanyStatus() As Short
            Get
                Try 
                    ' The conversion runtime narrows the stored value to Short; DBNull is the
                    ' failure that is caught and rethrown here.
                    Return CType(Me(Me.tableOrdersDetails.CompanyStatusColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyStatus because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyStatusColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyStatusNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyStatusColumn)
        End Function
        
        Public Sub SetCompanyStatusNull()
            Me(Me.tableOrdersDetails.CompanyStatusColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Run numbers are stored as Integer; a row with no run holds DBNull, which makes this
        ''' getter throw rather than return 0.
        ''' </summary>
        Public Property CompanyTruckRunNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyTruckRunNo because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyTruckRunNoNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTruckRunNoColumn)
        End Function
        
        Public Sub SetCompanyTruckRunNoNull()
            Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The row applies no range or ordering to the priority; sorting by it is left to whoever
        ''' reads the rows.
        ''' </summary>
        Public Property CompanyDeliveryPriority() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyDeliveryPriority because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyDeliveryPriorityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn)
        End Function
        
        Public Sub SetCompanyDeliveryPriorityNull()
            Me(Me.tableOrdersDetails.CompanyDeliveryPriorityColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The credit days are held as text, so arithmetic needs parsing first, and in a plain text
        ''' sort "10" comes before "9".
        ''' </summary>
        Public Property CompanyCreditDays() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyCreditDaysColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyCreditDays because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyCreditDaysColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyCreditDaysNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyCreditDaysColumn)
        End Function
        
        Public Sub SetCompanyCreditDaysNull()
            Me(Me.tableOrdersDetails.CompanyCreditDaysColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Decimal keeps amounts exact; a missing rebate (IsCompanyRebateNull is True) is distinct
        ''' from a stored rebate of 0D.
        ''' </summary>
        Public Property CompanyRebate() As Decimal
            Get
                Try 
                    ' The conversion to Decimal fails only as an InvalidCastException for DBNull
                    ' here; other exceptions, such as reading a deleted row, pass through
                    ' unwrapped.
                    Return CType(Me(Me.tableOrdersDetails.CompanyRebateColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyRebate because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyRebateColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyRebateNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyRebateColumn)
        End Function
        
        Public Sub SetCompanyRebateNull()
            Me(Me.tableOrdersDetails.CompanyRebateColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Like CompanyRebate, a discount of 0D and a DBNull discount are different states that
        ''' callers must tell apart with IsCompanyDiscountNull.
        ''' </summary>
        Public Property CompanyDiscount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyDiscountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyDiscount because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyDiscountColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyDiscountNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyDiscountColumn)
        End Function
        
        ''' <summary>
        ''' After this call, IsCompanyDiscountNull returns True, and reading CompanyDiscount throws
        ''' until a value is set again.
        ''' </summary>
        Public Sub SetCompanyDiscountNull()
            Me(Me.tableOrdersDetails.CompanyDiscountColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The first of five parallel free-text columns, each read, tested and cleared on its own
        ''' with the same pattern.
        ''' </summary>
        Public Property CompanyCustomText1() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyCustomText1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyCustomText1 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyCustomText1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each custom text column has its own null test, so CompanyCustomText1 can be DBNull while
        ''' CompanyCustomText2 holds text.
        ''' </summary>
        Public Function IsCompanyCustomText1Null() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyCustomText1Column)
        End Function
        
        Public Sub SetCompanyCustomText1Null()
            Me(Me.tableOrdersDetails.CompanyCustomText1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CompanyCustomText2() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyCustomText2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyCustomText2 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyCustomText2Column) = value
            End Set
        End Property
        
        Public Function IsCompanyCustomText2Null() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyCustomText2Column)
        End Function
        
        Public Sub SetCompanyCustomText2Null()
            Me(Me.tableOrdersDetails.CompanyCustomText2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The third custom text column follows the same rules as the other four.
        ''' </summary>
        Public Property CompanyCustomText3() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyCustomText3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyCustomText3 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyCustomText3Column) = value
            End Set
        End Property
        
        Public Function IsCompanyCustomText3Null() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyCustomText3Column)
        End Function
        
        Public Sub SetCompanyCustomText3Null()
            Me(Me.tableOrdersDetails.CompanyCustomText3Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property CompanyCustomText4() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyCustomText4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyCustomText4 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyCustomText4Column) = value
            End Set
        End Property
        
        Public Function IsCompanyCustomText4Null() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyCustomText4Column)
        End Function
        
        Public Sub SetCompanyCustomText4Null()
            Me(Me.tableOrdersDetails.CompanyCustomText4Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The last custom text column; like the rest, the getter throws on DBNull instead of
        ''' returning an empty string.
        ''' </summary>
        Public Property CompanyCustomText5() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyCustomText5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyCustomText5 because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyCustomText5Column) = value
            End Set
        End Property
        
        Public Function IsCompanyCustomText5Null() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyCustomText5Column)
        End Function
        
        Public Sub SetCompanyCustomText5Null()
            Me(Me.tableOrdersDetails.CompanyCustomText5Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The suburb name sits next to SuburbPostcode and StateName; the row keeps the three
        ''' independent and does not check one against another.
        ''' </summary>
        Public Property SuburbName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.SuburbNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value SuburbName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.SuburbNameColumn) = value
            End Set
        End Property
        
        Public Function IsSuburbNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.SuburbNameColumn)
        End Function
        
        Public Sub SetSuburbNameNull()
            Me(Me.tableOrdersDetails.SuburbNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Held as text, so a postcode such as "0800" keeps its leading zero, which an Integer
        ''' column would reduce to 800.
        ''' </summary>
        Public Property SuburbPostcode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.SuburbPostcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value SuburbPostcode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.SuburbPostcodeColumn) = value
            End Set
        End Property
        
        Public Function IsSuburbPostcodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.SuburbPostcodeColumn)
        End Function
        
        Public Sub SetSuburbPostcodeNull()
            Me(Me.tableOrdersDetails.SuburbPostcodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' StateName is returned exactly as stored; the row does not check it against any list of
        ''' states.
        ''' </summary>
        Public Property StateName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.StateNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value StateName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.StateNameColumn) = value
            End Set
        End Property
        
        Public Function IsStateNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.StateNameColumn)
        End Function
        
        Public Sub SetStateNameNull()
            Me(Me.tableOrdersDetails.StateNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The postal address is separate from CompanyAddress; one can be DBNull while the other
        ''' holds text.
        ''' </summary>
        Public Property CompanyPostalAddress() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyPostalAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyPostalAddress because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyPostalAddressColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyPostalAddressNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyPostalAddressColumn)
        End Function
        
        Public Sub SetCompanyPostalAddressNull()
            Me(Me.tableOrdersDetails.CompanyPostalAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Phone numbers are held as text, so spaces, plus signs and leading zeros are kept exactly
        ''' as stored.
        ''' </summary>
        Public Property CompanyTel() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyTelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyTel because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyTelColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyTelNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTelColumn)
        End Function
        
        Public Sub SetCompanyTelNull()
            Me(Me.tableOrdersDetails.CompanyTelColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Same behavior as CompanyTel: DBNull on read throws StrongTypingException, and setting
        ''' the value to null goes through SetCompanyFaxNull.
        ''' </summary>
        Public Property CompanyFax() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyFaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyFax because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CompanyFaxColumn) = value
            End Set
        End Property
        
        Public Function IsCompanyFaxNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyFaxColumn)
        End Function
        
        ''' <summary>
        ''' The same null rule as every other Set...Null method: if the column does not allow nulls,
        ''' NoNullAllowedException is thrown.
        ''' </summary>
        Public Sub SetCompanyFaxNull()
            Me(Me.tableOrdersDetails.CompanyFaxColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
