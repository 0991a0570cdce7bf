' Holds credits and their lines in memory as two typed tables joined on CreditID, with typed rows
' that read and write through each table's column fields. Each table builds its columns and key in
' its own constructor, before any row exists, so the rows it later creates always find their
' column fields set. The data set's constructor then adds both tables and only afterwards the
' named relation, because the relation needs both key columns already in tables of this set.
' Deleting a line marks its unchanged parent as changed, and that marking uses the relation name
' given here.
Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the Credits business component: the Credits table and its CreditsLines,
''' joined on CreditID, which CreditsDataAdapter fills and saves together.
''' </summary>
Public Class CreditsDataSet
    Inherits DataSet

    ''' <summary>
    ''' The Credits property returns this field, and this is the same object added to Tables in
    ''' InitClass; assigning a new table to the field does not change what Tables holds.
    ''' </summary>
    Public tableCredits As CreditsDataTable

    Public tableCreditsLines As CreditsLinesDataTable

#Region " Public Properties "

    ''' <summary>
    ''' Returns the table object that InitClass added to Tables, so rows added through it belong to
    ''' this data set and take part in the relation.
    ''' </summary>
    Public ReadOnly Property Credits() As CreditsDataTable
        Get
            Return tableCredits
        End Get
    End Property

    Public ReadOnly Property CreditsLines() As CreditsLinesDataTable
        Get
            Return tableCreditsLines
        End Get
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' A new data set starts with both tables empty and the relation in place, ready to be filled.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

