Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the Delivery business component: the Delivery table and its
''' DeliveryDetails, joined on DeliveryID, which DeliveryDataAdapter fills and saves together.
''' </summary>
Public Class DeliveryDataSet
    Inherits DataSet

    Public tableDelivery As DeliveryDataTable

    Public tableDeliveryDetails As DeliveryDetailsDataTable

#Region " Public Properties "

    Public ReadOnly Property Delivery() As DeliveryDataTable
        Get
            Return tableDelivery
        End Get
    End Property

    Public ReadOnly Property DeliveryDetails() As DeliveryDetailsDataTable
        Get
            Return tableDeliveryDetails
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
    ''' Adds the tables and the relation from Delivery to its lines. Adding the relation puts a
    ''' foreign key on the lines that cascades key changes: when the adapter writes the identity
    ''' the database gave a new Delivery row, its lines take the same key before they are saved.
    ''' </summary>
    Private Sub InitClass()
        DataSetName = "DeliveryDataSet"
        Me.Namespace = "http://www.tempuri.org/Delivery"
        tableDelivery = New DeliveryDataTable()
        Tables.Add(tableDelivery)
        tableDeliveryDetails = New DeliveryDetailsDataTable()
        Tables.Add(tableDeliveryDetails)
        Relations.Add("Delivery_DeliveryDetails", New DataColumn() {tableDelivery.DeliveryIDColumn}, New DataColumn() {tableDeliveryDetails.DeliveryIDColumn})
        Relations("Delivery_DeliveryDetails").Nested = True
    End Sub

