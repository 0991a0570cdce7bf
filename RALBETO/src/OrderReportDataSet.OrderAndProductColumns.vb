Option Strict Off
Option Explicit On

Partial Public Class OrderReportDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OrdersDetailsRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed view of the CompanyEmailAddress cell. The getter never returns Nothing for an
        ''' empty cell, because converting DBNull to String fails. Callers that may meet empty cells
        ''' should test IsCompanyEmailAddressNull first. Every column in this class follows the same
        ''' get, test and clear pattern, so a change to this pattern applies to all of them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CompanyEmailAddress() As String
            Get
                ' Only InvalidCastException is caught. Other failures from the DataRow indexer,
                ' such as reading a deleted or detached row, pass through unchanged and are not
                ' wrapped.
                Try 
                    ' The indexer is given the DataColumn object rather than a column name, so no
                    ' lookup by string happens on each read. CType converts the stored Object to
                    ' String and throws InvalidCastException when the cell holds DBNull.
                    Return CType(Me(Me.tableOrdersDetails.CompanyEmailAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Wrapping the failure in StrongTypingException gives callers one exception
                    ' type for every empty-cell read on this row. The original cast failure stays
                    ' available as InnerException for diagnosis.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyEmailAddress because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing through the indexer lets the DataRow check the value against the column
                ' definition. It also raises the table's column-change events and moves an
                ' unchanged row to the Modified state, so the write shows up in GetChanges and
                ' AcceptChanges handling.
                Me(Me.tableOrdersDetails.CompanyEmailAddressColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsCompanyEmailAddressNull() As Boolean
            ' DataRow.IsNull returns True only when the cell holds DBNull. Call this before the
            ' getter: for an empty cell it returns True, and reading CompanyEmailAddress on that
            ' same row throws StrongTypingException.
            Return Me.IsNull(Me.tableOrdersDetails.CompanyEmailAddressColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetCompanyEmailAddressNull()
            ' Convert.DBNull is the same object as DBNull.Value, so after this call
            ' IsCompanyEmailAddressNull returns True. If the column is defined to disallow nulls,
            ' the DataRow rejects this write with an exception.
            Me(Me.tableOrdersDetails.CompanyEmailAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String value of the OrderNo cell. It reads and writes by the same path as
        ''' CompanyEmailAddress, so an empty cell raises StrongTypingException rather than yielding
        ''' an empty string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderNo() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message names OrderNo, so a failure in a report that reads many columns
                    ' points straight at the empty cell.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderNo because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Only the OrderNo cell is written. Any other row in the table that shares this
                ' value is not touched by this setter.
                Me(Me.tableOrdersDetails.OrderNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderNoNull() As Boolean
            ' Returns True when OrderNo holds DBNull. This is the check to make before reading
            ' OrderNo on rows whose cell may be empty.
            Return Me.IsNull(Me.tableOrdersDetails.OrderNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderNoNull()
            ' Clears OrderNo to DBNull. Afterwards the OrderNo getter throws until a new value is
            ' assigned.
            Me(Me.tableOrdersDetails.OrderNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Integer view of the GroupID cell. Integer cannot hold Nothing, so an empty cell can only
        ''' be detected through IsGroupIDNull and only made empty through SetGroupIDNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GroupID() As Integer
            Get
                Try 
                    ' The cast to Integer fails on DBNull just as the String casts do. The same
                    ' catch therefore covers value-type and reference-type columns alike.
                    Return CType(Me(Me.tableOrdersDetails.GroupIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value GroupID because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning 0 stores the number zero, not an empty cell. For example, after
                ' GroupID = 0, IsGroupIDNull returns False and the getter returns 0.
                Me(Me.tableOrdersDetails.GroupIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsGroupIDNull() As Boolean
            ' Returns True only for DBNull. A stored 0 counts as a present value.
            Return Me.IsNull(Me.tableOrdersDetails.GroupIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetGroupIDNull()
            ' The only way to make GroupID empty, since the Integer setter cannot pass DBNull.
            Me(Me.tableOrdersDetails.GroupIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the GroupName cell. This setter writes only the GroupName cell, so
        ''' keeping it consistent with GroupID is up to the caller.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GroupName() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.GroupNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' An empty GroupName surfaces here as StrongTypingException, with the cast
                    ' failure kept as its inner exception.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value GroupName because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.GroupNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsGroupNameNull() As Boolean
            ' True when GroupName holds DBNull. GroupName can be empty while GroupID holds a
            ' value, and the reverse, since each is tested on its own.
            Return Me.IsNull(Me.tableOrdersDetails.GroupNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetGroupNameNull()
            Me(Me.tableOrdersDetails.GroupNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Date view of the OrderedDate cell. Date is a value type, so an empty cell cannot come
        ''' back as Nothing. Use IsOrderedDateNull to detect it instead.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderedDate() As Date
            Get
                Try 
                    ' Converting DBNull to Date throws InvalidCastException, which the catch below
                    ' turns into StrongTypingException.
                    Return CType(Me(Me.tableOrdersDetails.OrderedDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderedDate because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning Nothing from VB passes the default Date, 1 January of year 1, which is
                ' stored as a real date and not as an empty cell. Use SetOrderedDateNull to clear
                ' the cell instead.
                Me(Me.tableOrdersDetails.OrderedDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderedDateNull() As Boolean
            ' True when OrderedDate holds DBNull. After a write of the default Date this still
            ' returns False.
            Return Me.IsNull(Me.tableOrdersDetails.OrderedDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderedDateNull()
            Me(Me.tableOrdersDetails.OrderedDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Date view of the OrderCheckoutDate cell. It is kept apart from OrderedDate, and no order
        ''' between the two dates is checked here, so a checkout earlier than the order date is
        ''' accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderCheckoutDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderCheckoutDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderCheckoutDate because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Only this cell changes. OrderedDate is not read or adjusted by this setter.
                Me(Me.tableOrdersDetails.OrderCheckoutDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderCheckoutDateNull() As Boolean
            ' True when OrderCheckoutDate holds DBNull. Check this before reading the date,
            ' because the getter throws on an empty cell.
            Return Me.IsNull(Me.tableOrdersDetails.OrderCheckoutDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderCheckoutDateNull()
            Me(Me.tableOrdersDetails.OrderCheckoutDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the OrderInstructions cell, with the same empty-cell behavior as the
        ''' other text columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderInstructions() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderInstructionsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderInstructions because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Any string is stored as given. Only DBNull makes IsOrderInstructionsNull return
                ' True, so a stored string of any length counts as present.
                Me(Me.tableOrdersDetails.OrderInstructionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderInstructionsNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderInstructionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderInstructionsNull()
            ' Clears the instructions to DBNull, after which the OrderInstructions getter throws
            ' until a new value is assigned.
            Me(Me.tableOrdersDetails.OrderInstructionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the OrderNote cell. It is separate from OrderInstructions, and the two
        ''' are read and cleared independently.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderNote() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderNoteColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Reading an empty OrderNote fails here rather than returning Nothing. Callers
                    ' that print the note on every line should guard with IsOrderNoteNull.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderNote because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderNoteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderNoteNull() As Boolean
            ' True only when OrderNote holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.OrderNoteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderNoteNull()
            Me(Me.tableOrdersDetails.OrderNoteColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Decimal view of the OrderDiscount cell. For example, a cell holding 5.5 reads back as
        ''' 5.5D. A DBNull cell throws rather than reading as 0, so a total that treats a missing
        ''' discount as zero must call IsOrderDiscountNull and substitute 0 itself.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderDiscount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderDiscountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderDiscount because it is DBNull.", e)
                End Try
            End Get
            Set
                ' The Decimal is stored in the cell without any range check here. Whether negative
                ' values or values above a full discount are allowed depends only on the column
                ' definition.
                Me(Me.tableOrdersDetails.OrderDiscountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderDiscountNull() As Boolean
            ' True when OrderDiscount holds DBNull. A stored 0 returns False.
            Return Me.IsNull(Me.tableOrdersDetails.OrderDiscountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderDiscountNull()
            ' Makes the discount empty, which is different from a discount of 0: afterwards the
            ' getter throws instead of returning 0.
            Me(Me.tableOrdersDetails.OrderDiscountColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the OrderHalfPackaged cell. Each flag column has three states: True,
        ''' False and DBNull. Reading DBNull throws instead of giving False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderHalfPackaged() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderHalfPackagedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderHalfPackaged because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes only this flag. OrderPackaged is not changed, so this code does not
                ' enforce any combination of the two packaging flags.
                Me(Me.tableOrdersDetails.OrderHalfPackagedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderHalfPackagedNull() As Boolean
            ' True when the flag holds DBNull. A flag set to False returns False here.
            Return Me.IsNull(Me.tableOrdersDetails.OrderHalfPackagedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderHalfPackagedNull()
            ' Returns the flag to its third, empty state. Afterwards the OrderHalfPackaged getter
            ' throws until the flag is assigned again.
            Me(Me.tableOrdersDetails.OrderHalfPackagedColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the OrderPackaged cell. It is stored independently of OrderHalfPackaged,
        ''' so both may be True at the same time as far as this class is concerned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderPackaged() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderPackagedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    ' An empty OrderPackaged flag raises StrongTypingException here rather than
                    ' reading as False.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderPackaged because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderPackagedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderPackagedNull() As Boolean
            ' True when OrderPackaged holds DBNull. Call this before testing the flag, so that an
            ' empty cell is handled apart from False.
            Return Me.IsNull(Me.tableOrdersDetails.OrderPackagedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderPackagedNull()
            Me(Me.tableOrdersDetails.OrderPackagedColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the OrderDelivery cell, with the same three states as the other flags.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderDelivery() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderDeliveryColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    ' Reached when OrderDelivery is empty. The cast failure is kept as the inner
                    ' exception.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderDelivery because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderDeliveryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderDeliveryNull() As Boolean
            ' True when OrderDelivery holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.OrderDeliveryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderDeliveryNull()
            Me(Me.tableOrdersDetails.OrderDeliveryColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the OrderReady cell. A caller that selects ready lines must handle
        ''' IsOrderReadyNull() = True as its own case, because reading OrderReady on such a row
        ''' throws instead of giving False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderReady() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderReadyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderReady because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Setting True or False stores a real value. For example, after OrderReady =
                ' False, IsOrderReadyNull returns False and the getter returns False.
                Me(Me.tableOrdersDetails.OrderReadyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderReadyNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderReadyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderReadyNull()
            ' Clears OrderReady to DBNull, so the row then counts neither as ready nor as not
            ' ready.
            Me(Me.tableOrdersDetails.OrderReadyColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the OrderExported cell. This class only stores the flag and performs no
        ''' export itself.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderExported() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderExportedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderExported because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Writing the flag marks the row as modified like any other column change, so it
                ' appears among the row changes until AcceptChanges is called.
                Me(Me.tableOrdersDetails.OrderExportedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderExportedNull() As Boolean
            ' True when OrderExported holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.OrderExportedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderExportedNull()
            Me(Me.tableOrdersDetails.OrderExportedColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the OrderInactive cell. It is independent of the other order flags, and
        ''' nothing here stops an inactive row from also being flagged ready or exported.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderInactive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderInactiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderInactive because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Only the OrderInactive cell changes. No other flag is reset by this setter.
                Me(Me.tableOrdersDetails.OrderInactiveColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderInactiveNull() As Boolean
            ' True when OrderInactive holds DBNull. Check this before reading the flag.
            Return Me.IsNull(Me.tableOrdersDetails.OrderInactiveColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderInactiveNull()
            Me(Me.tableOrdersDetails.OrderInactiveColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Integer view of the ProductID cell. As with GroupID, 0 is a stored value and DBNull is
        ''' the only empty state.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductID() As Integer
            Get
                Try 
                    ' Converting DBNull to Integer throws, so a product line without an ID fails
                    ' here with StrongTypingException.
                    Return CType(Me(Me.tableOrdersDetails.ProductIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductID because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the ID without checking that a matching product exists. Any such check
                ' belongs to the column or table definition, not to this setter.
                Me(Me.tableOrdersDetails.ProductIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductIDNull() As Boolean
            ' True when ProductID holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ProductIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductIDNull()
            Me(Me.tableOrdersDetails.ProductIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the ProductPLUCode cell, read and cleared like the other text columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductPLUCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductPLUCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' An empty ProductPLUCode fails here with a message naming the column.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductPLUCodeNull() As Boolean
            ' True when ProductPLUCode holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ProductPLUCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductPLUCodeNull()
            Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the ProductDescription cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Only the description cell changes. ProductPLUCode and the other product columns
                ' are not touched.
                Me(Me.tableOrdersDetails.ProductDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductDescriptionNull() As Boolean
            ' True when ProductDescription holds DBNull. Guard with this before printing the
            ' description.
            Return Me.IsNull(Me.tableOrdersDetails.ProductDescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductDescriptionNull()
            Me(Me.tableOrdersDetails.ProductDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Decimal view of the ProductWeight cell. It is a separate column from OrderItemWeight,
        ''' and neither setter copies its value into the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    ' An empty ProductWeight raises StrongTypingException instead of reading as 0.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductWeight because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductWeightNull() As Boolean
            ' True when ProductWeight holds DBNull. A stored weight of 0 returns False.
            Return Me.IsNull(Me.tableOrdersDetails.ProductWeightColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductWeightNull()
            Me(Me.tableOrdersDetails.ProductWeightColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the CyhperType cell. It is read and cleared with the same pattern as
        ''' every other text column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CyhperType() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CyhperTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Reached when CyhperType holds DBNull. The message uses the column name
                    ' exactly as it is spelled.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CyhperType because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.CyhperTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsCyhperTypeNull() As Boolean
            ' True when CyhperType holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.CyhperTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetCyhperTypeNull()
            Me(Me.tableOrdersDetails.CyhperTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the CompanyTypeDesc cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CompanyTypeDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.CompanyTypeDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the text as given. Empty text is represented only by
                ' SetCompanyTypeDescNull, never by this setter.
                Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsCompanyTypeDescNull() As Boolean
            ' True when CompanyTypeDesc holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTypeDescColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetCompanyTypeDescNull()
            Me(Me.tableOrdersDetails.CompanyTypeDescColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the ProductType cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductType() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' An empty ProductType fails here with StrongTypingException.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductType because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductTypeNull() As Boolean
            ' True when ProductType holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ProductTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductTypeNull()
            Me(Me.tableOrdersDetails.ProductTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the ProductPackaging cell. It is text, and is separate from the Boolean
        ''' OrderPackaged and OrderHalfPackaged flags.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductPackaging() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductPackagingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductPackaging because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Only this text cell changes. The packaging flags are not derived from it here.
                Me(Me.tableOrdersDetails.ProductPackagingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductPackagingNull() As Boolean
            ' True when ProductPackaging holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ProductPackagingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductPackagingNull()
            Me(Me.tableOrdersDetails.ProductPackagingColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the ProductTax cell, with the same three states: True, False and DBNull.
        ''' A tax calculation that reads it directly throws on rows where the cell is empty.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductTax() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductTaxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    ' Raised when ProductTax is empty, so a missing tax flag is never silently
                    ' read as False.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductTax because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductTaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductTaxNull() As Boolean
            ' True when ProductTax holds DBNull. Check this before deciding whether tax applies.
            Return Me.IsNull(Me.tableOrdersDetails.ProductTaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductTaxNull()
            Me(Me.tableOrdersDetails.ProductTaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the ProductCustomText1 cell. It is independent of ProductCustomText2.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductCustomText1() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductCustomText1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomText1 because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes only ProductCustomText1. ProductCustomText2 keeps its own value.
                Me(Me.tableOrdersDetails.ProductCustomText1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductCustomText1Null() As Boolean
            ' True when ProductCustomText1 holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ProductCustomText1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductCustomText1Null()
            Me(Me.tableOrdersDetails.ProductCustomText1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the ProductCustomText2 cell, with the same get, test and clear behavior
        ''' as ProductCustomText1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductCustomText2() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductCustomText2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomText2 because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes only ProductCustomText2.
                Me(Me.tableOrdersDetails.ProductCustomText2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductCustomText2Null() As Boolean
            ' True when ProductCustomText2 holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ProductCustomText2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductCustomText2Null()
            Me(Me.tableOrdersDetails.ProductCustomText2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the ProductCustomerCode cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ProductCustomerCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ProductCustomerCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' An empty ProductCustomerCode raises StrongTypingException here rather than
                    ' returning Nothing.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ProductCustomerCode because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ProductCustomerCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsProductCustomerCodeNull() As Boolean
            ' True when ProductCustomerCode holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ProductCustomerCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetProductCustomerCodeNull()
            Me(Me.tableOrdersDetails.ProductCustomerCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Boolean view of the OrderItemWeightBased cell. This class stores the flag but never uses
        ''' it to choose between the weight and quantity columns; that choice is left to the caller.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderItemWeightBased() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    ' Raised when the flag is empty. A caller that branches on this flag must
                    ' therefore check IsOrderItemWeightBasedNull first.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemWeightBased because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Setting the flag does not clear or fill OrderItemWeight or OrderItemQuantity.
                ' Those cells keep whatever values they hold.
                Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderItemWeightBasedNull() As Boolean
            ' True when OrderItemWeightBased holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightBasedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderItemWeightBasedNull()
            Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' String view of the OrderItemType cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderItemType() As String
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemType because it is DBNull.", e)
                End Try
            End Get
            Set
                ' Stores the text as given, with no link to OrderItemWeightBased or ProductType.
                Me(Me.tableOrdersDetails.OrderItemTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderItemTypeNull() As Boolean
            ' True when OrderItemType holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderItemTypeNull()
            Me(Me.tableOrdersDetails.OrderItemTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Decimal view of the ItemUnitPrice cell. No line total is computed in this class. A
        ''' caller that multiplies it by a quantity, for example 2.50 × 4 = 10.00, must check both
        ''' IsItemUnitPriceNull and the quantity's Is method first, because either empty cell
        ''' throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ItemUnitPrice() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ItemUnitPriceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    ' An empty price raises StrongTypingException instead of reading as 0, so a
                    ' missing price cannot silently turn into a zero total.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ItemUnitPrice because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsItemUnitPriceNull() As Boolean
            ' True when ItemUnitPrice holds DBNull. A stored price of 0 returns False.
            Return Me.IsNull(Me.tableOrdersDetails.ItemUnitPriceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetItemUnitPriceNull()
            ' Makes the price empty, which is different from a price of 0.
            Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Decimal view of the ItemQuantity cell. It is a separate column from OrderItemQuantity,
        ''' and writing one never changes the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ItemQuantity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.ItemQuantityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    ' Raised when ItemQuantity is empty.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value ItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set
                ' The Decimal keeps fractional quantities such as 2.5. After ItemQuantity = 2.5D,
                ' IsItemQuantityNull returns False and the getter returns 2.5.
                Me(Me.tableOrdersDetails.ItemQuantityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsItemQuantityNull() As Boolean
            ' True when ItemQuantity holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.ItemQuantityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetItemQuantityNull()
            Me(Me.tableOrdersDetails.ItemQuantityColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Decimal view of the OrderItemWeight cell. It is independent of ProductWeight and of the
        ''' OrderItemWeightBased flag.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderItemWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    ' Raised when OrderItemWeight is empty, for example on a line where only a
                    ' quantity was recorded.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemWeight because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderItemWeightNull() As Boolean
            ' True when OrderItemWeight holds DBNull. Check this before using the weight in a
            ' calculation.
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderItemWeightNull()
            Me(Me.tableOrdersDetails.OrderItemWeightColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Decimal view of the OrderItemQuantity cell, read and cleared like the other Decimal
        ''' columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OrderItemQuantity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableOrdersDetails.OrderItemQuantityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    ' An empty OrderItemQuantity fails here rather than reading as 0.
                    Throw New Global.System.Data.StrongTypingException("Cannot get value OrderItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOrderItemQuantityNull() As Boolean
            ' True when OrderItemQuantity holds DBNull.
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemQuantityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOrderItemQuantityNull()
            ' Clears OrderItemQuantity to DBNull. Afterwards IsOrderItemQuantityNull returns True
            ' and the getter throws until a new value is assigned.
            Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
