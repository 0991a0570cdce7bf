Partial Public Class OrdersDataSet
    Inherits DataSet

    Partial Public Class OrdersRow
        Inherits DataRow

        ''' <summary>
        ''' The String in the CompanyName column. Rows that may lack a name should be checked with
        ''' IsCompanyNameNull before this is read.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                ' CType from Object to String throws InvalidCastException when the cell holds
                ' DBNull. The Catch turns that into StrongTypingException and keeps the cast error
                ' as InnerException.
                Try
                    Return CType(Me(Me.tableOrders.CompanyNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Writing through the row indexer raises the table's column-change events. On a
                ' row whose RowState is Unchanged, it also moves the row to Modified.
                Me(Me.tableOrders.CompanyNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True only when the cell holds DBNull. This is the test that keeps the
        ''' CompanyName getter from throwing.
        ''' </summary>
        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableOrders.CompanyNameColumn)
        End Function

        ''' <summary>
        ''' Clears the column by storing DBNull. Afterwards IsCompanyNameNull returns True and the
        ''' getter throws until a new name is assigned.
        ''' </summary>
        Public Sub SetCompanyNameNull()
            Me(Me.tableOrders.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The Integer freight company key kept on the order. FreightCompanyDescription is a
        ''' separate column, and nothing here updates it when this value changes.
        ''' </summary>
        Public Property FreightCompanyID() As Integer
            Get
                ' An Integer cannot hold DBNull, so there is no fallback such as 0. A missing key
                ' surfaces as StrongTypingException instead.
                Try
                    Return CType(Me(Me.tableOrders.FreightCompanyIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value FreightCompanyID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' The value is stored as given. Nothing here checks that it refers to an existing
                ' freight company.
                Me(Me.tableOrders.FreightCompanyIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Lets callers tell "no carrier chosen" (DBNull) apart from a real key before they read
        ''' FreightCompanyID.
        ''' </summary>
        Public Function IsFreightCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.FreightCompanyIDColumn)
        End Function

        ''' <summary>
        ''' Only the key is cleared. A description stored earlier stays in FreightCompanyDescription
        ''' unless SetFreightCompanyDescriptionNull is also called.
        ''' </summary>
        Public Sub SetFreightCompanyIDNull()
            Me(Me.tableOrders.FreightCompanyIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Text for the carrier, held next to FreightCompanyID. The two columns are written
        ''' independently, so the caller must keep them in step.
        ''' </summary>
        Public Property FreightCompanyDescription() As String
            Get
                ' Same wrapping as the other getters: a DBNull cell fails the String cast and
                ' becomes StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.FreightCompanyDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value FreightCompanyDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Replaces only the description. The key in FreightCompanyID is not touched.
                Me(Me.tableOrders.FreightCompanyDescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when no description is stored. In that case the getter would throw rather than
        ''' return an empty string.
        ''' </summary>
        Public Function IsFreightCompanyDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrders.FreightCompanyDescriptionColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, which is distinct from an empty string. IsFreightCompanyDescriptionNull
        ''' reports True afterwards.
        ''' </summary>
        Public Sub SetFreightCompanyDescriptionNull()
            Me(Me.tableOrders.FreightCompanyDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Integer key for the order's location, paired with OrdersLocationDescription in the same
        ''' way that FreightCompanyID is paired with its text.
        ''' </summary>
        Public Property OrdersLocationID() As Integer
            Get
                ' Reading a row whose location was never set ends here: the Integer cast of DBNull
                ' fails and is rethrown as StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrdersLocationIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrdersLocationID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Writes the key only. For example, assigning 3 leaves OrdersLocationDescription
                ' holding whatever text it had before.
                Me(Me.tableOrders.OrdersLocationIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading OrdersLocationID on rows that may not have a location yet.
        ''' </summary>
        Public Function IsOrdersLocationIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrdersLocationIDColumn)
        End Function

        ''' <summary>
        ''' Clears the location key. The description column is separate and keeps its value.
        ''' </summary>
        Public Sub SetOrdersLocationIDNull()
            Me(Me.tableOrders.OrdersLocationIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The location text stored on the row. It is not derived from OrdersLocationID by any code
        ''' here.
        ''' </summary>
        Public Property OrdersLocationDescription() As String
            Get
                ' A DBNull cell fails the String cast and is reported as StrongTypingException,
                ' with the cast failure kept as InnerException.
                Try
                    Return CType(Me(Me.tableOrders.OrdersLocationDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrdersLocationDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Overwrites the stored text. Setting the same text again still goes through the
                ' row indexer and its change events.
                Me(Me.tableOrders.OrdersLocationDescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True only for DBNull, not for an empty string.
        ''' </summary>
        Public Function IsOrdersLocationDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrdersLocationDescriptionColumn)
        End Function

        ''' <summary>
        ''' Clears the location text. IsOrdersLocationDescriptionNull then returns True.
        ''' </summary>
        Public Sub SetOrdersLocationDescriptionNull()
            Me(Me.tableOrders.OrdersLocationDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Integer key of the credit reason. It is stored next to CreditReasonDescription,
        ''' CreditInvoiceNum and CreditNote, and each of these is read and cleared on its own.
        ''' </summary>
        Public Property CreditReasonID() As Integer
            Get
                ' When no credit reason is stored, the Integer cast fails and the caller gets
                ' StrongTypingException rather than a default value.
                Try
                    Return CType(Me(Me.tableOrders.CreditReasonIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CreditReasonID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Sets only the reason key. The other credit columns are not touched.
                Me(Me.tableOrders.CreditReasonIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Distinguishes "no credit reason" (DBNull) from any stored key, including 0.
        ''' </summary>
        Public Function IsCreditReasonIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.CreditReasonIDColumn)
        End Function

        ''' <summary>
        ''' Clears the reason key. Text in CreditReasonDescription is left as it was.
        ''' </summary>
        Public Sub SetCreditReasonIDNull()
            Me(Me.tableOrders.CreditReasonIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Text of the credit reason, kept in its own column beside CreditReasonID.
        ''' </summary>
        Public Property CreditReasonDescription() As String
            Get
                ' Same cast-and-wrap pattern: DBNull cannot become a String, so the getter throws
                ' StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.CreditReasonDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CreditReasonDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Stores the text exactly as given. Nothing here trims or checks it against the
                ' reason key.
                Me(Me.tableOrders.CreditReasonDescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the cell holds DBNull. Call this before the getter to avoid the exception.
        ''' </summary>
        Public Function IsCreditReasonDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrders.CreditReasonDescriptionColumn)
        End Function

        ''' <summary>
        ''' Clears the reason text by writing DBNull, not an empty string.
        ''' </summary>
        Public Sub SetCreditReasonDescriptionNull()
            Me(Me.tableOrders.CreditReasonDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The credit invoice number, held as a String. Any leading zeros or other characters are
        ''' kept as stored.
        ''' </summary>
        Public Property CreditInvoiceNum() As String
            Get
                ' A missing invoice number comes out as StrongTypingException from this cast, not
                ' as Nothing.
                Try
                    Return CType(Me(Me.tableOrders.CreditInvoiceNumColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CreditInvoiceNum because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' The value is written as is. There is no format check here.
                Me(Me.tableOrders.CreditInvoiceNumColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when no credit invoice number is stored.
        ''' </summary>
        Public Function IsCreditInvoiceNumNull() As Boolean
            Return Me.IsNull(Me.tableOrders.CreditInvoiceNumColumn)
        End Function

        ''' <summary>
        ''' Clears the invoice number. IsCreditInvoiceNumNull then returns True and the getter
        ''' throws until a new value is set.
        ''' </summary>
        Public Sub SetCreditInvoiceNumNull()
            Me(Me.tableOrders.CreditInvoiceNumColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Free-text credit note, separate from OrderNote.
        ''' </summary>
        Public Property CreditNote() As String
            Get
                ' Reading a note that was never set throws StrongTypingException, with the
                ' InvalidCastException as its InnerException.
                Try
                    Return CType(Me(Me.tableOrders.CreditNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CreditNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Replaces the whole note. Nothing here appends to the previous text.
                Me(Me.tableOrders.CreditNoteColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Test this before reading CreditNote on rows that may have no note.
        ''' </summary>
        Public Function IsCreditNoteNull() As Boolean
            Return Me.IsNull(Me.tableOrders.CreditNoteColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, so "no note" stays distinct from an empty note.
        ''' </summary>
        Public Sub SetCreditNoteNull()
            Me(Me.tableOrders.CreditNoteColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The order number, kept as a String. For example, a value of "00123" keeps its leading
        ''' zeros.
        ''' </summary>
        Public Property OrderNo() As String
            Get
                ' The String cast of DBNull fails, and the getter rethrows that failure as
                ' StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Writes the order number into the row. Any key or uniqueness rule on the column
                ' is applied by the table, not here.
                Me(Me.tableOrders.OrderNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the row holds no order number.
        ''' </summary>
        Public Function IsOrderNoNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderNoColumn)
        End Function

        ''' <summary>
        ''' Clears the order number by storing DBNull.
        ''' </summary>
        Public Sub SetOrderNoNull()
            Me(Me.tableOrders.OrderNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The date the order was placed, returned as a Date with whatever time part was stored.
        ''' </summary>
        Public Property OrderedDate() As Date
            Get
                ' A Date cannot hold DBNull, so an unset date throws StrongTypingException rather
                ' than returning Date.MinValue.
                Try
                    Return CType(Me(Me.tableOrders.OrderedDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderedDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                ' The full Date value is stored, time of day included. Nothing here truncates it
                ' to the day.
                Me(Me.tableOrders.OrderedDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Use this instead of comparing against a sentinel date, since the getter throws on
        ''' DBNull.
        ''' </summary>
        Public Function IsOrderedDateNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderedDateColumn)
        End Function

        ''' <summary>
        ''' Clears the ordered date.
        ''' </summary>
        Public Sub SetOrderedDateNull()
            Me(Me.tableOrders.OrderedDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The order's discount as a Decimal. This file does not apply it to any total.
        ''' </summary>
        Public Property OrderDiscount() As Decimal
            Get
                ' An unset discount fails the Decimal cast and surfaces as StrongTypingException,
                ' so it cannot be mistaken for a zero discount.
                Try
                    Return CType(Me(Me.tableOrders.OrderDiscountColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderDiscount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                ' For example, assigning 12.5D stores 12.5. OrderTotalCostWithDiscount is not
                ' recalculated by this setter.
                Me(Me.tableOrders.OrderDiscountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Tells "no discount recorded" (DBNull) apart from a stored 0.
        ''' </summary>
        Public Function IsOrderDiscountNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderDiscountColumn)
        End Function

        ''' <summary>
        ''' Clears the discount. IsOrderDiscountNull then returns True and reading the property
        ''' throws.
        ''' </summary>
        Public Sub SetOrderDiscountNull()
            Me(Me.tableOrders.OrderDiscountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Total weight of the order as a Decimal. Neither the getter nor the setter converts units
        ''' or rounds.
        ''' </summary>
        Public Property OrderTotalWeight() As Decimal
            Get
                ' DBNull in the weight column cannot be cast to Decimal, so the getter raises
                ' StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderTotalWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTotalWeight because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                ' Stores the weight as given. Nothing here sums item weights into it.
                Me(Me.tableOrders.OrderTotalWeightColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when no total weight is stored.
        ''' </summary>
        Public Function IsOrderTotalWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalWeightColumn)
        End Function

        ''' <summary>
        ''' Clears the total weight by writing DBNull.
        ''' </summary>
        Public Sub SetOrderTotalWeightNull()
            Me(Me.tableOrders.OrderTotalWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Order total before discount, as a Decimal stored on the row rather than computed here.
        ''' </summary>
        Public Property OrderTotalCost() As Decimal
            Get
                ' A missing total throws StrongTypingException from this cast instead of reading
                ' as zero.
                Try
                    Return CType(Me(Me.tableOrders.OrderTotalCostColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTotalCost because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                ' Writes the total only. OrderTotalCostWithDiscount keeps its own stored value.
                Me(Me.tableOrders.OrderTotalCostColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Test this before reading OrderTotalCost on rows whose totals may not be filled in.
        ''' </summary>
        Public Function IsOrderTotalCostNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalCostColumn)
        End Function

        ''' <summary>
        ''' Clears the pre-discount total.
        ''' </summary>
        Public Sub SetOrderTotalCostNull()
            Me(Me.tableOrders.OrderTotalCostColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Discounted total, held in its own column. The getter returns what was stored and does
        ''' not combine OrderTotalCost with OrderDiscount.
        ''' </summary>
        Public Property OrderTotalCostWithDiscount() As Decimal
            Get
                ' DBNull here fails the Decimal cast and is rethrown as StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderTotalCostWithDiscountColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTotalCostWithDiscount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                ' Stores the discounted total exactly as passed. For example, writing 90 after a
                ' cost of 100 and a discount of 10 keeps 90, and nothing checks the arithmetic.
                Me(Me.tableOrders.OrderTotalCostWithDiscountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when no discounted total is stored.
        ''' </summary>
        Public Function IsOrderTotalCostWithDiscountNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalCostWithDiscountColumn)
        End Function

        ''' <summary>
        ''' Clears the discounted total. The other totals stay as they are.
        ''' </summary>
        Public Sub SetOrderTotalCostWithDiscountNull()
            Me(Me.tableOrders.OrderTotalCostWithDiscountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Instruction text for the order, kept apart from OrderNote and CreditNote.
        ''' </summary>
        Public Property OrderInstructions() As String
            Get
                ' An unset instruction field throws StrongTypingException rather than returning an
                ' empty string.
                Try
                    Return CType(Me(Me.tableOrders.OrderInstructionsColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderInstructions because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Replaces the stored instructions with the given text.
                Me(Me.tableOrders.OrderInstructionsColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True only for DBNull. An empty string counts as a value.
        ''' </summary>
        Public Function IsOrderInstructionsNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderInstructionsColumn)
        End Function

        ''' <summary>
        ''' Clears the instructions by storing DBNull.
        ''' </summary>
        Public Sub SetOrderInstructionsNull()
            Me(Me.tableOrders.OrderInstructionsColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' General note on the order, held in its own String column.
        ''' </summary>
        Public Property OrderNote() As String
            Get
                ' A DBNull note fails the String cast and is reported as StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Writes the note through the row indexer, which raises the table's change events.
                Me(Me.tableOrders.OrderNoteColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this first when a note may be missing.
        ''' </summary>
        Public Function IsOrderNoteNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderNoteColumn)
        End Function

        ''' <summary>
        ''' Clears the note.
        ''' </summary>
        Public Sub SetOrderNoteNull()
            Me(Me.tableOrders.OrderNoteColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Carton count as an Integer. Nothing here limits its range or rejects negative values.
        ''' </summary>
        Public Property OrderCartonCount() As Integer
            Get
                ' An unset count throws StrongTypingException instead of reading as 0.
                Try
                    Return CType(Me(Me.tableOrders.OrderCartonCountColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderCartonCount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Stores the count as given.
                Me(Me.tableOrders.OrderCartonCountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Distinguishes "not counted" (DBNull) from a count of 0.
        ''' </summary>
        Public Function IsOrderCartonCountNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderCartonCountColumn)
        End Function

        ''' <summary>
        ''' Clears the carton count.
        ''' </summary>
        Public Sub SetOrderCartonCountNull()
            Me(Me.tableOrders.OrderCartonCountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Hook count as an Integer, stored and cleared independently of OrderCartonCount.
        ''' </summary>
        Public Property OrderHookCount() As Integer
            Get
                ' A DBNull hook count fails the Integer cast and surfaces as
                ' StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderHookCountColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderHookCount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Stores the count as given.
                Me(Me.tableOrders.OrderHookCountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when no hook count is stored.
        ''' </summary>
        Public Function IsOrderHookCountNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderHookCountColumn)
        End Function

        ''' <summary>
        ''' Clears the hook count by writing DBNull.
        ''' </summary>
        Public Sub SetOrderHookCountNull()
            Me(Me.tableOrders.OrderHookCountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' One of several Boolean status flags. Each has three states here: True, False, or DBNull
        ''' when never set.
        ''' </summary>
        Public Property OrderHalfPackaged() As Boolean
            Get
                ' The getter can only return True or False. The third state, DBNull, makes the
                ' cast fail and becomes StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderHalfPackagedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderHalfPackaged because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Sets this flag only. OrderPackaged and the other flags are not changed by it.
                Me(Me.tableOrders.OrderHalfPackagedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reports the third state of the flag, which the getter cannot return.
        ''' </summary>
        Public Function IsOrderHalfPackagedNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderHalfPackagedColumn)
        End Function

        ''' <summary>
        ''' Returns the flag to DBNull, which differs from False: afterwards the getter throws
        ''' instead of returning False.
        ''' </summary>
        Public Sub SetOrderHalfPackagedNull()
            Me(Me.tableOrders.OrderHalfPackagedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Packaging flag, stored independently of OrderHalfPackaged. Nothing here keeps the two
        ''' consistent.
        ''' </summary>
        Public Property OrderPackaged() As Boolean
            Get
                ' A flag that was never set throws StrongTypingException rather than reading as
                ' False.
                Try
                    Return CType(Me(Me.tableOrders.OrderPackagedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderPackaged because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Writes the flag. Other status columns are not touched.
                Me(Me.tableOrders.OrderPackagedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the packaging flag is DBNull.
        ''' </summary>
        Public Function IsOrderPackagedNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderPackagedColumn)
        End Function

        ''' <summary>
        ''' Resets the flag to DBNull rather than False.
        ''' </summary>
        Public Sub SetOrderPackagedNull()
            Me(Me.tableOrders.OrderPackagedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Pickup flag, stored separately from OrderDelivery. Both can hold True at once, since
        ''' nothing here links them.
        ''' </summary>
        Public Property OrderPickup() As Boolean
            Get
                ' DBNull in this column fails the Boolean cast and comes out as
                ' StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderPickupColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderPickup because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Sets only the pickup flag.
                Me(Me.tableOrders.OrderPickupColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading OrderPickup on rows where it may be unset.
        ''' </summary>
        Public Function IsOrderPickupNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderPickupColumn)
        End Function

        ''' <summary>
        ''' Clears the pickup flag back to DBNull.
        ''' </summary>
        Public Sub SetOrderPickupNull()
            Me(Me.tableOrders.OrderPickupColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Checkout date as a Date, time part included, stored independently of the status flags.
        ''' </summary>
        Public Property OrderCheckoutDate() As Date
            Get
                ' An unset checkout date throws StrongTypingException. No sentinel date is
                ' returned.
                Try
                    Return CType(Me(Me.tableOrders.OrderCheckoutDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderCheckoutDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                ' Stores the Date unchanged. Nothing here compares it with OrderedDate.
                Me(Me.tableOrders.OrderCheckoutDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the order has no checkout date recorded.
        ''' </summary>
        Public Function IsOrderCheckoutDateNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderCheckoutDateColumn)
        End Function

        ''' <summary>
        ''' Clears the checkout date.
        ''' </summary>
        Public Sub SetOrderCheckoutDateNull()
            Me(Me.tableOrders.OrderCheckoutDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Delivery flag, one of the three-state Boolean columns.
        ''' </summary>
        Public Property OrderDelivery() As Boolean
            Get
                ' DBNull cannot be cast to Boolean, so reading an unset flag raises
                ' StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderDeliveryColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderDelivery because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Writes the delivery flag only.
                Me(Me.tableOrders.OrderDeliveryColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Tells an unset delivery flag apart from False.
        ''' </summary>
        Public Function IsOrderDeliveryNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderDeliveryColumn)
        End Function

        ''' <summary>
        ''' Resets the delivery flag to DBNull.
        ''' </summary>
        Public Sub SetOrderDeliveryNull()
            Me(Me.tableOrders.OrderDeliveryColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Ready flag. No other flag or date is changed when it is read or written.
        ''' </summary>
        Public Property OrderReady() As Boolean
            Get
                ' An unset ready flag throws StrongTypingException instead of returning False.
                Try
                    Return CType(Me(Me.tableOrders.OrderReadyColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderReady because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Stores the flag as given.
                Me(Me.tableOrders.OrderReadyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the ready flag is DBNull.
        ''' </summary>
        Public Function IsOrderReadyNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderReadyColumn)
        End Function

        ''' <summary>
        ''' Clears the ready flag.
        ''' </summary>
        Public Sub SetOrderReadyNull()
            Me(Me.tableOrders.OrderReadyColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Export flag, stored like the other status flags and not set by any code here.
        ''' </summary>
        Public Property OrderExported() As Boolean
            Get
                ' A DBNull export flag fails the cast and is rethrown as StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderExportedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderExported because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Writes the export flag.
                Me(Me.tableOrders.OrderExportedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading OrderExported on rows where the flag may be unset.
        ''' </summary>
        Public Function IsOrderExportedNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderExportedColumn)
        End Function

        ''' <summary>
        ''' Resets the export flag to DBNull.
        ''' </summary>
        Public Sub SetOrderExportedNull()
            Me(Me.tableOrders.OrderExportedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Print flag, separate from OrderSlip.
        ''' </summary>
        Public Property OrderPrinted() As Boolean
            Get
                ' Reading an unset print flag raises StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderPrintedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderPrinted because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Sets only the print flag. OrderSlip keeps its own value.
                Me(Me.tableOrders.OrderPrintedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the print flag is DBNull.
        ''' </summary>
        Public Function IsOrderPrintedNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderPrintedColumn)
        End Function

        ''' <summary>
        ''' Clears the print flag.
        ''' </summary>
        Public Sub SetOrderPrintedNull()
            Me(Me.tableOrders.OrderPrintedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Slip flag, another three-state Boolean column.
        ''' </summary>
        Public Property OrderSlip() As Boolean
            Get
                ' DBNull in this column becomes StrongTypingException, with the
                ' InvalidCastException as its InnerException.
                Try
                    Return CType(Me(Me.tableOrders.OrderSlipColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderSlip because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Writes the slip flag.
                Me(Me.tableOrders.OrderSlipColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reports whether the slip flag is unset.
        ''' </summary>
        Public Function IsOrderSlipNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderSlipColumn)
        End Function

        ''' <summary>
        ''' Resets the slip flag to DBNull.
        ''' </summary>
        Public Sub SetOrderSlipNull()
            Me(Me.tableOrders.OrderSlipColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The account identifier, held as a String even though its name ends in ID, unlike the
        ''' Integer keys above.
        ''' </summary>
        Public Property OrderAccountID() As String
            Get
                ' An unset account identifier fails the String cast and comes out as
                ' StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderAccountIDColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderAccountID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Stores the text as given. Nothing here checks it against any account.
                Me(Me.tableOrders.OrderAccountIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when no account identifier is stored.
        ''' </summary>
        Public Function IsOrderAccountIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderAccountIDColumn)
        End Function

        ''' <summary>
        ''' Clears the account identifier by writing DBNull.
        ''' </summary>
        Public Sub SetOrderAccountIDNull()
            Me(Me.tableOrders.OrderAccountIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Inactive flag, stored like the other Boolean flags. Nothing here hides or filters rows
        ''' by it.
        ''' </summary>
        Public Property OrderInactive() As Boolean
            Get
                ' A DBNull inactive flag throws StrongTypingException rather than reading as
                ' False.
                Try
                    Return CType(Me(Me.tableOrders.OrderInactiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderInactive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Sets the inactive flag only.
                Me(Me.tableOrders.OrderInactiveColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Tells an unset inactive flag apart from False.
        ''' </summary>
        Public Function IsOrderInactiveNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderInactiveColumn)
        End Function

        ''' <summary>
        ''' Resets the inactive flag to DBNull.
        ''' </summary>
        Public Sub SetOrderInactiveNull()
            Me(Me.tableOrders.OrderInactiveColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Lock flag. It is paired with OrderLockDateTime, but the two are written independently.
        ''' </summary>
        Public Property OrderLocked() As Boolean
            Get
                ' Reading an unset lock flag raises StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderLockedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderLocked because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                ' Setting the flag does not record a time. OrderLockDateTime must be written
                ' separately if it should change.
                Me(Me.tableOrders.OrderLockedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the lock flag is DBNull.
        ''' </summary>
        Public Function IsOrderLockedNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderLockedColumn)
        End Function

        ''' <summary>
        ''' Clears only the flag. Any lock time already stored stays in OrderLockDateTime.
        ''' </summary>
        Public Sub SetOrderLockedNull()
            Me(Me.tableOrders.OrderLockedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Date and time of the lock, stored as a full Date value.
        ''' </summary>
        Public Property OrderLockDateTime() As Date
            Get
                ' An unset lock time throws StrongTypingException instead of returning a default
                ' Date.
                Try
                    Return CType(Me(Me.tableOrders.OrderLockDateTimeColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderLockDateTime because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                ' Stores the Date as given, with its time part.
                Me(Me.tableOrders.OrderLockDateTimeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Check this before reading OrderLockDateTime, since the getter throws when the cell holds
        ''' DBNull.
        ''' </summary>
        Public Function IsOrderLockDateTimeNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderLockDateTimeColumn)
        End Function

        ''' <summary>
        ''' Clears the lock time without changing OrderLocked.
        ''' </summary>
        Public Sub SetOrderLockDateTimeNull()
            Me(Me.tableOrders.OrderLockDateTimeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Count of items ordered, as an Integer stored on the row. Nothing here sums it from order
        ''' lines.
        ''' </summary>
        Public Property OrderTotalItemOrdered() As Integer
            Get
                ' An unset count fails the Integer cast and surfaces as StrongTypingException.
                Try
                    Return CType(Me(Me.tableOrders.OrderTotalItemOrderedColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTotalItemOrdered because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Stores the count as given. It is not compared with OrderTotalItemPicked.
                Me(Me.tableOrders.OrderTotalItemOrderedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Distinguishes "not counted" (DBNull) from 0.
        ''' </summary>
        Public Function IsOrderTotalItemOrderedNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalItemOrderedColumn)
        End Function

        ''' <summary>
        ''' Clears the ordered-item count.
        ''' </summary>
        Public Sub SetOrderTotalItemOrderedNull()
            Me(Me.tableOrders.OrderTotalItemOrderedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Count of items picked, as an Integer. For example, a row storing 7 items ordered and 5
        ''' picked returns 5 here, and no code relates the two values.
        ''' </summary>
        Public Property OrderTotalItemPicked() As Integer
            Get
                ' When the cell holds DBNull, the Integer cast fails and the getter throws
                ' StrongTypingException. Calling the row's IsNull with
                ' tableOrders.OrderTotalItemPickedColumn tells in advance whether it would.
                Try
                    Return CType(Me(Me.tableOrders.OrderTotalItemPickedColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTotalItemPicked because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Writes the picked count through the row indexer, raising the table's change
                ' events like the other setters.
                Me(Me.tableOrders.OrderTotalItemPickedColumn) = value
            End Set
        End Property

    End Class

End Class
