Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the OrderTemplates business component: the OrderTemplates table and its
''' OrderTemplatesDetails, joined on OrderTemplateID, which OrderTemplatesDataAdapter fills and
''' saves together.
''' </summary>
Public Class OrderTemplatesDataSet
    Inherits DataSet

    Public tableOrderTemplates As OrderTemplatesDataTable

    Public tableOrderTemplatesDetails As OrderTemplatesDetailsDataTable

#Region " Public Properties "

    Public ReadOnly Property OrderTemplates() As OrderTemplatesDataTable
        Get
            Return tableOrderTemplates
        End Get
    End Property

    Public ReadOnly Property OrderTemplatesDetails() As OrderTemplatesDetailsDataTable
        Get
            Return tableOrderTemplatesDetails
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

#End Region

    ''' <summary>
    ''' Adds the tables and the relation from OrderTemplates to its lines. Adding the relation puts a
    ''' foreign key on the lines that cascades key changes: when the adapter writes the identity
    ''' the database gave a new OrderTemplates row, its lines take the same key before they are saved.
    ''' </summary>
    Private Sub InitClass()
        DataSetName = "OrderTemplatesDataSet"
        Me.Namespace = "http://www.tempuri.org/OrderTemplates"
        tableOrderTemplates = New OrderTemplatesDataTable()
        Tables.Add(tableOrderTemplates)
        tableOrderTemplatesDetails = New OrderTemplatesDetailsDataTable()
        Tables.Add(tableOrderTemplatesDetails)
        Relations.Add("OrderTemplates_OrderTemplatesDetails", New DataColumn() {tableOrderTemplates.OrderTemplateIDColumn}, New DataColumn() {tableOrderTemplatesDetails.OrderTemplateIDColumn})
        Relations("OrderTemplates_OrderTemplatesDetails").Nested = True
    End Sub

