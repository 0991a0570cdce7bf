Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the Specie business component: one Specie table, which SpecieDataAdapter
''' fills and saves.
''' </summary>
Public Class SpecieDataSet
    Inherits DataSet

    Public tableSpecie As SpecieDataTable

#Region " Public Properties "

    Public ReadOnly Property Specie() As SpecieDataTable
        Get
            Return tableSpecie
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
        DataSetName = "SpecieDataSet"
        Me.Namespace = "http://www.tempuri.org/Specie"
        tableSpecie = New SpecieDataTable()
        Tables.Add(tableSpecie)
    End Sub

#Region " SpecieDataTable "

    ''' <summary>
    ''' Typed table of Specie rows, keyed by SpecieCode.
    ''' </summary>
    Public Class SpecieDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every SpecieRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnSpecieCode As DataColumn

        Public columnSpecieDescription As DataColumn

        Public columnSpecieActive As DataColumn

        Friend Sub New()
            MyBase.New("Specie")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property SpecieCodeColumn() As DataColumn
            Get
                Return columnSpecieCode
            End Get
        End Property

        Public ReadOnly Property SpecieDescriptionColumn() As DataColumn
            Get
                Return columnSpecieDescription
            End Get
        End Property

        Public ReadOnly Property SpecieActiveColumn() As DataColumn
            Get
                Return columnSpecieActive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SpecieRow
            Get
                Return CType(Rows(index), SpecieRow)
            End Get
        End Property

        Public Sub AddSpecieRow(ByVal row As SpecieRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindBySpecieCode(ByVal specieCode As Short) As SpecieRow
            Return CType(Rows.Find(New Object() {specieCode}), SpecieRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a SpecieRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindBySpecieCode searches.
        ''' SpecieCode is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnSpecieCode = New DataColumn("SpecieCode", GetType(System.Int16))
            columnSpecieCode.AutoIncrement = True
            columnSpecieCode.AutoIncrementSeed = -1
            columnSpecieCode.AutoIncrementStep = -1
            Columns.Add(columnSpecieCode)
            columnSpecieDescription = New DataColumn("SpecieDescription", GetType(System.String))
            Columns.Add(columnSpecieDescription)
            columnSpecieActive = New DataColumn("SpecieActive", GetType(System.Boolean))
            Columns.Add(columnSpecieActive)
            PrimaryKey = New DataColumn() {columnSpecieCode}
        End Sub

        Public Function NewSpecieRow() As SpecieRow
            Return CType(NewRow(), SpecieRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a SpecieRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SpecieRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of Specie, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class SpecieRow
        Inherits DataRow

        Public tableSpecie As SpecieDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableSpecie = CType(Me.Table, SpecieDataTable)
        End Sub

        Public Property SpecieCode() As Short
            Get
                Return CType(Me(tableSpecie.SpecieCodeColumn), Short)
            End Get
            Set(ByVal Value As Short)
                Me(tableSpecie.SpecieCodeColumn) = Value
            End Set
        End Property

        Public Property SpecieDescription() As String
            Get
                Return CType(Me(tableSpecie.SpecieDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableSpecie.SpecieDescriptionColumn) = Value
            End Set
        End Property

        Public Property SpecieActive() As Boolean
            Get
                Return CType(Me(tableSpecie.SpecieActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableSpecie.SpecieActiveColumn) = Value
            End Set
        End Property

    End Class

End Class
