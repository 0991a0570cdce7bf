' Defines a typed DataSet with one table, OrdersDetails, whose rows are OrdersDetailsRow objects
' with one typed property per column. Construction runs in a fixed order: the set's constructor
' calls InitClass, which builds the table (whose own constructor names it and builds its columns)
' and only then adds it to Tables. The table keeps one private DataColumn field per column and
' exposes each through a read-only ...Column property. The row properties in OrderReportDataSet.vb
' pass those column objects to the row indexer, cast the Object they read, and turn a DBNull cast
' failure into StrongTypingException. Option Strict Off lets those CType calls go through the
' Visual Basic conversion runtime.
Option Strict Off
Option Explicit On

''' <summary>
''' The shell of the order report data set: the set with its one OrdersDetails table, and the
''' table's column fields, column properties, constructor, Count, Item and enumerator. The other
''' parts hold the table's InitClass, row events and row class. No adapter fills this set; callers
''' add the rows.
''' </summary>
Partial Public Class OrderReportDataSet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The only reference the set keeps to its table; InitClass assigns it, and the same object
    ''' sits in Tables, so the OrdersDetails property and Tables("OrdersDetails") reach one
    ''' instance.
    ''' </summary>
    Private tableOrdersDetails As OrdersDetailsDataTable

    ''' <summary>
    ''' Every new set starts with its table already built and empty, so callers never create or
    ''' attach the table themselves before adding rows.
    ''' </summary>
    Public Sub New()
        ' The base constructor leaves Tables empty; everything this set holds is added after this
        ' line.
        MyBase.New()
        ' Without this call tableOrdersDetails would stay Nothing, and OrdersDetails would return
        ' Nothing instead of a table.
        Me.InitClass()
    End Sub

    ''' <summary>
    ''' Content tells the designer serializer to write the table's contents rather than assign the
    ''' property, which it could not do because the property has no setter.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
        Get
            ' Returns the field and builds nothing, so repeated reads give the same table, and
            ' rows added through one reference are seen through any other.
            Return Me.tableOrdersDetails
        End Get
    End Property

    Private Sub InitClass()
        ' DataSetName is used as the root element name when the set is written with WriteXml or
        ' WriteXmlSchema, so renaming it changes that XML.
        Me.DataSetName = "OrderReportDataSet"
        ' This namespace string is written into the XML and schema produced from this set,
        ' alongside DataSetName.
        Me.Namespace = "http://www.tempuri.org/OrderReport"
        ' The table's constructor has built its columns before this returns, so the table is
        ' complete before it joins the set.
        Me.tableOrdersDetails = New OrdersDetailsDataTable()
        ' Adding sets the table's DataSet to this set; Tables.Add throws DuplicateNameException if
        ' a table named OrdersDetails is already present, so InitClass must run only once per set.
        Me.Tables.Add(Me.tableOrdersDetails)
    End Sub

    ''' <summary>
    ''' Typed table of report lines, one per order line with its order, company and product
    ''' fields; InitClass (OrderReportDataSet.Designer.vb) adds the 70 columns.
    ''' </summary>
    Partial Public Class OrdersDetailsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        ''' <summary>
        ''' Each field holds one column object for the life of the table; the row properties reach
        ''' these objects through the matching ...Column properties and use them as indexer keys, so
        ''' no lookup by column name is made.
        ''' </summary>
        Private columnOrderID As Global.System.Data.DataColumn
        Private columnOrderAccountID As Global.System.Data.DataColumn
        ''' <summary>
        ''' The three credit fields sit beside the order fields; each is nullable on its own, as the
        ''' row's IsCredit...Null tests show.
        ''' </summary>
        Private columnCreditReasonDescription As Global.System.Data.DataColumn
        Private columnCreditInvoiceNum As Global.System.Data.DataColumn
        Private columnCreditNote As Global.System.Data.DataColumn
        Private columnEmployeeID As Global.System.Data.DataColumn
        Private columnEmployeeFirstName As Global.System.Data.DataColumn
        Private columnEmployeeLastName As Global.System.Data.DataColumn
        Private columnCompanyID As Global.System.Data.DataColumn
        Private columnCompanyCode As Global.System.Data.DataColumn
        Private columnCompanyName As Global.System.Data.DataColumn
        Private columnCompanyAddress As Global.System.Data.DataColumn
        Private columnCompanyStatus As Global.System.Data.DataColumn
        Private columnCompanyTruckRunNo As Global.System.Data.DataColumn
        Private columnCompanyDeliveryPriority As Global.System.Data.DataColumn
        Private columnCompanyCreditDays As Global.System.Data.DataColumn
        Private columnCompanyRebate As Global.System.Data.DataColumn
        Private columnCompanyDiscount As Global.System.Data.DataColumn
        Private columnCompanyCustomText1 As Global.System.Data.DataColumn
        Private columnCompanyCustomText2 As Global.System.Data.DataColumn
        Private columnCompanyCustomText3 As Global.System.Data.DataColumn
        Private columnCompanyCustomText4 As Global.System.Data.DataColumn
        Private columnCompanyCustomText5 As Global.System.Data.DataColumn
        Private columnSuburbName As Global.System.Data.DataColumn
        Private columnSuburbPostcode As Global.System.Data.DataColumn
        Private columnStateName As Global.System.Data.DataColumn
        Private columnCompanyPostalAddress As Global.System.Data.DataColumn
        Private columnCompanyTel As Global.System.Data.DataColumn
        Private columnCompanyFax As Global.System.Data.DataColumn
        Private columnCompanyEmailAddress As Global.System.Data.DataColumn
        Private columnOrderNo As Global.System.Data.DataColumn
        Private columnGroupID As Global.System.Data.DataColumn
        Private columnGroupName As Global.System.Data.DataColumn
        ''' <summary>
        ''' OrderedDate and OrderCheckoutDate are separate columns; OrderListRptViewDataAdapter
        ''' filters its own data set on OrderedDate, so the two dates must not be confused when rows
        ''' are copied into this table.
        ''' </summary>
        Private columnOrderedDate As Global.System.Data.DataColumn
        Private columnOrderCheckoutDate As Global.System.Data.DataColumn
        Private columnOrderInstructions As Global.System.Data.DataColumn
        Private columnOrderNote As Global.System.Data.DataColumn
        Private columnOrderDiscount As Global.System.Data.DataColumn
        Private columnOrderHalfPackaged As Global.System.Data.DataColumn
        Private columnOrderPackaged As Global.System.Data.DataColumn
        Private columnOrderDelivery As Global.System.Data.DataColumn
        Private columnOrderReady As Global.System.Data.DataColumn
        Private columnOrderExported As Global.System.Data.DataColumn
        Private columnOrderInactive As Global.System.Data.DataColumn
        Private columnProductID As Global.System.Data.DataColumn
        Private columnProductPLUCode As Global.System.Data.DataColumn
        Private columnProductDescription As Global.System.Data.DataColumn
        Private columnProductWeight As Global.System.Data.DataColumn
        ''' <summary>
        ''' The field and its CyhperTypeColumn property keep that spelling as they stand, and code
        ''' that names them must match it exactly.
        ''' </summary>
        Private columnCyhperType As Global.System.Data.DataColumn
        Private columnCompanyTypeDesc As Global.System.Data.DataColumn
        Private columnProductType As Global.System.Data.DataColumn
        Private columnProductPackaging As Global.System.Data.DataColumn
        Private columnProductTax As Global.System.Data.DataColumn
        Private columnProductCustomText1 As Global.System.Data.DataColumn
        Private columnProductCustomText2 As Global.System.Data.DataColumn
        Private columnProductCustomerCode As Global.System.Data.DataColumn
        Private columnOrderItemWeightBased As Global.System.Data.DataColumn
        Private columnOrderItemType As Global.System.Data.DataColumn
        Private columnItemUnitPrice As Global.System.Data.DataColumn
        ''' <summary>
        ''' ItemQuantity here and OrderItemQuantity two fields below are separate columns, each with
        ''' its own ...Column property, so code must choose the one it means.
        ''' </summary>
        Private columnItemQuantity As Global.System.Data.DataColumn
        Private columnOrderItemWeight As Global.System.Data.DataColumn
        Private columnOrderItemQuantity As Global.System.Data.DataColumn
        ''' <summary>
        ''' ItemTotalPrice is held as its own column beside ItemUnitPrice and ItemQuantity, so the
        ''' table stores the total it is given.
        ''' </summary>
        Private columnItemTotalPrice As Global.System.Data.DataColumn
        Private columnProductPick As Global.System.Data.DataColumn
        Private columnPriceChangeReason As Global.System.Data.DataColumn
        Private columnOrderItemNote As Global.System.Data.DataColumn
        Private columnInPickingList As Global.System.Data.DataColumn
        Private columnOrderCartonCount As Global.System.Data.DataColumn
        Private columnOrderHookCount As Global.System.Data.DataColumn
        Private columnOrderDetailsID As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table OrdersDetails, the name the relations and lookups use, and builds its columns
        ''' through InitClass.
        ''' </summary>
        Friend Sub New()
            MyBase.New("OrdersDetails")
            ' This must run here, before any row exists: the column fields are Nothing until it
            ' runs, and the ...Column properties and every row property that indexes through them
            ' depend on those fields.
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Same as Rows.Count, so rows marked Deleted are counted until AcceptChanges.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                ' An empty table returns 0, and Item is valid only for indexes 0 through Count -
                ' 1.
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Default makes table(i) mean table.Item(i), so a For loop over 0 to Count - 1 can index
        ''' rows directly and get them already typed.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As OrdersDetailsRow
            Get
                ' Rows(index) throws IndexOutOfRangeException outside 0 to Count - 1; the cast
                ' succeeds because NewRowFromBuilder in OrderReportDataSet.vb makes every row an
                ' OrdersDetailsRow, and a row marked Deleted is still returned here.
                Return CType(Me.Rows(index), OrdersDetailsRow)
            End Get
        End Property

        ''' <summary>
        ''' The row's OrderID getter, setter, IsOrderIDNull and SetOrderIDNull all index through the
        ''' object returned here, so all four act on the same column.
        ''' </summary>
        Public ReadOnly Property OrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        ''' <summary>
        ''' Each ...Column property returns the same object on every call, so callers can compare
        ''' columns with Is or keep them as keys.
        ''' </summary>
        Public ReadOnly Property OrderAccountIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderAccountID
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

        Public ReadOnly Property EmployeeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeID
            End Get
        End Property

        Public ReadOnly Property EmployeeFirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeFirstName
            End Get
        End Property

        Public ReadOnly Property EmployeeLastNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmployeeLastName
            End Get
        End Property

        ''' <summary>
        ''' Callers get the live DataColumn, so changing a property on it such as AllowDBNull
        ''' changes how every row's CompanyID setter and SetCompanyIDNull behave.
        ''' </summary>
        Public ReadOnly Property CompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyID
            End Get
        End Property

        Public ReadOnly Property CompanyCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyCode
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property

        Public ReadOnly Property CompanyAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyAddress
            End Get
        End Property

        Public ReadOnly Property CompanyStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyStatus
            End Get
        End Property

        Public ReadOnly Property CompanyTruckRunNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyTruckRunNo
            End Get
        End Property

        Public ReadOnly Property CompanyDeliveryPriorityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyDeliveryPriority
            End Get
        End Property

        Public ReadOnly Property CompanyCreditDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyCreditDays
            End Get
        End Property

        Public ReadOnly Property CompanyRebateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyRebate
            End Get
        End Property

        Public ReadOnly Property CompanyDiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyDiscount
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyCustomText1
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyCustomText2
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyCustomText3
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyCustomText4
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyCustomText5
            End Get
        End Property

        Public ReadOnly Property SuburbNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSuburbName
            End Get
        End Property

        Public ReadOnly Property SuburbPostcodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSuburbPostcode
            End Get
        End Property

        Public ReadOnly Property StateNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStateName
            End Get
        End Property

        Public ReadOnly Property CompanyPostalAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyPostalAddress
            End Get
        End Property

        Public ReadOnly Property CompanyTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyTel
            End Get
        End Property

        Public ReadOnly Property CompanyFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyFax
            End Get
        End Property

        Public ReadOnly Property CompanyEmailAddressColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompanyEmailAddress
            End Get
        End Property

        Public ReadOnly Property OrderNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderNo
            End Get
        End Property

        Public ReadOnly Property GroupIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroupID
            End Get
        End Property

        Public ReadOnly Property GroupNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroupName
            End Get
        End Property

        ''' <summary>
        ''' Use this column when sorting or filtering the table by the ordered date, for example in
        ''' a DataView sort on its ColumnName.
        ''' </summary>
        Public ReadOnly Property OrderedDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderedDate
            End Get
        End Property

        Public ReadOnly Property OrderCheckoutDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderCheckoutDate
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

        Public ReadOnly Property OrderDiscountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderDiscount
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

        Public ReadOnly Property OrderInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderInactive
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

        Public ReadOnly Property ProductWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductWeight
            End Get
        End Property

        ''' <summary>
        ''' Returned as it stands, with the same spelling as its field.
        ''' </summary>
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

        Public ReadOnly Property ProductTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductTax
            End Get
        End Property

        Public ReadOnly Property ProductCustomText1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductCustomText1
            End Get
        End Property

        Public ReadOnly Property ProductCustomText2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductCustomText2
            End Get
        End Property

        Public ReadOnly Property ProductCustomerCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductCustomerCode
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

        ''' <summary>
        ''' A caller filling rows sets this column directly; the row's total is whatever value was
        ''' written to it.
        ''' </summary>
        Public ReadOnly Property ItemTotalPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnItemTotalPrice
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

        ''' <summary>
        ''' The last of the column properties, matching the last field; all of them follow the same
        ''' pattern of returning a field set once during construction.
        ''' </summary>
        Public ReadOnly Property OrderDetailsIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderDetailsID
            End Get
        End Property

        ''' <summary>
        ''' Lets callers run For Each over the table; each item is a row typed as Object.
        ''' </summary>
        Public Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            ' Yields rows in Rows order with deleted ones included; reading a field of a deleted
            ' row throws DeletedRowInaccessibleException, and adding or removing rows during the
            ' loop makes the enumerator throw InvalidOperationException.
            Return Me.Rows.GetEnumerator
        End Function
    End Class

End Class