#Region " OrderTemplatesDataTable "

    ''' <summary>
    ''' Typed table of order templates keyed by OrderTemplateID; CompanyName is read from the
    ''' company.
    ''' </summary>
    Public Class OrderTemplatesDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every OrderTemplatesRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnOrderTemplateID As DataColumn

        Public columnOrderTemplateDescription As DataColumn

        Public columnCompanyName As DataColumn

        Public columnOrderTemplateActive As DataColumn

        Public columnCompanyID As DataColumn

        Friend Sub New()
            MyBase.New("OrderTemplates")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property OrderTemplateIDColumn() As DataColumn
            Get
                Return columnOrderTemplateID
            End Get
        End Property

        Public ReadOnly Property OrderTemplateDescriptionColumn() As DataColumn
            Get
                Return columnOrderTemplateDescription
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As DataColumn
            Get
                Return columnCompanyName
            End Get
        End Property

        Public ReadOnly Property OrderTemplateActiveColumn() As DataColumn
            Get
                Return columnOrderTemplateActive
            End Get
        End Property

        Public ReadOnly Property CompanyIDColumn() As DataColumn
            Get
                Return columnCompanyID
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OrderTemplatesRow
            Get
                Return CType(Rows(index), OrderTemplatesRow)
            End Get
        End Property

        Public Sub AddOrderTemplatesRow(ByVal row As OrderTemplatesRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByOrderTemplateID(ByVal orderTemplateID As Integer) As OrderTemplatesRow
            Return CType(Rows.Find(New Object() {orderTemplateID}), OrderTemplatesRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a OrderTemplatesRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByOrderTemplateID searches.
        ''' OrderTemplateID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnOrderTemplateID = New DataColumn("OrderTemplateID", GetType(System.Int32))
            columnOrderTemplateID.AutoIncrement = True
            columnOrderTemplateID.AutoIncrementSeed = -1
            columnOrderTemplateID.AutoIncrementStep = -1
            Columns.Add(columnOrderTemplateID)
            columnOrderTemplateDescription = New DataColumn("OrderTemplateDescription", GetType(System.String))
            Columns.Add(columnOrderTemplateDescription)
            columnCompanyName = New DataColumn("CompanyName", GetType(System.String))
            Columns.Add(columnCompanyName)
            columnOrderTemplateActive = New DataColumn("OrderTemplateActive", GetType(System.Boolean))
            Columns.Add(columnOrderTemplateActive)
            columnCompanyID = New DataColumn("CompanyID", GetType(System.Int32))
            Columns.Add(columnCompanyID)
            PrimaryKey = New DataColumn() {columnOrderTemplateID}
        End Sub

        Public Function NewOrderTemplatesRow() As OrderTemplatesRow
            Return CType(NewRow(), OrderTemplatesRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a OrderTemplatesRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrderTemplatesRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of OrderTemplates, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class OrderTemplatesRow
        Inherits DataRow

        Public tableOrderTemplates As OrderTemplatesDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableOrderTemplates = CType(Me.Table, OrderTemplatesDataTable)
        End Sub

        Public Property OrderTemplateID() As Integer
            Get
                Return CType(Me(tableOrderTemplates.OrderTemplateIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableOrderTemplates.OrderTemplateIDColumn) = Value
            End Set
        End Property

        Public Property OrderTemplateDescription() As String
            Get
                Return CType(Me(tableOrderTemplates.OrderTemplateDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableOrderTemplates.OrderTemplateDescriptionColumn) = Value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return CType(Me(tableOrderTemplates.CompanyNameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableOrderTemplates.CompanyNameColumn) = Value
            End Set
        End Property

        Public Property OrderTemplateActive() As Boolean
            Get
                Return CType(Me(tableOrderTemplates.OrderTemplateActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableOrderTemplates.OrderTemplateActiveColumn) = Value
            End Set
        End Property

        Public Property CompanyID() As Integer
            Get
                Return CType(Me(tableOrderTemplates.CompanyIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableOrderTemplates.CompanyIDColumn) = Value
            End Set
        End Property

    End Class

#Region " OrderTemplatesDetailsDataTable "

    ''' <summary>
    ''' Typed table of template lines keyed by OrderTemplateID and ProductID; ProductPLUCode and
    ''' ProductDescription are read from the product.
    ''' </summary>
    Public Class OrderTemplatesDetailsDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every OrderTemplatesDetailsRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnOrderTemplateID As DataColumn

        Public columnProductPLUCode As DataColumn

        Public columnProductDescription As DataColumn

        Public columnOrderTemplateQty As DataColumn

        Public columnOrderTemplatePrice As DataColumn

        Public columnOrderTemplateItemType As DataColumn

        Public columnOrderTemplateNote As DataColumn

        Public columnProductID As DataColumn

        Friend Sub New()
            MyBase.New("OrderTemplatesDetails")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property OrderTemplateIDColumn() As DataColumn
            Get
                Return columnOrderTemplateID
            End Get
        End Property

        Public ReadOnly Property ProductPLUCodeColumn() As DataColumn
            Get
                Return columnProductPLUCode
            End Get
        End Property

        Public ReadOnly Property ProductDescriptionColumn() As DataColumn
            Get
                Return columnProductDescription
            End Get
        End Property

        Public ReadOnly Property OrderTemplateQtyColumn() As DataColumn
            Get
                Return columnOrderTemplateQty
            End Get
        End Property

        Public ReadOnly Property OrderTemplatePriceColumn() As DataColumn
            Get
                Return columnOrderTemplatePrice
            End Get
        End Property

        Public ReadOnly Property OrderTemplateItemTypeColumn() As DataColumn
            Get
                Return columnOrderTemplateItemType
            End Get
        End Property

        Public ReadOnly Property OrderTemplateNoteColumn() As DataColumn
            Get
                Return columnOrderTemplateNote
            End Get
        End Property

        Public ReadOnly Property ProductIDColumn() As DataColumn
            Get
                Return columnProductID
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OrderTemplatesDetailsRow
            Get
                Return CType(Rows(index), OrderTemplatesDetailsRow)
            End Get
        End Property

        Public Sub AddOrderTemplatesDetailsRow(ByVal row As OrderTemplatesDetailsRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByOrderTemplateIDProductID(ByVal orderTemplateID As Integer, ByVal productID As Integer) As OrderTemplatesDetailsRow
            Return CType(Rows.Find(New Object() {orderTemplateID, productID}), OrderTemplatesDetailsRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a OrderTemplatesDetailsRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByOrderTemplateIDProductID searches.
        ''' </summary>
        Private Sub InitClass()
            columnOrderTemplateID = New DataColumn("OrderTemplateID", GetType(System.Int32))
            Columns.Add(columnOrderTemplateID)
            columnProductPLUCode = New DataColumn("ProductPLUCode", GetType(System.String))
            Columns.Add(columnProductPLUCode)
            columnProductDescription = New DataColumn("ProductDescription", GetType(System.String))
            Columns.Add(columnProductDescription)
            columnOrderTemplateQty = New DataColumn("OrderTemplateQty", GetType(System.Decimal))
            Columns.Add(columnOrderTemplateQty)
            columnOrderTemplatePrice = New DataColumn("OrderTemplatePrice", GetType(System.Decimal))
            Columns.Add(columnOrderTemplatePrice)
            columnOrderTemplateItemType = New DataColumn("OrderTemplateItemType", GetType(System.String))
            Columns.Add(columnOrderTemplateItemType)
            columnOrderTemplateNote = New DataColumn("OrderTemplateNote", GetType(System.String))
            Columns.Add(columnOrderTemplateNote)
            columnProductID = New DataColumn("ProductID", GetType(System.Int32))
            Columns.Add(columnProductID)
            PrimaryKey = New DataColumn() {columnOrderTemplateID, columnProductID}
        End Sub

        Public Function NewOrderTemplatesDetailsRow() As OrderTemplatesDetailsRow
            Return CType(NewRow(), OrderTemplatesDetailsRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a OrderTemplatesDetailsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrderTemplatesDetailsRow(builder)
        End Function

        ''' <summary>
        ''' A deleted line is no longer among its OrderTemplates row's child rows, so an unchanged parent is
        ''' marked Modified (its column 0 set to itself): the adapter then visits the parent and
        ''' deletes the line with it.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            Dim rowParent As DataRow = e.Row.GetParentRow("OrderTemplates_OrderTemplatesDetails", DataRowVersion.Original)
            If Not (rowParent Is Nothing) AndAlso rowParent.RowState = DataRowState.Unchanged Then
                rowParent.Item(0) = rowParent.Item(0)
            End If
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Typed row of OrderTemplatesDetails, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class OrderTemplatesDetailsRow
        Inherits DataRow

        Public tableOrderTemplatesDetails As OrderTemplatesDetailsDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableOrderTemplatesDetails = CType(Me.Table, OrderTemplatesDetailsDataTable)
        End Sub

        Public Property OrderTemplateID() As Integer
            Get
                Return CType(Me(tableOrderTemplatesDetails.OrderTemplateIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableOrderTemplatesDetails.OrderTemplateIDColumn) = Value
            End Set
        End Property

        Public Property ProductPLUCode() As String
            Get
                Return CType(Me(tableOrderTemplatesDetails.ProductPLUCodeColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableOrderTemplatesDetails.ProductPLUCodeColumn) = Value
            End Set
        End Property

        Public Property ProductDescription() As String
            Get
                Return CType(Me(tableOrderTemplatesDetails.ProductDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableOrderTemplatesDetails.ProductDescriptionColumn) = Value
            End Set
        End Property

        Public Property OrderTemplateQty() As Decimal
            Get
                Return CType(Me(tableOrderTemplatesDetails.OrderTemplateQtyColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(tableOrderTemplatesDetails.OrderTemplateQtyColumn) = Value
            End Set
        End Property

        Public Property OrderTemplatePrice() As Decimal
            Get
                Return CType(Me(tableOrderTemplatesDetails.OrderTemplatePriceColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(tableOrderTemplatesDetails.OrderTemplatePriceColumn) = Value
            End Set
        End Property

        Public Property OrderTemplateItemType() As String
            Get
                Return CType(Me(tableOrderTemplatesDetails.OrderTemplateItemTypeColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableOrderTemplatesDetails.OrderTemplateItemTypeColumn) = Value
            End Set
        End Property

        Public Property OrderTemplateNote() As String
            Get
                Return CType(Me(tableOrderTemplatesDetails.OrderTemplateNoteColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableOrderTemplatesDetails.OrderTemplateNoteColumn) = Value
            End Set
        End Property

        Public Property ProductID() As Integer
            Get
                Return CType(Me(tableOrderTemplatesDetails.ProductIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableOrderTemplatesDetails.ProductIDColumn) = Value
            End Set
        End Property

    End Class

End Class
