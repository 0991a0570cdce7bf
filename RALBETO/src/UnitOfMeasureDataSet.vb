Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the UnitOfMeasure business component: one UnitOfMeasure table, which
''' UnitOfMeasureDataAdapter fills and saves.
''' </summary>
Public Class UnitOfMeasureDataSet
    Inherits DataSet

    Public tableUnitOfMeasure As UnitOfMeasureDataTable

#Region " Public Properties "

    Public ReadOnly Property UnitOfMeasure() As UnitOfMeasureDataTable
        Get
            Return tableUnitOfMeasure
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
        DataSetName = "UnitOfMeasureDataSet"
        Me.Namespace = "http://www.tempuri.org/UnitOfMeasure"
        tableUnitOfMeasure = New UnitOfMeasureDataTable()
        Tables.Add(tableUnitOfMeasure)
    End Sub

#Region " UnitOfMeasureDataTable "

    ''' <summary>
    ''' Typed table of UnitOfMeasure rows, keyed by UnitOfMeasureID.
    ''' </summary>
    Public Class UnitOfMeasureDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every UnitOfMeasureRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnUnitOfMeasureID As DataColumn

        Public columnUnitOfMeasureDescription As DataColumn

        Public columnUnitOfMeasureActive As DataColumn

        Friend Sub New()
            MyBase.New("UnitOfMeasure")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property UnitOfMeasureIDColumn() As DataColumn
            Get
                Return columnUnitOfMeasureID
            End Get
        End Property

        Public ReadOnly Property UnitOfMeasureDescriptionColumn() As DataColumn
            Get
                Return columnUnitOfMeasureDescription
            End Get
        End Property

        Public ReadOnly Property UnitOfMeasureActiveColumn() As DataColumn
            Get
                Return columnUnitOfMeasureActive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UnitOfMeasureRow
            Get
                Return CType(Rows(index), UnitOfMeasureRow)
            End Get
        End Property

        Public Sub AddUnitOfMeasureRow(ByVal row As UnitOfMeasureRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByUnitOfMeasureID(ByVal unitOfMeasureID As Integer) As UnitOfMeasureRow
            Return CType(Rows.Find(New Object() {unitOfMeasureID}), UnitOfMeasureRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a UnitOfMeasureRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByUnitOfMeasureID searches.
        ''' UnitOfMeasureID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnUnitOfMeasureID = New DataColumn("UnitOfMeasureID", GetType(System.Int32))
            columnUnitOfMeasureID.AutoIncrement = True
            columnUnitOfMeasureID.AutoIncrementSeed = -1
            columnUnitOfMeasureID.AutoIncrementStep = -1
            Columns.Add(columnUnitOfMeasureID)
            columnUnitOfMeasureDescription = New DataColumn("UnitOfMeasureDescription", GetType(System.String))
            Columns.Add(columnUnitOfMeasureDescription)
            columnUnitOfMeasureActive = New DataColumn("UnitOfMeasureActive", GetType(System.Boolean))
            Columns.Add(columnUnitOfMeasureActive)
            PrimaryKey = New DataColumn() {columnUnitOfMeasureID}
        End Sub

        Public Function NewUnitOfMeasureRow() As UnitOfMeasureRow
            Return CType(NewRow(), UnitOfMeasureRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a UnitOfMeasureRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New UnitOfMeasureRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of UnitOfMeasure, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class UnitOfMeasureRow
        Inherits DataRow

        Public tableUnitOfMeasure As UnitOfMeasureDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableUnitOfMeasure = CType(Me.Table, UnitOfMeasureDataTable)
        End Sub

        Public Property UnitOfMeasureID() As Integer
            Get
                Return CType(Me(tableUnitOfMeasure.UnitOfMeasureIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableUnitOfMeasure.UnitOfMeasureIDColumn) = Value
            End Set
        End Property

        Public Property UnitOfMeasureDescription() As String
            Get
                Return CType(Me(tableUnitOfMeasure.UnitOfMeasureDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableUnitOfMeasure.UnitOfMeasureDescriptionColumn) = Value
            End Set
        End Property

        Public Property UnitOfMeasureActive() As Boolean
            Get
                Return CType(Me(tableUnitOfMeasure.UnitOfMeasureActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableUnitOfMeasure.UnitOfMeasureActiveColumn) = Value
            End Set
        End Property

    End Class

End Class
