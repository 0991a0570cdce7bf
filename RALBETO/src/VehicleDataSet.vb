Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the Vehicle business component: one Vehicle table, which VehicleDataAdapter
''' fills and saves.
''' </summary>
Public Class VehicleDataSet
    Inherits DataSet

    Public tableVehicle As VehicleDataTable

#Region " Public Properties "

    Public ReadOnly Property Vehicle() As VehicleDataTable
        Get
            Return tableVehicle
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
        DataSetName = "VehicleDataSet"
        Me.Namespace = "http://www.tempuri.org/Vehicle"
        tableVehicle = New VehicleDataTable()
        Tables.Add(tableVehicle)
    End Sub

#Region " VehicleDataTable "

    ''' <summary>
    ''' Typed table of Vehicle rows, keyed by VehicleID.
    ''' </summary>
    Public Class VehicleDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every VehicleRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnVehicleID As DataColumn

        Public columnCarPlate As DataColumn

        Public columnVehicleModel As DataColumn

        Public columnVehicleNote As DataColumn

        Public columnVehicleCapacity As DataColumn

        Public columnVehicleInactive As DataColumn

        Friend Sub New()
            MyBase.New("Vehicle")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property VehicleIDColumn() As DataColumn
            Get
                Return columnVehicleID
            End Get
        End Property

        Public ReadOnly Property CarPlateColumn() As DataColumn
            Get
                Return columnCarPlate
            End Get
        End Property

        Public ReadOnly Property VehicleModelColumn() As DataColumn
            Get
                Return columnVehicleModel
            End Get
        End Property

        Public ReadOnly Property VehicleNoteColumn() As DataColumn
            Get
                Return columnVehicleNote
            End Get
        End Property

        Public ReadOnly Property VehicleCapacityColumn() As DataColumn
            Get
                Return columnVehicleCapacity
            End Get
        End Property

        Public ReadOnly Property VehicleInactiveColumn() As DataColumn
            Get
                Return columnVehicleInactive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As VehicleRow
            Get
                Return CType(Rows(index), VehicleRow)
            End Get
        End Property

        Public Sub AddVehicleRow(ByVal row As VehicleRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByVehicleID(ByVal vehicleID As Integer) As VehicleRow
            Return CType(Rows.Find(New Object() {vehicleID}), VehicleRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a VehicleRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByVehicleID searches.
        ''' VehicleID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnVehicleID = New DataColumn("VehicleID", GetType(System.Int32))
            columnVehicleID.AutoIncrement = True
            columnVehicleID.AutoIncrementSeed = -1
            columnVehicleID.AutoIncrementStep = -1
            Columns.Add(columnVehicleID)
            columnCarPlate = New DataColumn("CarPlate", GetType(System.String))
            Columns.Add(columnCarPlate)
            columnVehicleModel = New DataColumn("VehicleModel", GetType(System.String))
            Columns.Add(columnVehicleModel)
            columnVehicleNote = New DataColumn("VehicleNote", GetType(System.String))
            Columns.Add(columnVehicleNote)
            columnVehicleCapacity = New DataColumn("VehicleCapacity", GetType(System.Int32))
            Columns.Add(columnVehicleCapacity)
            columnVehicleInactive = New DataColumn("VehicleInactive", GetType(System.Boolean))
            Columns.Add(columnVehicleInactive)
            PrimaryKey = New DataColumn() {columnVehicleID}
        End Sub

        Public Function NewVehicleRow() As VehicleRow
            Return CType(NewRow(), VehicleRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a VehicleRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New VehicleRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of Vehicle, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class VehicleRow
        Inherits DataRow

        Public tableVehicle As VehicleDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableVehicle = CType(Me.Table, VehicleDataTable)
        End Sub

        Public Property VehicleID() As Integer
            Get
                Return CType(Me(tableVehicle.VehicleIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableVehicle.VehicleIDColumn) = Value
            End Set
        End Property

        Public Property CarPlate() As String
            Get
                Return CType(Me(tableVehicle.CarPlateColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableVehicle.CarPlateColumn) = Value
            End Set
        End Property

        Public Property VehicleModel() As String
            Get
                Return CType(Me(tableVehicle.VehicleModelColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableVehicle.VehicleModelColumn) = Value
            End Set
        End Property

        Public Property VehicleNote() As String
            Get
                Return CType(Me(tableVehicle.VehicleNoteColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableVehicle.VehicleNoteColumn) = Value
            End Set
        End Property

        Public Property VehicleCapacity() As Integer
            Get
                Return CType(Me(tableVehicle.VehicleCapacityColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableVehicle.VehicleCapacityColumn) = Value
            End Set
        End Property

        Public Property VehicleInactive() As Boolean
            Get
                Return CType(Me(tableVehicle.VehicleInactiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableVehicle.VehicleInactiveColumn) = Value
            End Set
        End Property

    End Class

End Class
