Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the OrdersLocation business component: one OrdersLocation table, which
''' OrdersLocationDataAdapter fills and saves.
''' </summary>
Public Class OrdersLocationDataSet
    Inherits DataSet

    Public tableOrdersLocation As OrdersLocationDataTable

#Region " Public Properties "

    Public ReadOnly Property OrdersLocation() As OrdersLocationDataTable
        Get
            Return tableOrdersLocation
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
    ''' Adds the table, whose constructor builds its columns and primary key.
    ''' </summary>
    Private Sub InitClass()
        DataSetName = "OrdersLocationDataSet"
        Me.Namespace = "http://www.tempuri.org/OrdersLocation"
        tableOrdersLocation = New OrdersLocationDataTable()
        Tables.Add(tableOrdersLocation)
    End Sub

#Region " OrdersLocationDataTable "

    ''' <summary>
    ''' Typed table of OrdersLocation rows, keyed by OrdersLocationID.
    ''' </summary>
    Public Class OrdersLocationDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every OrdersLocationRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnOrdersLocationID As DataColumn

        Public columnOrdersLocationDescription As DataColumn

        Public columnOrdersLocationActive As DataColumn

        Friend Sub New()
            MyBase.New("OrdersLocation")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property OrdersLocationIDColumn() As DataColumn
            Get
                Return columnOrdersLocationID
            End Get
        End Property

        Public ReadOnly Property OrdersLocationDescriptionColumn() As DataColumn
            Get
                Return columnOrdersLocationDescription
            End Get
        End Property

        Public ReadOnly Property OrdersLocationActiveColumn() As DataColumn
            Get
                Return columnOrdersLocationActive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As OrdersLocationRow
            Get
                Return CType(Rows(index), OrdersLocationRow)
            End Get
        End Property

        Public Sub AddOrdersLocationRow(ByVal row As OrdersLocationRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByOrdersLocationID(ByVal ordersLocationID As Integer) As OrdersLocationRow
            Return CType(Rows.Find(New Object() {ordersLocationID}), OrdersLocationRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a OrdersLocationRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByOrdersLocationID searches.
        ''' OrdersLocationID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnOrdersLocationID = New DataColumn("OrdersLocationID", GetType(System.Int32))
            columnOrdersLocationID.AutoIncrement = True
            columnOrdersLocationID.AutoIncrementSeed = -1
            columnOrdersLocationID.AutoIncrementStep = -1
            Columns.Add(columnOrdersLocationID)
            columnOrdersLocationDescription = New DataColumn("OrdersLocationDescription", GetType(System.String))
            Columns.Add(columnOrdersLocationDescription)
            columnOrdersLocationActive = New DataColumn("OrdersLocationActive", GetType(System.Boolean))
            Columns.Add(columnOrdersLocationActive)
            PrimaryKey = New DataColumn() {columnOrdersLocationID}
        End Sub

        Public Function NewOrdersLocationRow() As OrdersLocationRow
            Return CType(NewRow(), OrdersLocationRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a OrdersLocationRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrdersLocationRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of OrdersLocation, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class OrdersLocationRow
        Inherits DataRow

        Public tableOrdersLocation As OrdersLocationDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableOrdersLocation = CType(Me.Table, OrdersLocationDataTable)
        End Sub

        Public Property OrdersLocationID() As Integer
            Get
                Return CType(Me(tableOrdersLocation.OrdersLocationIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableOrdersLocation.OrdersLocationIDColumn) = Value
            End Set
        End Property

        Public Property OrdersLocationDescription() As String
            Get
                Return CType(Me(tableOrdersLocation.OrdersLocationDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableOrdersLocation.OrdersLocationDescriptionColumn) = Value
            End Set
        End Property

        Public Property OrdersLocationActive() As Boolean
            Get
                Return CType(Me(tableOrdersLocation.OrdersLocationActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableOrdersLocation.OrdersLocationActiveColumn) = Value
            End Set
        End Property

    End Class

End Class