#Region " DeliveryDataTable "

    ''' <summary>
    ''' Typed table of deliveries keyed by DeliveryID.
    ''' </summary>
    Public Class DeliveryDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every DeliveryRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnDeliveryID As DataColumn

        Public columnDeliveryInactive As DataColumn

        Public columnDeliveryDate As DataColumn

        Public columnVehicleID As DataColumn

        Public columnEmployeeID As DataColumn

        Friend Sub New()
            MyBase.New("Delivery")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property DeliveryIDColumn() As DataColumn
            Get
                Return columnDeliveryID
            End Get
        End Property

        Public ReadOnly Property DeliveryInactiveColumn() As DataColumn
            Get
                Return columnDeliveryInactive
            End Get
        End Property

        Public ReadOnly Property DeliveryDateColumn() As DataColumn
            Get
                Return columnDeliveryDate
            End Get
        End Property

        Public ReadOnly Property VehicleIDColumn() As DataColumn
            Get
                Return columnVehicleID
            End Get
        End Property

        Public ReadOnly Property EmployeeIDColumn() As DataColumn
            Get
                Return columnEmployeeID
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As DeliveryRow
            Get
                Return CType(Rows(index), DeliveryRow)
            End Get
        End Property

        Public Sub AddDeliveryRow(ByVal row As DeliveryRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByDeliveryID(ByVal deliveryID As Integer) As DeliveryRow
            Return CType(Rows.Find(New Object() {deliveryID}), DeliveryRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a DeliveryRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByDeliveryID searches.
        ''' DeliveryID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnDeliveryID = New DataColumn("DeliveryID", GetType(System.Int32))
            columnDeliveryID.AutoIncrement = True
            columnDeliveryID.AutoIncrementSeed = -1
            columnDeliveryID.AutoIncrementStep = -1
            Columns.Add(columnDeliveryID)
            columnDeliveryInactive = New DataColumn("DeliveryInactive", GetType(System.Boolean))
            Columns.Add(columnDeliveryInactive)
            columnDeliveryDate = New DataColumn("DeliveryDate", GetType(System.DateTime))
            Columns.Add(columnDeliveryDate)
            columnVehicleID = New DataColumn("VehicleID", GetType(System.Int32))
            Columns.Add(columnVehicleID)
            columnEmployeeID = New DataColumn("EmployeeID", GetType(System.Int32))
            Columns.Add(columnEmployeeID)
            PrimaryKey = New DataColumn() {columnDeliveryID}
        End Sub

        Public Function NewDeliveryRow() As DeliveryRow
            Return CType(NewRow(), DeliveryRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a DeliveryRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New DeliveryRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of Delivery, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class DeliveryRow
        Inherits DataRow

        Public tableDelivery As DeliveryDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableDelivery = CType(Me.Table, DeliveryDataTable)
        End Sub

        Public Property DeliveryID() As Integer
            Get
                Return CType(Me(tableDelivery.DeliveryIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableDelivery.DeliveryIDColumn) = Value
            End Set
        End Property

        Public Property DeliveryInactive() As Boolean
            Get
                Return CType(Me(tableDelivery.DeliveryInactiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableDelivery.DeliveryInactiveColumn) = Value
            End Set
        End Property

        Public Property DeliveryDate() As Date
            Get
                Return CType(Me(tableDelivery.DeliveryDateColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(tableDelivery.DeliveryDateColumn) = Value
            End Set
        End Property

        Public Property VehicleID() As Integer
            Get
                Return CType(Me(tableDelivery.VehicleIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableDelivery.VehicleIDColumn) = Value
            End Set
        End Property

        Public Property EmployeeID() As Integer
            Get
                Return CType(Me(tableDelivery.EmployeeIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableDelivery.EmployeeIDColumn) = Value
            End Set
        End Property

    End Class

#Region " DeliveryDetailsDataTable "

    ''' <summary>
    ''' Typed table of the orders on a delivery, keyed by DeliveryID and OrderID.
    ''' </summary>
    Public Class DeliveryDetailsDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every DeliveryDetailsRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnDeliveryID As DataColumn

        Public columnDeliveryPriority As DataColumn

        Public columnDeliveryInstructions As DataColumn

        Public columnOrderID As DataColumn

        Friend Sub New()
            MyBase.New("DeliveryDetails")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property DeliveryIDColumn() As DataColumn
            Get
                Return columnDeliveryID
            End Get
        End Property

        Public ReadOnly Property DeliveryPriorityColumn() As DataColumn
            Get
                Return columnDeliveryPriority
            End Get
        End Property

        Public ReadOnly Property DeliveryInstructionsColumn() As DataColumn
            Get
                Return columnDeliveryInstructions
            End Get
        End Property

        Public ReadOnly Property OrderIDColumn() As DataColumn
            Get
                Return columnOrderID
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As DeliveryDetailsRow
            Get
                Return CType(Rows(index), DeliveryDetailsRow)
            End Get
        End Property

        Public Sub AddDeliveryDetailsRow(ByVal row As DeliveryDetailsRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByDeliveryIDOrderID(ByVal deliveryID As Integer, ByVal orderID As Integer) As DeliveryDetailsRow
            Return CType(Rows.Find(New Object() {deliveryID, orderID}), DeliveryDetailsRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a DeliveryDetailsRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByDeliveryIDOrderID searches.
        ''' </summary>
        Private Sub InitClass()
            columnDeliveryID = New DataColumn("DeliveryID", GetType(System.Int32))
            Columns.Add(columnDeliveryID)
            columnDeliveryPriority = New DataColumn("DeliveryPriority", GetType(System.Int16))
            Columns.Add(columnDeliveryPriority)
            columnDeliveryInstructions = New DataColumn("DeliveryInstructions", GetType(System.String))
            Columns.Add(columnDeliveryInstructions)
            columnOrderID = New DataColumn("OrderID", GetType(System.Int32))
            Columns.Add(columnOrderID)
            PrimaryKey = New DataColumn() {columnDeliveryID, columnOrderID}
        End Sub

        Public Function NewDeliveryDetailsRow() As DeliveryDetailsRow
            Return CType(NewRow(), DeliveryDetailsRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a DeliveryDetailsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New DeliveryDetailsRow(builder)
        End Function

        ''' <summary>
        ''' A deleted line is no longer among its Delivery row's child rows, so an unchanged parent is
        ''' marked Modified (its column 0 set to itself): the adapter then visits the parent and
        ''' deletes the line with it.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            Dim rowParent As DataRow = e.Row.GetParentRow("Delivery_DeliveryDetails", DataRowVersion.Original)
            If Not (rowParent Is Nothing) AndAlso rowParent.RowState = DataRowState.Unchanged Then
                rowParent.Item(0) = rowParent.Item(0)
            End If
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Typed row of DeliveryDetails, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class DeliveryDetailsRow
        Inherits DataRow

        Public tableDeliveryDetails As DeliveryDetailsDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableDeliveryDetails = CType(Me.Table, DeliveryDetailsDataTable)
        End Sub

        Public Property DeliveryID() As Integer
            Get
                Return CType(Me(tableDeliveryDetails.DeliveryIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableDeliveryDetails.DeliveryIDColumn) = Value
            End Set
        End Property

        Public Property DeliveryPriority() As Short
            Get
                Return CType(Me(tableDeliveryDetails.DeliveryPriorityColumn), Short)
            End Get
            Set(ByVal Value As Short)
                Me(tableDeliveryDetails.DeliveryPriorityColumn) = Value
            End Set
        End Property

        Public Property DeliveryInstructions() As String
            Get
                Return CType(Me(tableDeliveryDetails.DeliveryInstructionsColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableDeliveryDetails.DeliveryInstructionsColumn) = Value
            End Set
        End Property

        Public Property OrderID() As Integer
            Get
                Return CType(Me(tableDeliveryDetails.OrderIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableDeliveryDetails.OrderIDColumn) = Value
            End Set
        End Property

    End Class

End Class