#End Region

    ''' <summary>
    ''' Adds the tables and the relation from Credits to its lines. Adding the relation puts a
    ''' foreign key on the lines that cascades key changes: when the adapter writes the identity
    ''' the database gave a new Credits row, its lines take the same key before they are saved.
    ''' </summary>
    Private Sub InitClass()
        DataSetName = "CreditsDataSet"
        Me.Namespace = "http://www.tempuri.org/Credits"
        tableCredits = New CreditsDataTable()
        Tables.Add(tableCredits)
        tableCreditsLines = New CreditsLinesDataTable()
        Tables.Add(tableCreditsLines)
        ' With constraints enforced, which is the default, adding a line whose CreditID matches no
        ' credit throws; adding a line with CreditID 5 when no credit has 5 fails. OnRowDeleted in
        ' the lines table finds this relation by the name given here, so both must change
        ' together.
        Relations.Add("Credits_CreditsLines", New DataColumn() {tableCredits.CreditIDColumn}, New DataColumn() {tableCreditsLines.CreditIDColumn})
        ' Nested makes XML written from this data set put each line's element inside its credit's
        ' element, not in a separate list.
        Relations("Credits_CreditsLines").Nested = True
    End Sub

#Region " CreditsDataTable "

    ''' <summary>
    ''' Typed table of credits keyed by CreditID. CompanyID and CreditReasonID are read from the
    ''' credit's order.
    ''' </summary>
    Public Class CreditsDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every CreditsRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnCreditID As DataColumn

        Public columnRequestedDate As DataColumn

        Public columnCustomerReference As DataColumn

        Public columnImported As DataColumn

        Public columnComment As DataColumn

        Public columnCreditApproved As DataColumn

        Public columnOrderID As DataColumn

        Public columnCompanyID As DataColumn

        Public columnCreditReasonID As DataColumn

        Public columnApprovedByID As DataColumn

        ''' <summary>
        ''' Friend, so only code in this assembly creates the table; the name "Credits" and the
        ''' columns are in place once the constructor returns.
        ''' </summary>
        Friend Sub New()
            MyBase.New("Credits")
            InitClass()
        End Sub

        ''' <summary>
        ''' Counts every row in Rows, including rows marked Deleted, which stay there until
        ''' AcceptChanges removes them.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property CreditIDColumn() As DataColumn
            Get
                Return columnCreditID
            End Get
        End Property

        Public ReadOnly Property RequestedDateColumn() As DataColumn
            Get
                Return columnRequestedDate
            End Get
        End Property

        Public ReadOnly Property CustomerReferenceColumn() As DataColumn
            Get
                Return columnCustomerReference
            End Get
        End Property

        Public ReadOnly Property ImportedColumn() As DataColumn
            Get
                Return columnImported
            End Get
        End Property

        Public ReadOnly Property CommentColumn() As DataColumn
            Get
                Return columnComment
            End Get
        End Property

        Public ReadOnly Property CreditApprovedColumn() As DataColumn
            Get
                Return columnCreditApproved
            End Get
        End Property

        Public ReadOnly Property OrderIDColumn() As DataColumn
            Get
                Return columnOrderID
            End Get
        End Property

        Public ReadOnly Property CompanyIDColumn() As DataColumn
            Get
                Return columnCompanyID
            End Get
        End Property

        Public ReadOnly Property CreditReasonIDColumn() As DataColumn
            Get
                Return columnCreditReasonID
            End Get
        End Property

        Public ReadOnly Property ApprovedByIDColumn() As DataColumn
            Get
                Return columnApprovedByID
            End Get
        End Property

        ''' <summary>
        ''' Returns deleted rows too; reading a property of such a row throws, so check RowState
        ''' first when deletions are pending.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As CreditsRow
            Get
                Return CType(Rows(index), CreditsRow)
            End Get
        End Property

        ''' <summary>
        ''' Throws if another row already has the same CreditID, which is the primary key, and also
        ''' throws if the row is already in a table.
        ''' </summary>
        Public Sub AddCreditsRow(ByVal row As CreditsRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByCreditID(ByVal creditID As Integer) As CreditsRow
            Return CType(Rows.Find(New Object() {creditID}), CreditsRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a CreditsRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByCreditID searches.
        ''' CreditID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            ' The column type is Int32, so the typed CreditID property can read it back as Integer
            ' without conversion loss.
            columnCreditID = New DataColumn("CreditID", GetType(System.Int32))
            columnCreditID.AutoIncrement = True
            columnCreditID.AutoIncrementSeed = -1
            columnCreditID.AutoIncrementStep = -1
            Columns.Add(columnCreditID)
            ' No column sets AllowDBNull to False or a DefaultValue, so apart from CreditID every
            ' column is DBNull until it is set.
            columnRequestedDate = New DataColumn("RequestedDate", GetType(System.DateTime))
            Columns.Add(columnRequestedDate)
            columnCustomerReference = New DataColumn("CustomerReference", GetType(System.String))
            Columns.Add(columnCustomerReference)
            columnImported = New DataColumn("Imported", GetType(System.Boolean))
            Columns.Add(columnImported)
            columnComment = New DataColumn("Comment", GetType(System.String))
            Columns.Add(columnComment)
            columnCreditApproved = New DataColumn("CreditApproved", GetType(System.Boolean))
            Columns.Add(columnCreditApproved)
            columnOrderID = New DataColumn("OrderID", GetType(System.Int32))
            Columns.Add(columnOrderID)
            columnCompanyID = New DataColumn("CompanyID", GetType(System.Int32))
            Columns.Add(columnCompanyID)
            columnCreditReasonID = New DataColumn("CreditReasonID", GetType(System.Int32))
            Columns.Add(columnCreditReasonID)
            columnApprovedByID = New DataColumn("ApprovedByID", GetType(System.Int32))
            Columns.Add(columnApprovedByID)
            ' The primary key also makes CreditID unique and non-null, so Rows.Add rejects a
            ' second row with an equal CreditID.
            PrimaryKey = New DataColumn() {columnCreditID}
        End Sub

        ''' <summary>
        ''' The row is detached until AddCreditsRow; NewRow already gives it the next negative
        ''' CreditID, so two calls in a row give -1 and then -2 even if the first row is never
        ''' added.
        ''' </summary>
        Public Function NewCreditsRow() As CreditsRow
            Return CType(NewRow(), CreditsRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a CreditsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CreditsRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of Credits, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class CreditsRow
        Inherits DataRow

        ''' <summary>
        ''' Set once in the constructor so each property reaches its column without a cast on every
        ''' call.
        ''' </summary>
        Public tableCredits As CreditsDataTable

        ''' <summary>
        ''' Called only from NewRowFromBuilder, so Me.Table is always a CreditsDataTable and the
        ''' cast succeeds.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableCredits = CType(Me.Table, CreditsDataTable)
        End Sub

        Public Property CreditID() As Integer
            Get
                Return CType(Me(tableCredits.CreditIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Changing the key of a credit with lines in the table moves those lines with it
                ' through the relation: setting -1 to 42 gives each of its lines CreditID 42.
                Me(tableCredits.CreditIDColumn) = Value
            End Set
        End Property

        Public Property RequestedDate() As Date
            Get
                ' A DBNull value cannot be cast to Date, so this throws for a row whose date was
                ' never set; call IsNull with RequestedDateColumn first when it may be empty.
                Return CType(Me(tableCredits.RequestedDateColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(tableCredits.RequestedDateColumn) = Value
            End Set
        End Property

        Public Property CustomerReference() As String
            Get
                Return CType(Me(tableCredits.CustomerReferenceColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableCredits.CustomerReferenceColumn) = Value
            End Set
        End Property

        Public Property Imported() As Boolean
            Get
                ' Like the other value-type getters, this throws when the column holds DBNull, so
                ' a new row must have Imported set before it is read.
                Return CType(Me(tableCredits.ImportedColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCredits.ImportedColumn) = Value
            End Set
        End Property

        Public Property Comment() As String
            Get
                Return CType(Me(tableCredits.CommentColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableCredits.CommentColumn) = Value
            End Set
        End Property

        Public Property CreditApproved() As Boolean
            Get
                Return CType(Me(tableCredits.CreditApprovedColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCredits.CreditApprovedColumn) = Value
            End Set
        End Property

        Public Property OrderID() As Integer
            Get
                ' Throws for a row whose OrderID is still DBNull, as for RequestedDate.
                Return CType(Me(tableCredits.OrderIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableCredits.OrderIDColumn) = Value
            End Set
        End Property

        Public Property CompanyID() As Integer
            Get
                ' Whatever the row holds is returned as is; this table does not check it against
                ' the credit's order.
                Return CType(Me(tableCredits.CompanyIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableCredits.CompanyIDColumn) = Value
            End Set
        End Property

        Public Property CreditReasonID() As Integer
            Get
                Return CType(Me(tableCredits.CreditReasonIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableCredits.CreditReasonIDColumn) = Value
            End Set
        End Property

        Public Property ApprovedByID() As Integer
            Get
                Return CType(Me(tableCredits.ApprovedByIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Setting a value cannot fail on DBNull, so rows can be filled through the setters
                ' in any order before they are added.
                Me(tableCredits.ApprovedByIDColumn) = Value
            End Set
        End Property

    End Class

#Region " CreditsLinesDataTable "

    ''' <summary>
    ''' Typed table of credit lines keyed by CreditID and CreditLineID.
    ''' </summary>
    Public Class CreditsLinesDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every CreditsLinesRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnCreditID As DataColumn

        Public columnCreditLineID As DataColumn

        Public columnRequestedQuantity As DataColumn

        Public columnRequestedItemPrice As DataColumn

        Public columnAcceptedQuantity As DataColumn

        Public columnAcceptedItemPrice As DataColumn

        Public columnNotes As DataColumn

        Public columnCreditLineApproved As DataColumn

        Public columnProductID As DataColumn

        ''' <summary>
        ''' Builds the columns and the two-column key before any line row can be made.
        ''' </summary>
        Friend Sub New()
            MyBase.New("CreditsLines")
            InitClass()
        End Sub

        ''' <summary>
        ''' Includes lines marked Deleted until AcceptChanges, as for the Credits table.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property CreditIDColumn() As DataColumn
            Get
                Return columnCreditID
            End Get
        End Property

        Public ReadOnly Property CreditLineIDColumn() As DataColumn
            Get
                Return columnCreditLineID
            End Get
        End Property

        Public ReadOnly Property RequestedQuantityColumn() As DataColumn
            Get
                Return columnRequestedQuantity
            End Get
        End Property

        Public ReadOnly Property RequestedItemPriceColumn() As DataColumn
            Get
                Return columnRequestedItemPrice
            End Get
        End Property

        Public ReadOnly Property AcceptedQuantityColumn() As DataColumn
            Get
                Return columnAcceptedQuantity
            End Get
        End Property

        Public ReadOnly Property AcceptedItemPriceColumn() As DataColumn
            Get
                Return columnAcceptedItemPrice
            End Get
        End Property

        Public ReadOnly Property NotesColumn() As DataColumn
            Get
                Return columnNotes
            End Get
        End Property

        Public ReadOnly Property CreditLineApprovedColumn() As DataColumn
            Get
                Return columnCreditLineApproved
            End Get
        End Property

        Public ReadOnly Property ProductIDColumn() As DataColumn
            Get
                Return columnProductID
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As CreditsLinesRow
            Get
                Return CType(Rows(index), CreditsLinesRow)
            End Get
        End Property

        ''' <summary>
        ''' Throws when another line already has the same CreditID and CreditLineID, or, inside this
        ''' data set, when no credit has the line's CreditID.
        ''' </summary>
        Public Sub AddCreditsLinesRow(ByVal row As CreditsLinesRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByCreditIDCreditLineID(ByVal creditID As Integer, ByVal creditLineID As Integer) As CreditsLinesRow
            Return CType(Rows.Find(New Object() {creditID, creditLineID}), CreditsLinesRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a CreditsLinesRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByCreditIDCreditLineID searches.
        ''' </summary>
        Private Sub InitClass()
            ' Not auto-numbered: a line takes its CreditID from the caller, or from the parent
            ' through the relation when the parent's key changes.
            columnCreditID = New DataColumn("CreditID", GetType(System.Int32))
            Columns.Add(columnCreditID)
            ' Also not auto-numbered, and as part of the primary key it may not be null, so a line
            ' must have CreditLineID set before it is added.
            columnCreditLineID = New DataColumn("CreditLineID", GetType(System.Int32))
            Columns.Add(columnCreditLineID)
            ' Quantities and prices are Decimal, so totals made from them avoid binary rounding.
            columnRequestedQuantity = New DataColumn("RequestedQuantity", GetType(System.Decimal))
            Columns.Add(columnRequestedQuantity)
            columnRequestedItemPrice = New DataColumn("RequestedItemPrice", GetType(System.Decimal))
            Columns.Add(columnRequestedItemPrice)
            columnAcceptedQuantity = New DataColumn("AcceptedQuantity", GetType(System.Decimal))
            Columns.Add(columnAcceptedQuantity)
            columnAcceptedItemPrice = New DataColumn("AcceptedItemPrice", GetType(System.Decimal))
            Columns.Add(columnAcceptedItemPrice)
            columnNotes = New DataColumn("Notes", GetType(System.String))
            Columns.Add(columnNotes)
            columnCreditLineApproved = New DataColumn("CreditLineApproved", GetType(System.Boolean))
            Columns.Add(columnCreditLineApproved)
            columnProductID = New DataColumn("ProductID", GetType(System.Int32))
            Columns.Add(columnProductID)
            ' The key is the pair, so line numbers repeat across credits: (7, 1) and (8, 1) can
            ' both exist, but a second (7, 1) is rejected.
            PrimaryKey = New DataColumn() {columnCreditID, columnCreditLineID}
        End Sub

        ''' <summary>
        ''' Detached and with every column DBNull; set CreditID and CreditLineID before
        ''' AddCreditsLinesRow.
        ''' </summary>
        Public Function NewCreditsLinesRow() As CreditsLinesRow
            Return CType(NewRow(), CreditsLinesRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a CreditsLinesRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Rows the table fills or merges are built here as well, so each of them can be cast
            ' to CreditsLinesRow.
            Return New CreditsLinesRow(builder)
        End Function

        ''' <summary>
        ''' A deleted line is no longer among its Credits row's child rows, so an unchanged parent is
        ''' marked Modified (its column 0 set to itself): the adapter then visits the parent and
        ''' deletes the line with it.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            ' The base call raises the RowDeleted event first, so handlers see the deletion before
            ' the parent is touched.
            MyBase.OnRowDeleted(e)
            ' A deleted row keeps only its Original values, so the parent is found through that
            ' version.
            Dim rowParent As DataRow = e.Row.GetParentRow("Credits_CreditsLines", DataRowVersion.Original)
            ' Parents that are Added, Modified or Deleted are left as they are, and a line with no
            ' parent changes nothing.
            If Not (rowParent Is Nothing) AndAlso rowParent.RowState = DataRowState.Unchanged Then
                rowParent.Item(0) = rowParent.Item(0)
            End If
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Typed row of CreditsLines, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class CreditsLinesRow
        Inherits DataRow

        ''' <summary>
        ''' Set once in the constructor and used by every property of the row.
        ''' </summary>
        Public tableCreditsLines As CreditsLinesDataTable

        ''' <summary>
        ''' Called only from this table's NewRowFromBuilder, so the cast to CreditsLinesDataTable
        ''' succeeds.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableCreditsLines = CType(Me.Table, CreditsLinesDataTable)
        End Sub

        Public Property CreditID() As Integer
            Get
                Return CType(Me(tableCreditsLines.CreditIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Setting CreditID to a value no credit has throws while constraints are enforced,
                ' since the relation checks it.
                Me(tableCreditsLines.CreditIDColumn) = Value
            End Set
        End Property

        Public Property CreditLineID() As Integer
            Get
                Return CType(Me(tableCreditsLines.CreditLineIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' A change that makes the pair equal to another line's pair throws, because the
                ' pair is the primary key.
                Me(tableCreditsLines.CreditLineIDColumn) = Value
            End Set
        End Property

        Public Property RequestedQuantity() As Decimal
            Get
                ' Throws when the quantity is DBNull; use IsNull with RequestedQuantityColumn
                ' first for lines that may not have it.
                Return CType(Me(tableCreditsLines.RequestedQuantityColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(tableCreditsLines.RequestedQuantityColumn) = Value
            End Set
        End Property

        Public Property RequestedItemPrice() As Decimal
            Get
                Return CType(Me(tableCreditsLines.RequestedItemPriceColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(tableCreditsLines.RequestedItemPriceColumn) = Value
            End Set
        End Property

        Public Property AcceptedQuantity() As Decimal
            Get
                ' AcceptedQuantity and AcceptedItemPrice are separate columns from the requested
                ' ones, so setting them leaves the requested values unchanged.
                Return CType(Me(tableCreditsLines.AcceptedQuantityColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(tableCreditsLines.AcceptedQuantityColumn) = Value
            End Set
        End Property

        Public Property AcceptedItemPrice() As Decimal
            Get
                Return CType(Me(tableCreditsLines.AcceptedItemPriceColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(tableCreditsLines.AcceptedItemPriceColumn) = Value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return CType(Me(tableCreditsLines.NotesColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableCreditsLines.NotesColumn) = Value
            End Set
        End Property

        Public Property CreditLineApproved() As Boolean
            Get
                ' Throws on DBNull like the other value-type getters; a new line has no
                ' CreditLineApproved value until it is set.
                Return CType(Me(tableCreditsLines.CreditLineApprovedColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCreditsLines.CreditLineApprovedColumn) = Value
            End Set
        End Property

        Public Property ProductID() As Integer
            Get
                ' Throws when ProductID was never set, as for the other Integer columns.
                Return CType(Me(tableCreditsLines.ProductIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableCreditsLines.ProductIDColumn) = Value
            End Set
        End Property

    End Class

End Class
