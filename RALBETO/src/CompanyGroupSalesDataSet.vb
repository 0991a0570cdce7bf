Option Strict Off
Option Explicit On


Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.ComponentModel

Partial Public Class CompanyGroupSalesDataSet
    Inherits DataSet

#Region "Table Definitions"

    ''' <summary>
    ''' Typed DataTable for OrdersDetails rows. A table built by the Friend parameterless
    ''' constructor gets its 32 columns from InitClass. A table built from another DataTable, or
    ''' from serialization data, gets its columns elsewhere and then needs InitVars to bind the
    ''' column fields by name. Row creation goes through NewRowFromBuilder, so every row is an
    ''' OrdersDetailsRow. Each of the four row events is raised again as a typed event after the
    ''' base event. Implementing IEnumerable lets callers use For Each on the table itself.
    ''' </summary>
    <Serializable()> _
    Public Class OrdersDetailsDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Each of these fields holds the DataColumn that its ...Column property returns and that
        ''' the typed row accessors index with. InitClass creates them, and InitVars and Clone
        ''' rebind them by column name. In a table built from another DataTable they stay Nothing
        ''' until InitVars runs, and any row accessor that uses a Nothing field fails.
        ''' </summary>
        Private columnOrderID As DataColumn
        Private columnEmployeeFirstName As DataColumn
        Private columnEmployeeLastName As DataColumn
        Private columnGroupID As DataColumn
        Private columnGroupName As DataColumn
        Private columnCompanyName As DataColumn
        Private columnCompanyTel As DataColumn
        Private columnCompanyTruckRunNo As DataColumn
        Private columnCompanyRebate As DataColumn
        Private columnCompanyDiscount As DataColumn
        Private columnOrderNo As DataColumn
        Private columnFreightCompanyDescription As DataColumn
        Private columnOrderAccountID As DataColumn
        Private columnOrderedDate As DataColumn
        Private columnOrderDiscount As DataColumn
        Private columnOrderCheckoutDate As DataColumn
        Private columnOrderPackaged As DataColumn
        Private columnOrderHalfPackaged As DataColumn
        Private columnOrdersLocationDescription As DataColumn
        Private columnOrderInactive As DataColumn
        Private columnOrderReady As DataColumn
        Private columnOrderExported As DataColumn
        Private columnProductID As DataColumn
        Private columnProductPLUCode As DataColumn
        Private columnProductDescription As DataColumn
        Private columnSpecieDescription As DataColumn
        ''' <summary>
        ''' Boolean column field; its metadata says AllowDBNulls false, yet a new row still holds
        ''' DBNull here, as in every other column.
        ''' </summary>
        Private columnOrderItemWeightBased As DataColumn
        Private columnItemUnitPrice As DataColumn
        Private columnOrderItemWeight As DataColumn
        Private columnOrderItemQuantity As DataColumn
        Private columnItemTotalPrice As DataColumn
        ''' <summary>
        ''' The lower-case t is part of the column name that InitVars looks up, so the field, the
        ''' property and the column name must keep this spelling together; renaming one alone leaves
        ''' the field Nothing after InitVars.
        ''' </summary>
        Private columnItemtotalCost As DataColumn

        ''' <summary>
        ''' Names the table OrdersDetails, the name the data set looks up in Tables, and builds the
        ''' full column set through InitClass. Because it is Friend, code outside the assembly gets
        ''' tables from a data set or from Clone.
        ''' </summary>
        Friend Sub New()
            MyBase.New("OrdersDetails")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Used by binary serialization. The base constructor restores the columns and rows from
        ''' the serialized data, so InitClass is skipped: adding the same column names again would
        ''' throw DuplicateNameException. InitVars only binds the fields to the restored columns.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from a table read from XML or from a schema; no columns
        ''' or rows are copied here. The data set's Merge with MissingSchemaAction.Add brings the
        ''' columns in afterwards, and InitVars then binds the fields. The source table must belong
        ''' to a DataSet, because each comparison below reads table.DataSet and would throw
        ''' NullReferenceException on a table that has none.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' CaseSensitive, Locale and Namespace are set only when the source table differs from
            ' its own data set. When left unset, the new table follows whatever its parent data
            ' set uses once it is added to Tables.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared as culture-name text, so two CultureInfo objects for the same
            ' culture count as equal and no table-level locale is set.
            If table.Locale.ToString() <> table.DataSet.Locale.ToString() Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix, MinimumCapacity and DisplayExpression are copied unconditionally, with no
            ' comparison against the data set.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Same value as Rows.Count. This includes rows marked Deleted that stay in Rows until
        ''' AcceptChanges, so it can be larger than the number of rows a grid shows.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Int32 column OrderID, used by the row's OrderID, IsOrderIDNull and SetOrderIDNull. It is
        ''' also usable by name in DataView sorts and filters.
        ''' </summary>
        Public ReadOnly Property OrderIDColumn() As DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        ''' <summary>
        ''' String column EmployeeFirstName, capped by MaxLength at 50 characters;
        ''' OrdersDetailsRow.EmployeeFirstName reads and writes through it.
        ''' </summary>
        Public ReadOnly Property EmployeeFirstNameColumn() As DataColumn
            Get
                Return Me.columnEmployeeFirstName
            End Get
        End Property

        ''' <summary>
        ''' String column EmployeeLastName, capped at 50 characters, used by the row's
        ''' EmployeeLastName accessors.
        ''' </summary>
        Public ReadOnly Property EmployeeLastNameColumn() As DataColumn
            Get
                Return Me.columnEmployeeLastName
            End Get
        End Property

        ''' <summary>
        ''' Int32 column GroupID, which starts as DBNull in every new row; the row's GroupID getter
        ''' throws on that value.
        ''' </summary>
        Public ReadOnly Property GroupIDColumn() As DataColumn
            Get
                Return Me.columnGroupID
            End Get
        End Property

        ''' <summary>
        ''' String column GroupName, capped at 100 characters, the widest limit among the capped
        ''' strings here.
        ''' </summary>
        Public ReadOnly Property GroupNameColumn() As DataColumn
            Get
                Return Me.columnGroupName
            End Get
        End Property

        ''' <summary>
        ''' String column CompanyName, capped at 50 characters.
        ''' </summary>
        Public ReadOnly Property CompanyNameColumn() As DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property

        ''' <summary>
        ''' String column CompanyTel, capped at 50 characters; its caption differs from its name,
        ''' and lookups by name must use CompanyTel.
        ''' </summary>
        Public ReadOnly Property CompanyTelColumn() As DataColumn
            Get
                Return Me.columnCompanyTel
            End Get
        End Property

        ''' <summary>
        ''' Int32 column CompanyTruckRunNo, used by the row's CompanyTruckRunNo accessors.
        ''' </summary>
        Public ReadOnly Property CompanyTruckRunNoColumn() As DataColumn
            Get
                Return Me.columnCompanyTruckRunNo
            End Get
        End Property

        ''' <summary>
        ''' Decimal column CompanyRebate; stored values keep the scale they were given.
        ''' </summary>
        Public ReadOnly Property CompanyRebateColumn() As DataColumn
            Get
                Return Me.columnCompanyRebate
            End Get
        End Property

        ''' <summary>
        ''' Decimal column CompanyDiscount, separate from the order-level OrderDiscount column.
        ''' </summary>
        Public ReadOnly Property CompanyDiscountColumn() As DataColumn
            Get
                Return Me.columnCompanyDiscount
            End Get
        End Property

        ''' <summary>
        ''' String column OrderNo, capped at 24 characters; it holds text, not a number.
        ''' </summary>
        Public ReadOnly Property OrderNoColumn() As DataColumn
            Get
                Return Me.columnOrderNo
            End Get
        End Property

        ''' <summary>
        ''' String column FreightCompanyDescription, capped at 50 characters.
        ''' </summary>
        Public ReadOnly Property FreightCompanyDescriptionColumn() As DataColumn
            Get
                Return Me.columnFreightCompanyDescription
            End Get
        End Property

        ''' <summary>
        ''' String column OrderAccountID, capped at 50 characters; despite the ID suffix its type is
        ''' String.
        ''' </summary>
        Public ReadOnly Property OrderAccountIDColumn() As DataColumn
            Get
                Return Me.columnOrderAccountID
            End Get
        End Property

        ''' <summary>
        ''' DateTime column OrderedDate, DBNull until set.
        ''' </summary>
        Public ReadOnly Property OrderedDateColumn() As DataColumn
            Get
                Return Me.columnOrderedDate
            End Get
        End Property

        ''' <summary>
        ''' Decimal column OrderDiscount, kept apart from CompanyDiscount; nothing in the table
        ''' combines the two.
        ''' </summary>
        Public ReadOnly Property OrderDiscountColumn() As DataColumn
            Get
                Return Me.columnOrderDiscount
            End Get
        End Property

        ''' <summary>
        ''' DateTime column OrderCheckoutDate, DBNull until set.
        ''' </summary>
        Public ReadOnly Property OrderCheckoutDateColumn() As DataColumn
            Get
                Return Me.columnOrderCheckoutDate
            End Get
        End Property

        ''' <summary>
        ''' Boolean column OrderPackaged, which has three states: True, False and DBNull.
        ''' </summary>
        Public ReadOnly Property OrderPackagedColumn() As DataColumn
            Get
                Return Me.columnOrderPackaged
            End Get
        End Property

        ''' <summary>
        ''' Boolean column OrderHalfPackaged, independent of OrderPackaged.
        ''' </summary>
        Public ReadOnly Property OrderHalfPackagedColumn() As DataColumn
            Get
                Return Me.columnOrderHalfPackaged
            End Get
        End Property

        ''' <summary>
        ''' String column OrdersLocationDescription, capped at 50 characters; note the plural Orders
        ''' in its name.
        ''' </summary>
        Public ReadOnly Property OrdersLocationDescriptionColumn() As DataColumn
            Get
                Return Me.columnOrdersLocationDescription
            End Get
        End Property

        ''' <summary>
        ''' Boolean column OrderInactive.
        ''' </summary>
        Public ReadOnly Property OrderInactiveColumn() As DataColumn
            Get
                Return Me.columnOrderInactive
            End Get
        End Property

        ''' <summary>
        ''' Boolean column OrderReady.
        ''' </summary>
        Public ReadOnly Property OrderReadyColumn() As DataColumn
            Get
                Return Me.columnOrderReady
            End Get
        End Property

        ''' <summary>
        ''' Boolean column OrderExported.
        ''' </summary>
        Public ReadOnly Property OrderExportedColumn() As DataColumn
            Get
                Return Me.columnOrderExported
            End Get
        End Property

        ''' <summary>
        ''' Int32 column ProductID, used by the row's ProductID accessors.
        ''' </summary>
        Public ReadOnly Property ProductIDColumn() As DataColumn
            Get
                Return Me.columnProductID
            End Get
        End Property

        ''' <summary>
        ''' String column ProductPLUCode, capped at 16 characters, the tightest limit in the table.
        ''' </summary>
        Public ReadOnly Property ProductPLUCodeColumn() As DataColumn
            Get
                Return Me.columnProductPLUCode
            End Get
        End Property

        ''' <summary>
        ''' String column ProductDescription, with no MaxLength set, so any length is accepted.
        ''' </summary>
        Public ReadOnly Property ProductDescriptionColumn() As DataColumn
            Get
                Return Me.columnProductDescription
            End Get
        End Property

        ''' <summary>
        ''' String column SpecieDescription, capped at 50 characters.
        ''' </summary>
        Public ReadOnly Property SpecieDescriptionColumn() As DataColumn
            Get
                Return Me.columnSpecieDescription
            End Get
        End Property

        ''' <summary>
        ''' Boolean column OrderItemWeightBased.
        ''' </summary>
        Public ReadOnly Property OrderItemWeightBasedColumn() As DataColumn
            Get
                Return Me.columnOrderItemWeightBased
            End Get
        End Property

        ''' <summary>
        ''' Decimal column ItemUnitPrice.
        ''' </summary>
        Public ReadOnly Property ItemUnitPriceColumn() As DataColumn
            Get
                Return Me.columnItemUnitPrice
            End Get
        End Property

        ''' <summary>
        ''' Decimal column OrderItemWeight.
        ''' </summary>
        Public ReadOnly Property OrderItemWeightColumn() As DataColumn
            Get
                Return Me.columnOrderItemWeight
            End Get
        End Property

        ''' <summary>
        ''' Decimal column OrderItemQuantity; the Decimal type lets it hold fractional quantities.
        ''' </summary>
        Public ReadOnly Property OrderItemQuantityColumn() As DataColumn
            Get
                Return Me.columnOrderItemQuantity
            End Get
        End Property

        ''' <summary>
        ''' Decimal column ItemTotalPrice, a stored value rather than a computed expression.
        ''' </summary>
        Public ReadOnly Property ItemTotalPriceColumn() As DataColumn
            Get
                Return Me.columnItemTotalPrice
            End Get
        End Property

        ''' <summary>
        ''' Decimal column ItemtotalCost, stored like ItemTotalPrice, with the lower-case t kept in
        ''' its name.
        ''' </summary>
        Public ReadOnly Property ItemtotalCostColumn() As DataColumn
            Get
                Return Me.columnItemtotalCost
            End Get
        End Property

        ''' <summary>
        ''' Indexes Rows by position and casts the result, which holds because every row comes from
        ''' NewRowFromBuilder. Positions follow Rows order, not any key, and an index outside 0 to
        ''' Count - 1 throws IndexOutOfRangeException from Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As OrdersDetailsRow
            Get
                Return CType(Me.Rows(index), OrdersDetailsRow)
            End Get
        End Property

        ''' <summary>
        ''' Raised by OnRowChanged after the base RowChanged event, with the same row and action
        ''' wrapped in OrdersDetailsRowChangeEvent. The handler delegate type is declared on the
        ''' data set.
        ''' </summary>
        Public Event OrdersDetailsRowChanged As OrdersDetailsRowChangeEventHandler

        ''' <summary>
        ''' Raised by OnRowChanging before a change is committed; an exception thrown from a handler
        ''' propagates to the code that made the change.
        ''' </summary>
        Public Event OrdersDetailsRowChanging As OrdersDetailsRowChangeEventHandler

        ''' <summary>
        ''' Raised by OnRowDeleted once a deletion has happened.
        ''' </summary>
        Public Event OrdersDetailsRowDeleted As OrdersDetailsRowChangeEventHandler

        ''' <summary>
        ''' Raised by OnRowDeleting before a deletion, while the row's values can still be read.
        ''' </summary>
        Public Event OrdersDetailsRowDeleting As OrdersDetailsRowChangeEventHandler

        ''' <summary>
        ''' Adds a row made by NewOrdersDetailsRow on this table. Rows.Add throws if the row already
        ''' belongs to a table or was created by a different table, and the change events fire
        ''' during the add.
        ''' </summary>
        Public Overloads Sub AddOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds and adds a row in one call and returns it for further edits. Every parameter
        ''' except the strings is a value type, so numeric, date and flag columns cannot be left
        ''' DBNull this way. To leave those null, use NewOrdersDetailsRow, the SetXNull methods and
        ''' the row overload instead.
        ''' </summary>
        Public Overloads Function AddOrdersDetailsRow(ByVal orderID As Integer, ByVal employeeFirstName As String, ByVal employeeLastName As String, ByVal groupID As Integer, ByVal groupName As String, ByVal companyName As String, ByVal companyTel As String, ByVal companyTruckRunNo As Integer, ByVal companyRebate As Decimal, ByVal companyDiscount As Decimal, ByVal orderNo As String, ByVal freightCompanyDescription As String, ByVal orderAccountID As String, ByVal orderedDate As Date, ByVal orderDiscount As Decimal, ByVal orderCheckoutDate As Date, ByVal orderPackaged As Boolean, ByVal orderHalfPackaged As Boolean, ByVal ordersLocationDescription As String, ByVal orderInactive As Boolean, ByVal orderReady As Boolean, ByVal orderExported As Boolean, ByVal productID As Integer, ByVal productPLUCode As String, ByVal productDescription As String, ByVal specieDescription As String, ByVal orderItemWeightBased As Boolean, ByVal itemUnitPrice As Decimal, ByVal orderItemWeight As Decimal, ByVal orderItemQuantity As Decimal, ByVal itemTotalPrice As Decimal, ByVal itemtotalCost As Decimal) As OrdersDetailsRow
            ' NewRow goes through NewRowFromBuilder, so this cast holds. The row is still
            ' detached, and every column holds DBNull from the column defaults.
            Dim rowOrdersDetailsRow As OrdersDetailsRow = CType(Me.NewRow, OrdersDetailsRow)
            ' Values are placed by position, and their order must match the order in which
            ' InitClass adds the columns: the first value goes to OrderID and the thirty-second to
            ' ItemtotalCost. Inserting a column in InitClass without moving its value here shifts
            ' every later value one column over.
            Dim columnValuesArray() As Object = New Object() {orderID, employeeFirstName, employeeLastName, groupID, groupName, companyName, companyTel, companyTruckRunNo, companyRebate, companyDiscount, orderNo, freightCompanyDescription, orderAccountID, orderedDate, orderDiscount, orderCheckoutDate, orderPackaged, orderHalfPackaged, ordersLocationDescription, orderInactive, orderReady, orderExported, productID, productPLUCode, productDescription, specieDescription, orderItemWeightBased, itemUnitPrice, orderItemWeight, orderItemQuantity, itemTotalPrice, itemtotalCost}
            ' A Nothing element in ItemArray leaves that column at its default. A string parameter
            ' passed as Nothing therefore stays DBNull. A Date parameter passed as Nothing arrives
            ' as Date.MinValue and is stored, so IsOrderedDateNull then returns False.
            rowOrdersDetailsRow.ItemArray = columnValuesArray
            ' The row joins the table only here; if the ItemArray assignment above throws, for
            ' example on a string longer than its MaxLength, the row is never added.
            Me.Rows.Add(rowOrdersDetailsRow)
            Return rowOrdersDetailsRow
        End Function

        ''' <summary>
        ''' Returns the Rows enumerator, so For Each over the table yields each row typed as Object;
        ''' cast it to OrdersDetailsRow, or use Item, for typed access.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Copies the schema without rows. The base method builds the copy with its own column
        ''' objects, so InitVars must rebind the fields by name; otherwise the copy's typed
        ''' accessors would not use the copy's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As OrdersDetailsDataTable = CType(MyBase.Clone, OrdersDetailsDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Binds each column field to the column of the same name in Columns. A name that is not
        ''' found leaves its field Nothing, and any accessor using that field then fails when
        ''' called. It is called by Clone here and by the data set's InitVars after a merge.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnOrderID = Me.Columns("OrderID")
            Me.columnEmployeeFirstName = Me.Columns("EmployeeFirstName")
            Me.columnEmployeeLastName = Me.Columns("EmployeeLastName")
            Me.columnGroupID = Me.Columns("GroupID")
            Me.columnGroupName = Me.Columns("GroupName")
            Me.columnCompanyName = Me.Columns("CompanyName")
            Me.columnCompanyTel = Me.Columns("CompanyTel")
            Me.columnCompanyTruckRunNo = Me.Columns("CompanyTruckRunNo")
            Me.columnCompanyRebate = Me.Columns("CompanyRebate")
            Me.columnCompanyDiscount = Me.Columns("CompanyDiscount")
            Me.columnOrderNo = Me.Columns("OrderNo")
            Me.columnFreightCompanyDescription = Me.Columns("FreightCompanyDescription")
            Me.columnOrderAccountID = Me.Columns("OrderAccountID")
            Me.columnOrderedDate = Me.Columns("OrderedDate")
            Me.columnOrderDiscount = Me.Columns("OrderDiscount")
            Me.columnOrderCheckoutDate = Me.Columns("OrderCheckoutDate")
            Me.columnOrderPackaged = Me.Columns("OrderPackaged")
            Me.columnOrderHalfPackaged = Me.Columns("OrderHalfPackaged")
            Me.columnOrdersLocationDescription = Me.Columns("OrdersLocationDescription")
            Me.columnOrderInactive = Me.Columns("OrderInactive")
            Me.columnOrderReady = Me.Columns("OrderReady")
            Me.columnOrderExported = Me.Columns("OrderExported")
            Me.columnProductID = Me.Columns("ProductID")
            Me.columnProductPLUCode = Me.Columns("ProductPLUCode")
            Me.columnProductDescription = Me.Columns("ProductDescription")
            Me.columnSpecieDescription = Me.Columns("SpecieDescription")
            Me.columnOrderItemWeightBased = Me.Columns("OrderItemWeightBased")
            Me.columnItemUnitPrice = Me.Columns("ItemUnitPrice")
            Me.columnOrderItemWeight = Me.Columns("OrderItemWeight")
            Me.columnOrderItemQuantity = Me.Columns("OrderItemQuantity")
            Me.columnItemTotalPrice = Me.Columns("ItemTotalPrice")
            Me.columnItemtotalCost = Me.Columns("ItemtotalCost")
        End Sub

        ''' <summary>
        ''' Creates the 32 columns in the fixed order that AddOrdersDetailsRow relies on, and
        ''' attaches string metadata to each through ExtendedProperties. It runs from the
        ''' parameterless constructor on an empty table. Running it on a table that already has
        ''' these columns throws DuplicateNameException at the first Columns.Add.
        ''' </summary>
        Public Sub InitClass()

            'columns

            Me.columnOrderID = New DataColumn("OrderID", GetType(System.Int32), "", System.Data.MappingType.Element)
            ' The column created just above has an empty expression, which makes it an ordinary
            ' stored column rather than a computed one. MappingType.Element writes it as a child
            ' element in XML, and every column below is built the same way. Caption is the header
            ' text that data-bound controls show.
            Me.columnOrderID.Caption = "Order ID"
            ' Convert.DBNull is DBNull.Value, so a new row starts with DBNull here instead of 0.
            ' Every column in the table uses the same default, which is why each typed getter on a
            ' fresh row must be guarded by its IsXNull check.
            Me.columnOrderID.DefaultValue = System.Convert.DBNull
            ' ExtendedProperties is a string-keyed bag that DataColumn itself does not read. These
            ' entries change nothing in how the table stores or checks values; they matter only to
            ' code that looks the keys up. Add throws on a key that is already present.
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderID.ExtendedProperties.Add("IsKey", "false")
            ' This ReadOnly entry is metadata only. DataColumn.ReadOnly stays False, so the typed
            ' setters can still change the value.
            Me.columnOrderID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderID.ExtendedProperties.Add("Description", "Order ID")
            Me.columnOrderID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderID.ExtendedProperties.Add("DomainType", "AutoIDType")
            ' AllowDBNulls is metadata only as well. DataColumn.AllowDBNull keeps its default of
            ' True, so the table accepts DBNull in OrderID, as SetOrderIDNull shows.
            Me.columnOrderID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.InternalName", "OrderID")
            ' Columns.Add gives the column the next ordinal, so the sequence of these calls fixes
            ' the positions that ItemArray uses in AddOrdersDetailsRow.
            Me.Columns.Add(Me.columnOrderID)

            ' The MaxLength of 50 set below is enforced by the table: a 51-character first name is
            ' rejected with ArgumentException. The Length entry only repeats the number as text.
            Me.columnEmployeeFirstName = New DataColumn("EmployeeFirstName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnEmployeeFirstName.Caption = "Employee First Name"
            Me.columnEmployeeFirstName.MaxLength = 50
            Me.columnEmployeeFirstName.DefaultValue = System.Convert.DBNull
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("IsKey", "false")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Description", "Employee First Name")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Length", "50")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Decimals", "0")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnEmployeeFirstName.ExtendedProperties.Add("Deklarit.InternalName", "EmployeeFirstName")
            Me.Columns.Add(Me.columnEmployeeFirstName)

            ' Same shape as the first-name column: a String of at most 50 characters, DBNull by
            ' default.
            Me.columnEmployeeLastName = New DataColumn("EmployeeLastName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnEmployeeLastName.Caption = "Employee Last Name"
            Me.columnEmployeeLastName.MaxLength = 50
            Me.columnEmployeeLastName.DefaultValue = System.Convert.DBNull
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnEmployeeLastName.ExtendedProperties.Add("IsKey", "false")
            Me.columnEmployeeLastName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Description", "Employee Last Name")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Length", "50")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Decimals", "0")
            Me.columnEmployeeLastName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnEmployeeLastName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnEmployeeLastName.ExtendedProperties.Add("Deklarit.InternalName", "EmployeeLastName")
            Me.Columns.Add(Me.columnEmployeeLastName)

            ' GroupID is an Int32 column, DBNull by default.
            Me.columnGroupID = New DataColumn("GroupID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnGroupID.Caption = "Group ID"
            Me.columnGroupID.DefaultValue = System.Convert.DBNull
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnGroupID.ExtendedProperties.Add("IsKey", "false")
            Me.columnGroupID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnGroupID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnGroupID.ExtendedProperties.Add("Description", "Group ID")
            Me.columnGroupID.ExtendedProperties.Add("Length", "5")
            Me.columnGroupID.ExtendedProperties.Add("Decimals", "0")
            Me.columnGroupID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnGroupID.ExtendedProperties.Add("DomainType", "AutoIDType")
            ' Unlike OrderID, GroupID is marked AllowDBNulls true in its metadata, but the table
            ' treats both columns alike and accepts DBNull in either.
            Me.columnGroupID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnGroupID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.InternalName", "GroupID")
            Me.Columns.Add(Me.columnGroupID)

            ' GroupName is capped by the MaxLength of 100 set below, so a 101-character name is
            ' rejected.
            Me.columnGroupName = New DataColumn("GroupName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnGroupName.Caption = "Group Name"
            Me.columnGroupName.MaxLength = 100
            Me.columnGroupName.DefaultValue = System.Convert.DBNull
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnGroupName.ExtendedProperties.Add("IsKey", "false")
            Me.columnGroupName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnGroupName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnGroupName.ExtendedProperties.Add("Description", "Group Name")
            Me.columnGroupName.ExtendedProperties.Add("Length", "100")
            Me.columnGroupName.ExtendedProperties.Add("Decimals", "0")
            Me.columnGroupName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnGroupName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.InternalName", "GroupName")
            Me.Columns.Add(Me.columnGroupName)

            ' CompanyName is a String capped at 50 characters.
            Me.columnCompanyName = New DataColumn("CompanyName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyName.Caption = "Company Name"
            Me.columnCompanyName.MaxLength = 50
            Me.columnCompanyName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyName.ExtendedProperties.Add("Description", "Company Name")
            Me.columnCompanyName.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyName.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyName")
            Me.Columns.Add(Me.columnCompanyName)

            Me.columnCompanyTel = New DataColumn("CompanyTel", GetType(System.String), "", System.Data.MappingType.Element)
            ' The caption reads Company Phone, while the column, field and row property are named
            ' CompanyTel. Columns(name) matches ColumnName, not Caption, so lookups must use
            ' CompanyTel.
            Me.columnCompanyTel.Caption = "Company Phone"
            Me.columnCompanyTel.MaxLength = 50
            Me.columnCompanyTel.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyTel.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyTel.ExtendedProperties.Add("Description", "Company Phone")
            Me.columnCompanyTel.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyTel.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTel.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTel")
            Me.Columns.Add(Me.columnCompanyTel)

            ' CompanyTruckRunNo is Int32. Its Length entry sets no range on the column, so any
            ' Int32 value is stored.
            Me.columnCompanyTruckRunNo = New DataColumn("CompanyTruckRunNo", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnCompanyTruckRunNo.Caption = "Company Truck Run No"
            Me.columnCompanyTruckRunNo.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Description", "Company Truck Run No")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Length", "6")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTruckRunNo")
            Me.Columns.Add(Me.columnCompanyTruckRunNo)

            ' CompanyRebate has DataType Decimal, and DataType is what governs storage. A value
            ' such as 2.345 is kept as 2.345, because the Decimals entry below is not applied by
            ' the table.
            Me.columnCompanyRebate = New DataColumn("CompanyRebate", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnCompanyRebate.Caption = "Company Rebate"
            Me.columnCompanyRebate.DefaultValue = System.Convert.DBNull
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyRebate.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyRebate.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyRebate.ExtendedProperties.Add("Description", "Company Rebate")
            Me.columnCompanyRebate.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyRebate.ExtendedProperties.Add("Decimals", "2")
            Me.columnCompanyRebate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.InternalName", "CompanyRebate")
            Me.Columns.Add(Me.columnCompanyRebate)

            ' CompanyDiscount is Decimal; as with the rebate, the table applies no rounding or
            ' range.
            Me.columnCompanyDiscount = New DataColumn("CompanyDiscount", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnCompanyDiscount.Caption = "Company Discount"
            Me.columnCompanyDiscount.DefaultValue = System.Convert.DBNull
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyDiscount.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyDiscount.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Description", "Company Discount")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Decimals", "2")
            Me.columnCompanyDiscount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.InternalName", "CompanyDiscount")
            Me.Columns.Add(Me.columnCompanyDiscount)

            ' OrderNo is text, not a number. The MaxLength of 24 set below makes a 25-character
            ' value throw ArgumentException when it is assigned.
            Me.columnOrderNo = New DataColumn("OrderNo", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderNo.Caption = "Order No"
            Me.columnOrderNo.MaxLength = 24
            Me.columnOrderNo.DefaultValue = System.Convert.DBNull
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderNo.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderNo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderNo.ExtendedProperties.Add("Description", "Order No")
            Me.columnOrderNo.ExtendedProperties.Add("Length", "24")
            Me.columnOrderNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderNo.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderNo.ExtendedProperties.Add("DomainType", "OrderNoType")
            Me.columnOrderNo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.InternalName", "OrderNo")
            Me.Columns.Add(Me.columnOrderNo)

            ' FreightCompanyDescription is a String capped at 50 characters.
            Me.columnFreightCompanyDescription = New DataColumn("FreightCompanyDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnFreightCompanyDescription.Caption = "Freight Company Description"
            Me.columnFreightCompanyDescription.MaxLength = 50
            Me.columnFreightCompanyDescription.DefaultValue = System.Convert.DBNull
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Description", "Freight Company Description")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Length", "50")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnFreightCompanyDescription.ExtendedProperties.Add("Deklarit.InternalName", "FreightCompanyDescription")
            Me.Columns.Add(Me.columnFreightCompanyDescription)

            ' OrderAccountID holds text despite its name; it is a String capped at 50 characters.
            Me.columnOrderAccountID = New DataColumn("OrderAccountID", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderAccountID.Caption = "Order Account ID"
            Me.columnOrderAccountID.MaxLength = 50
            Me.columnOrderAccountID.DefaultValue = System.Convert.DBNull
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderAccountID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderAccountID.ExtendedProperties.Add("Description", "Order Account ID")
            Me.columnOrderAccountID.ExtendedProperties.Add("Length", "50")
            Me.columnOrderAccountID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderAccountID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderAccountID.ExtendedProperties.Add("Deklarit.InternalName", "OrderAccountID")
            Me.Columns.Add(Me.columnOrderAccountID)

            ' OrderedDate is DateTime and DBNull by default; reading it on a fresh row throws
            ' StrongTypingException until a date is set.
            Me.columnOrderedDate = New DataColumn("OrderedDate", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnOrderedDate.Caption = "Ordered Date"
            Me.columnOrderedDate.DefaultValue = System.Convert.DBNull
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderedDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnOrderedDate.ExtendedProperties.Add("Description", "Ordered Date")
            Me.columnOrderedDate.ExtendedProperties.Add("Length", "7")
            Me.columnOrderedDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnOrderedDate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("DomainType", "DateType")
            Me.columnOrderedDate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.InternalName", "OrderedDate")
            Me.Columns.Add(Me.columnOrderedDate)

            ' OrderDiscount is Decimal and is stored as given, with no rounding by the table.
            Me.columnOrderDiscount = New DataColumn("OrderDiscount", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderDiscount.Caption = "Order Discount"
            Me.columnOrderDiscount.DefaultValue = System.Convert.DBNull
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderDiscount.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderDiscount.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderDiscount.ExtendedProperties.Add("Description", "Order Discount")
            Me.columnOrderDiscount.ExtendedProperties.Add("Length", "5")
            Me.columnOrderDiscount.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderDiscount.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnOrderDiscount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderDiscount.ExtendedProperties.Add("Deklarit.InternalName", "OrderDiscount")
            Me.Columns.Add(Me.columnOrderDiscount)

            ' OrderCheckoutDate is DateTime and DBNull in a new row, so IsOrderCheckoutDateNull
            ' tells a row without a date apart from one holding Date.MinValue.
            Me.columnOrderCheckoutDate = New DataColumn("OrderCheckoutDate", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnOrderCheckoutDate.Caption = "Order Checkout Date"
            Me.columnOrderCheckoutDate.DefaultValue = System.Convert.DBNull
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Description", "Order Checkout Date")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Length", "7")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("DomainType", "DateType")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderCheckoutDate.ExtendedProperties.Add("Deklarit.InternalName", "OrderCheckoutDate")
            Me.Columns.Add(Me.columnOrderCheckoutDate)

            ' OrderPackaged is Boolean, and DBNull acts as a third state beside True and False;
            ' reading DBNull throws rather than returning False.
            Me.columnOrderPackaged = New DataColumn("OrderPackaged", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderPackaged.Caption = "Order Packaged"
            Me.columnOrderPackaged.DefaultValue = System.Convert.DBNull
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderPackaged.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderPackaged.ExtendedProperties.Add("Description", "Order Packaged")
            Me.columnOrderPackaged.ExtendedProperties.Add("Length", "1")
            Me.columnOrderPackaged.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderPackaged.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderPackaged.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderPackaged.ExtendedProperties.Add("Deklarit.InternalName", "OrderPackaged")
            Me.Columns.Add(Me.columnOrderPackaged)

            ' OrderHalfPackaged is a separate Boolean column, with no constraint tying it to
            ' OrderPackaged.
            Me.columnOrderHalfPackaged = New DataColumn("OrderHalfPackaged", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderHalfPackaged.Caption = "Order Half Packaged"
            Me.columnOrderHalfPackaged.DefaultValue = System.Convert.DBNull
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Description", "Order Half Packaged")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Length", "1")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderHalfPackaged.ExtendedProperties.Add("Deklarit.InternalName", "OrderHalfPackaged")
            Me.Columns.Add(Me.columnOrderHalfPackaged)

            ' OrdersLocationDescription is a String capped at 50 characters.
            Me.columnOrdersLocationDescription = New DataColumn("OrdersLocationDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrdersLocationDescription.Caption = "Orders Location Description"
            Me.columnOrdersLocationDescription.MaxLength = 50
            Me.columnOrdersLocationDescription.DefaultValue = System.Convert.DBNull
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Description", "Orders Location Description")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Length", "50")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrdersLocationDescription.ExtendedProperties.Add("Deklarit.InternalName", "OrdersLocationDescription")
            Me.Columns.Add(Me.columnOrdersLocationDescription)

            ' OrderInactive is a Boolean flag, DBNull until set.
            Me.columnOrderInactive = New DataColumn("OrderInactive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderInactive.Caption = "Order Inactive"
            Me.columnOrderInactive.DefaultValue = System.Convert.DBNull
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderInactive.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderInactive.ExtendedProperties.Add("Description", "Order Inactive")
            Me.columnOrderInactive.ExtendedProperties.Add("Length", "1")
            Me.columnOrderInactive.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderInactive.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderInactive.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderInactive.ExtendedProperties.Add("Deklarit.InternalName", "OrderInactive")
            Me.Columns.Add(Me.columnOrderInactive)

            ' OrderReady is a Boolean flag, DBNull until set.
            Me.columnOrderReady = New DataColumn("OrderReady", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderReady.Caption = "Order Ready"
            Me.columnOrderReady.DefaultValue = System.Convert.DBNull
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderReady.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderReady.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderReady.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderReady.ExtendedProperties.Add("Description", "Order Ready")
            Me.columnOrderReady.ExtendedProperties.Add("Length", "1")
            Me.columnOrderReady.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderReady.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderReady.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderReady.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderReady.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderReady.ExtendedProperties.Add("Deklarit.InternalName", "OrderReady")
            Me.Columns.Add(Me.columnOrderReady)

            ' OrderExported is a Boolean flag, DBNull until set.
            Me.columnOrderExported = New DataColumn("OrderExported", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderExported.Caption = "Order Exported"
            Me.columnOrderExported.DefaultValue = System.Convert.DBNull
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderExported.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderExported.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderExported.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderExported.ExtendedProperties.Add("Description", "Order Exported")
            Me.columnOrderExported.ExtendedProperties.Add("Length", "1")
            Me.columnOrderExported.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderExported.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderExported.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnOrderExported.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderExported.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderExported.ExtendedProperties.Add("Deklarit.InternalName", "OrderExported")
            Me.Columns.Add(Me.columnOrderExported)

            ' ProductID is Int32 and DBNull by default.
            Me.columnProductID = New DataColumn("ProductID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnProductID.Caption = "Product ID"
            Me.columnProductID.DefaultValue = System.Convert.DBNull
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductID.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductID.ExtendedProperties.Add("Description", "Product ID")
            Me.columnProductID.ExtendedProperties.Add("Length", "5")
            Me.columnProductID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductID.ExtendedProperties.Add("DomainType", "AutoIDType")
            ' Like OrderID, this column's metadata says AllowDBNulls false, but the table still
            ' accepts DBNull here.
            Me.columnProductID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductID.ExtendedProperties.Add("Deklarit.InternalName", "ProductID")
            Me.Columns.Add(Me.columnProductID)

            ' ProductPLUCode is a String; the MaxLength of 16 set below rejects a 17-character
            ' code.
            Me.columnProductPLUCode = New DataColumn("ProductPLUCode", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnProductPLUCode.Caption = "Product PLU Code"
            Me.columnProductPLUCode.MaxLength = 16
            Me.columnProductPLUCode.DefaultValue = System.Convert.DBNull
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductPLUCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductPLUCode.ExtendedProperties.Add("Description", "Product PLU Code")
            Me.columnProductPLUCode.ExtendedProperties.Add("Length", "16")
            Me.columnProductPLUCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductPLUCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductPLUCode")
            Me.Columns.Add(Me.columnProductPLUCode)

            ' ProductDescription sets no MaxLength, so the column keeps the default of -1 and
            ' accepts strings of any length, whatever its Length entry reads.
            Me.columnProductDescription = New DataColumn("ProductDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnProductDescription.Caption = "Product Description"
            Me.columnProductDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnProductDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnProductDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductDescription.ExtendedProperties.Add("Description", "Product Description")
            Me.columnProductDescription.ExtendedProperties.Add("Length", "500")
            Me.columnProductDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductDescription.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductDescription.ExtendedProperties.Add("DomainType", "NoteType")
            Me.columnProductDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnProductDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductDescription")
            Me.Columns.Add(Me.columnProductDescription)

            ' SpecieDescription is a String capped at 50 characters.
            Me.columnSpecieDescription = New DataColumn("SpecieDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnSpecieDescription.Caption = "Specie Description"
            Me.columnSpecieDescription.MaxLength = 50
            Me.columnSpecieDescription.DefaultValue = System.Convert.DBNull
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnSpecieDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnSpecieDescription.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnSpecieDescription.ExtendedProperties.Add("Description", "Specie Description")
            Me.columnSpecieDescription.ExtendedProperties.Add("Length", "50")
            Me.columnSpecieDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnSpecieDescription.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSpecieDescription.ExtendedProperties.Add("Deklarit.InternalName", "SpecieDescription")
            Me.Columns.Add(Me.columnSpecieDescription)

            ' OrderItemWeightBased is Boolean and DBNull in a new row.
            Me.columnOrderItemWeightBased = New DataColumn("OrderItemWeightBased", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnOrderItemWeightBased.Caption = "Order Item Weight Based"
            Me.columnOrderItemWeightBased.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Description", "Order Item Weight Based")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Length", "1")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("DomainType", "BooleanType")
            ' The AllowDBNulls false entry is metadata only; SetOrderItemWeightBasedNull still
            ' succeeds.
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemWeightBased.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemWeightBased")
            Me.Columns.Add(Me.columnOrderItemWeightBased)

            ' ItemUnitPrice is Decimal and is stored exactly as given.
            Me.columnItemUnitPrice = New DataColumn("ItemUnitPrice", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnItemUnitPrice.Caption = "Item Unit Price"
            Me.columnItemUnitPrice.DefaultValue = System.Convert.DBNull
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Description", "Item Unit Price")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Length", "5")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("DomainType", "PriceType")
            ' The AllowDBNulls entry here is metadata as well; the column accepts DBNull like
            ' every other column.
            Me.columnItemUnitPrice.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("IsInReader", "true")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemUnitPrice.ExtendedProperties.Add("Deklarit.InternalName", "ItemUnitPrice")
            Me.Columns.Add(Me.columnItemUnitPrice)

            ' OrderItemWeight is Decimal and DBNull by default.
            Me.columnOrderItemWeight = New DataColumn("OrderItemWeight", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderItemWeight.Caption = "Order Item Weight"
            Me.columnOrderItemWeight.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Description", "Order Item Weight")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Length", "5")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("DomainType", "WeightType")
            Me.columnOrderItemWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemWeight")
            Me.Columns.Add(Me.columnOrderItemWeight)

            ' OrderItemQuantity is Decimal rather than Int32, so fractional quantities such as 1.5
            ' are stored unchanged.
            Me.columnOrderItemQuantity = New DataColumn("OrderItemQuantity", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderItemQuantity.Caption = "Order Item Quantity"
            Me.columnOrderItemQuantity.DefaultValue = System.Convert.DBNull
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Description", "Order Item Quantity")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Length", "5")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderItemQuantity.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemQuantity")
            Me.Columns.Add(Me.columnOrderItemQuantity)

            ' ItemTotalPrice has an empty expression, so it is stored, not computed from unit
            ' price and quantity. With a unit price of 2.50 and a quantity of 4, it holds whatever
            ' was written, for example 9.00, and nothing here recalculates it to 10.00.
            Me.columnItemTotalPrice = New DataColumn("ItemTotalPrice", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnItemTotalPrice.Caption = "Item Total Price"
            Me.columnItemTotalPrice.DefaultValue = System.Convert.DBNull
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnItemTotalPrice.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemTotalPrice.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Description", "Item Total Price")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Length", "5")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemTotalPrice.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("DomainType", "PriceType")
            ' This column and ItemtotalCost get no IsInReader entry, unlike the other columns, so
            ' a lookup of that key on them returns Nothing.
            Me.columnItemTotalPrice.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemTotalPrice.ExtendedProperties.Add("Deklarit.InternalName", "ItemTotalPrice")
            Me.Columns.Add(Me.columnItemTotalPrice)

            ' ItemtotalCost is Decimal, stored and not computed, in the same way as
            ' ItemTotalPrice.
            Me.columnItemtotalCost = New DataColumn("ItemtotalCost", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnItemtotalCost.Caption = "Itemtotal Cost"
            Me.columnItemtotalCost.DefaultValue = System.Convert.DBNull
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnItemtotalCost.ExtendedProperties.Add("IsKey", "false")
            Me.columnItemtotalCost.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnItemtotalCost.ExtendedProperties.Add("Description", "Itemtotal Cost")
            Me.columnItemtotalCost.ExtendedProperties.Add("Length", "5")
            Me.columnItemtotalCost.ExtendedProperties.Add("Decimals", "2")
            Me.columnItemtotalCost.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnItemtotalCost.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnItemtotalCost.ExtendedProperties.Add("Deklarit.InternalName", "ItemtotalCost")
            Me.Columns.Add(Me.columnItemtotalCost)
            ' Table-level metadata is added once, after all columns. Like the column entries, it
            ' is not read by DataTable itself.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "OrdersDetails")

        End Sub

        ''' <summary>
        ''' Returns a detached typed row with DBNull in every column. It is not part of Rows until
        ''' it is passed to AddOrdersDetailsRow, and discarding it leaves the table unchanged.
        ''' </summary>
        Public Function NewOrdersDetailsRow() As OrdersDetailsRow
            Return CType(Me.NewRow, OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' Called by the base class whenever a row is created, whether by NewRow or while loading
        ''' data. Returning OrdersDetailsRow is what makes the casts in Item, NewOrdersDetailsRow
        ''' and the event overrides valid.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrdersDetailsRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type to use when it builds row arrays, so arrays returned
        ''' by Select can be cast to OrdersDetailsRow().
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OrdersDetailsRow)
        End Function

        ''' <summary>
        ''' The base call raises the untyped RowChanged event first. The typed event follows with
        ''' the same row and action, so typed handlers run after the untyped ones.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent OrdersDetailsRowChanged(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Runs before the proposed values are committed; if an untyped or typed handler throws,
        ''' the exception reaches the code that made the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent OrdersDetailsRowChanging(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after deletion, when the row's current values may no longer be readable. Handlers
        ''' that need the values should read them in the Deleting event instead.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent OrdersDetailsRowDeleted(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion, while the row's typed properties still return its values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent OrdersDetailsRowDeleting(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes and accepts in one step. The row leaves the table at once, and no
        ''' Deleted row is left for a later update to act on; to keep a pending deletion, call the
        ''' row's Delete instead. Removing a row that is not in this table throws.
        ''' </summary>
        Public Sub RemoveOrdersDetailsRow(ByVal row As OrdersDetailsRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

#End Region


#Region "Row Definitions"

    ''' <summary>
    ''' Typed row whose properties read and write the OrdersDetails columns through the owning
    ''' table's column fields. Each column has a getter that throws StrongTypingException on DBNull,
    ''' an IsXNull check and a SetXNull reset. Values of a deleted row cannot be read through these
    ''' properties, because DataRow raises DeletedRowInaccessibleException for them.
    ''' </summary>
    Public Class OrdersDetailsRow
        Inherits DataRow

        ''' <summary>
        ''' Typed reference to the owning table, set once at construction, so each accessor reaches
        ''' the column fields without casting Table each time.
        ''' </summary>
        Private tableOrdersDetails As OrdersDetailsDataTable

        ''' <summary>
        ''' Rows are created by the table through NewRowFromBuilder, which supplies the
        ''' DataRowBuilder this constructor needs.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The cast holds because the builder comes from an OrdersDetailsDataTable. Accessors
            ' use that table's column fields, so they fail if the table's InitVars has not bound
            ' them.
            Me.tableOrdersDetails = CType(Me.Table, OrdersDetailsDataTable)
        End Sub


        ''' <summary>
        ''' Integer value of OrderID. The getter converts the stored object, and the setter writes
        ''' through the DataRow indexer.
        ''' </summary>
        Public Property OrderID() As Integer
            Get
                ' CType from DBNull to Integer throws InvalidCastException, which is the case
                ' expected here because the column holds only Int32 values or DBNull.
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderIDColumn), Integer)
                Catch e As InvalidCastException
                    ' The cast error becomes the inner exception. Because a new row starts with
                    ' DBNull, a read before any value is set ends here, so callers test
                    ' IsOrderIDNull first.
                    Throw New StrongTypingException("Cannot get value OrderID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Stores the Integer in the Int32 column. For a row in the table, the changing and
                ' changed events, and so the typed events, fire for this change, or at EndEdit if
                ' the row is inside BeginEdit.
                Me(Me.tableOrdersDetails.OrderIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the stored value is DBNull, as in a new row or after SetOrderIDNull; use it to
        ''' guard the getter.
        ''' </summary>
        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderIDColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull, after which the getter throws until a value is set again; the table
        ''' accepts this despite the AllowDBNulls metadata.
        ''' </summary>
        Public Sub SetOrderIDNull()
            Me(Me.tableOrdersDetails.OrderIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' EmployeeFirstName as String. A DBNull value throws StrongTypingException on read, and
        ''' the setter rejects a value longer than 50 characters with ArgumentException because of
        ''' the column's MaxLength.
        ''' </summary>
        Public Property EmployeeFirstName() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.EmployeeFirstNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value EmployeeFirstName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.EmployeeFirstNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True for a new row and after SetEmployeeFirstNameNull. An empty string is a stored
        ''' value, so this returns False for it.
        ''' </summary>
        Public Function IsEmployeeFirstNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.EmployeeFirstNameColumn)
        End Function

        Public Sub SetEmployeeFirstNameNull()
            Me(Me.tableOrdersDetails.EmployeeFirstNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' EmployeeLastName as String, with the same DBNull rule and 50-character limit as the
        ''' first name.
        ''' </summary>
        Public Property EmployeeLastName() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.EmployeeLastNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value EmployeeLastName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.EmployeeLastNameColumn) = value
            End Set
        End Property

        Public Function IsEmployeeLastNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.EmployeeLastNameColumn)
        End Function

        Public Sub SetEmployeeLastNameNull()
            Me(Me.tableOrdersDetails.EmployeeLastNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' GroupID as Integer. Because the getter cannot return a null value, a missing group is
        ''' visible only through IsGroupIDNull; it is not reported as 0.
        ''' </summary>
        Public Property GroupID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.GroupIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value GroupID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableOrdersDetails.GroupIDColumn) = value
            End Set
        End Property

        Public Function IsGroupIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.GroupIDColumn)
        End Function

        Public Sub SetGroupIDNull()
            Me(Me.tableOrdersDetails.GroupIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' GroupName as String; the setter is limited to 100 characters by the column's MaxLength.
        ''' </summary>
        Public Property GroupName() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.GroupNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value GroupName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.GroupNameColumn) = value
            End Set
        End Property

        Public Function IsGroupNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.GroupNameColumn)
        End Function

        Public Sub SetGroupNameNull()
            Me(Me.tableOrdersDetails.GroupNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CompanyName as String, limited to 50 characters.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.CompanyNameColumn) = value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyNameColumn)
        End Function

        Public Sub SetCompanyNameNull()
            Me(Me.tableOrdersDetails.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The property name follows the column name CompanyTel, not the Company Phone caption.
        ''' Values are limited to 50 characters.
        ''' </summary>
        Public Property CompanyTel() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyTelColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTel because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.CompanyTelColumn) = value
            End Set
        End Property

        Public Function IsCompanyTelNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTelColumn)
        End Function

        Public Sub SetCompanyTelNull()
            Me(Me.tableOrdersDetails.CompanyTelColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CompanyTruckRunNo as Integer; DBNull throws on read instead of giving 0.
        ''' </summary>
        Public Property CompanyTruckRunNo() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTruckRunNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn) = value
            End Set
        End Property

        Public Function IsCompanyTruckRunNoNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyTruckRunNoColumn)
        End Function

        Public Sub SetCompanyTruckRunNoNull()
            Me(Me.tableOrdersDetails.CompanyTruckRunNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CompanyRebate as Decimal. The value comes back with the scale it was stored with, so 2.5
        ''' is returned as 2.5, not padded or rounded.
        ''' </summary>
        Public Property CompanyRebate() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyRebateColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyRebate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.CompanyRebateColumn) = value
            End Set
        End Property

        Public Function IsCompanyRebateNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyRebateColumn)
        End Function

        Public Sub SetCompanyRebateNull()
            Me(Me.tableOrdersDetails.CompanyRebateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CompanyDiscount as Decimal, with the same DBNull rule.
        ''' </summary>
        Public Property CompanyDiscount() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.CompanyDiscountColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyDiscount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.CompanyDiscountColumn) = value
            End Set
        End Property

        Public Function IsCompanyDiscountNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.CompanyDiscountColumn)
        End Function

        Public Sub SetCompanyDiscountNull()
            Me(Me.tableOrdersDetails.CompanyDiscountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderNo as String. Values up to 24 characters are accepted, and a longer value makes the
        ''' setter throw ArgumentException.
        ''' </summary>
        Public Property OrderNo() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.OrderNoColumn) = value
            End Set
        End Property

        Public Function IsOrderNoNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderNoColumn)
        End Function

        Public Sub SetOrderNoNull()
            Me(Me.tableOrdersDetails.OrderNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' FreightCompanyDescription as String, limited to 50 characters.
        ''' </summary>
        Public Property FreightCompanyDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.FreightCompanyDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value FreightCompanyDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.FreightCompanyDescriptionColumn) = value
            End Set
        End Property

        Public Function IsFreightCompanyDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.FreightCompanyDescriptionColumn)
        End Function

        Public Sub SetFreightCompanyDescriptionNull()
            Me(Me.tableOrdersDetails.FreightCompanyDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderAccountID as String, limited to 50 characters.
        ''' </summary>
        Public Property OrderAccountID() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderAccountIDColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderAccountID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.OrderAccountIDColumn) = value
            End Set
        End Property

        Public Function IsOrderAccountIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderAccountIDColumn)
        End Function

        Public Sub SetOrderAccountIDNull()
            Me(Me.tableOrdersDetails.OrderAccountIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderedDate as Date. A row filled by AddOrdersDetailsRow with Nothing for this date
        ''' holds Date.MinValue, not DBNull, so this getter returns that value without throwing.
        ''' </summary>
        Public Property OrderedDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderedDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderedDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableOrdersDetails.OrderedDateColumn) = value
            End Set
        End Property

        Public Function IsOrderedDateNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderedDateColumn)
        End Function

        Public Sub SetOrderedDateNull()
            Me(Me.tableOrdersDetails.OrderedDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderDiscount as Decimal, independent of CompanyDiscount on the same row.
        ''' </summary>
        Public Property OrderDiscount() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderDiscountColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderDiscount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.OrderDiscountColumn) = value
            End Set
        End Property

        Public Function IsOrderDiscountNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderDiscountColumn)
        End Function

        Public Sub SetOrderDiscountNull()
            Me(Me.tableOrdersDetails.OrderDiscountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderCheckoutDate as Date; test IsOrderCheckoutDateNull before reading it on rows whose
        ''' date may not be set.
        ''' </summary>
        Public Property OrderCheckoutDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderCheckoutDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderCheckoutDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableOrdersDetails.OrderCheckoutDateColumn) = value
            End Set
        End Property

        Public Function IsOrderCheckoutDateNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderCheckoutDateColumn)
        End Function

        Public Sub SetOrderCheckoutDateNull()
            Me(Me.tableOrdersDetails.OrderCheckoutDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderPackaged as Boolean. On a new row this throws rather than returning False, so test
        ''' IsOrderPackagedNull before treating the flag as set or clear.
        ''' </summary>
        Public Property OrderPackaged() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderPackagedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderPackaged because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.OrderPackagedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Distinguishes the DBNull state from False, which the getter cannot express.
        ''' </summary>
        Public Function IsOrderPackagedNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderPackagedColumn)
        End Function

        Public Sub SetOrderPackagedNull()
            Me(Me.tableOrdersDetails.OrderPackagedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderHalfPackaged as Boolean. Nothing in the row keeps it consistent with OrderPackaged;
        ''' each flag is set on its own.
        ''' </summary>
        Public Property OrderHalfPackaged() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderHalfPackagedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderHalfPackaged because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.OrderHalfPackagedColumn) = value
            End Set
        End Property

        Public Function IsOrderHalfPackagedNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderHalfPackagedColumn)
        End Function

        Public Sub SetOrderHalfPackagedNull()
            Me(Me.tableOrdersDetails.OrderHalfPackagedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrdersLocationDescription as String, limited to 50 characters.
        ''' </summary>
        Public Property OrdersLocationDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrdersLocationDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrdersLocationDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.OrdersLocationDescriptionColumn) = value
            End Set
        End Property

        Public Function IsOrdersLocationDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrdersLocationDescriptionColumn)
        End Function

        Public Sub SetOrdersLocationDescriptionNull()
            Me(Me.tableOrdersDetails.OrdersLocationDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderInactive as Boolean, with the same three-state DBNull rule as the other flags.
        ''' </summary>
        Public Property OrderInactive() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderInactiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderInactive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.OrderInactiveColumn) = value
            End Set
        End Property

        Public Function IsOrderInactiveNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderInactiveColumn)
        End Function

        Public Sub SetOrderInactiveNull()
            Me(Me.tableOrdersDetails.OrderInactiveColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderReady as Boolean; DBNull throws on read.
        ''' </summary>
        Public Property OrderReady() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderReadyColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderReady because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.OrderReadyColumn) = value
            End Set
        End Property

        Public Function IsOrderReadyNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderReadyColumn)
        End Function

        Public Sub SetOrderReadyNull()
            Me(Me.tableOrdersDetails.OrderReadyColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderExported as Boolean; DBNull throws on read.
        ''' </summary>
        Public Property OrderExported() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderExportedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderExported because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.OrderExportedColumn) = value
            End Set
        End Property

        Public Function IsOrderExportedNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderExportedColumn)
        End Function

        Public Sub SetOrderExportedNull()
            Me(Me.tableOrdersDetails.OrderExportedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' ProductID as Integer; DBNull throws on read.
        ''' </summary>
        Public Property ProductID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableOrdersDetails.ProductIDColumn) = value
            End Set
        End Property

        Public Function IsProductIDNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductIDColumn)
        End Function

        Public Sub SetProductIDNull()
            Me(Me.tableOrdersDetails.ProductIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' ProductPLUCode as String, limited to 16 characters; a 17-character code makes the setter
        ''' throw ArgumentException.
        ''' </summary>
        Public Property ProductPLUCode() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductPLUCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = value
            End Set
        End Property

        Public Function IsProductPLUCodeNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductPLUCodeColumn)
        End Function

        Public Sub SetProductPLUCodeNull()
            Me(Me.tableOrdersDetails.ProductPLUCodeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' ProductDescription as String. The column has no MaxLength, so the setter accepts any
        ''' length.
        ''' </summary>
        Public Property ProductDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ProductDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.ProductDescriptionColumn) = value
            End Set
        End Property

        Public Function IsProductDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ProductDescriptionColumn)
        End Function

        Public Sub SetProductDescriptionNull()
            Me(Me.tableOrdersDetails.ProductDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' SpecieDescription as String, limited to 50 characters.
        ''' </summary>
        Public Property SpecieDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.SpecieDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value SpecieDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrdersDetails.SpecieDescriptionColumn) = value
            End Set
        End Property

        Public Function IsSpecieDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.SpecieDescriptionColumn)
        End Function

        Public Sub SetSpecieDescriptionNull()
            Me(Me.tableOrdersDetails.SpecieDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderItemWeightBased as Boolean; DBNull throws on read.
        ''' </summary>
        Public Property OrderItemWeightBased() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemWeightBased because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = value
            End Set
        End Property

        Public Function IsOrderItemWeightBasedNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightBasedColumn)
        End Function

        ''' <summary>
        ''' Succeeds even though the column's metadata says AllowDBNulls false, since
        ''' DataColumn.AllowDBNull is left True.
        ''' </summary>
        Public Sub SetOrderItemWeightBasedNull()
            Me(Me.tableOrdersDetails.OrderItemWeightBasedColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' ItemUnitPrice as Decimal, stored as given.
        ''' </summary>
        Public Property ItemUnitPrice() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ItemUnitPriceColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ItemUnitPrice because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = value
            End Set
        End Property

        Public Function IsItemUnitPriceNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemUnitPriceColumn)
        End Function

        Public Sub SetItemUnitPriceNull()
            Me(Me.tableOrdersDetails.ItemUnitPriceColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderItemWeight as Decimal; DBNull throws on read.
        ''' </summary>
        Public Property OrderItemWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemWeight because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.OrderItemWeightColumn) = value
            End Set
        End Property

        Public Function IsOrderItemWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightColumn)
        End Function

        Public Sub SetOrderItemWeightNull()
            Me(Me.tableOrdersDetails.OrderItemWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' OrderItemQuantity as Decimal, so fractional quantities such as 1.5 round-trip unchanged.
        ''' </summary>
        Public Property OrderItemQuantity() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.OrderItemQuantityColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderItemQuantity because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = value
            End Set
        End Property

        Public Function IsOrderItemQuantityNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.OrderItemQuantityColumn)
        End Function

        Public Sub SetOrderItemQuantityNull()
            Me(Me.tableOrdersDetails.OrderItemQuantityColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' ItemTotalPrice as Decimal. Setting it does not touch unit price or quantity, and
        ''' changing those does not update it.
        ''' </summary>
        Public Property ItemTotalPrice() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ItemTotalPriceColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ItemTotalPrice because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.ItemTotalPriceColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True for a new row and after SetItemTotalPriceNull; guard the getter with it before
        ''' summing totals over rows.
        ''' </summary>
        Public Function IsItemTotalPriceNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemTotalPriceColumn)
        End Function

        Public Sub SetItemTotalPriceNull()
            Me(Me.tableOrdersDetails.ItemTotalPriceColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' ItemtotalCost as Decimal, stored independently of ItemTotalPrice.
        ''' </summary>
        Public Property ItemtotalCost() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrdersDetails.ItemtotalCostColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ItemtotalCost because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrdersDetails.ItemtotalCostColumn) = value
            End Set
        End Property

        Public Function IsItemtotalCostNull() As Boolean
            Return Me.IsNull(Me.tableOrdersDetails.ItemtotalCostColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull into ItemtotalCost, after which the getter throws until a value is set
        ''' again.
        ''' </summary>
        Public Sub SetItemtotalCostNull()
            Me(Me.tableOrdersDetails.ItemtotalCostColumn) = System.Convert.DBNull
        End Sub
    End Class

#End Region

#Region "RowChangeEvent"

    ''' <summary>
    ''' Event data for the four typed row events. It carries the typed row and the DataRowAction
    ''' from the base event, so handlers get OrdersDetailsRow without casting.
    ''' </summary>
    Public Class OrdersDetailsRowChangeEvent
        Inherits EventArgs


        ''' <summary>
        ''' The row the event concerns, taken from the base event and cast by the table's OnRow
        ''' overrides.
        ''' </summary>
        Private eventRow As OrdersDetailsRow

        ''' <summary>
        ''' The action from the base event, such as Add, Change or Delete.
        ''' </summary>
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Stores both values as given, without checks, so a row passed as Nothing is kept as
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal row As OrdersDetailsRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' The typed row the event concerns. In a Deleted handler its current values may no longer
        ''' be readable.
        ''' </summary>
        Public ReadOnly Property Row() As OrdersDetailsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The action from the base event, which handlers can test to tell, for example, an added
        ''' row from a changed one.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

#End Region

End Class
