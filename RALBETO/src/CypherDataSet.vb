Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the Cypher business component: one Cypher table, keyed by the CyhperType
''' text that the user enters, which CypherDataAdapter fills and saves.
''' </summary>
Public Class CypherDataSet
    Inherits DataSet

    Public tableCypher As CypherDataTable

#Region " Public Properties "

    Public ReadOnly Property Cypher() As CypherDataTable
        Get
            Return tableCypher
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
        DataSetName = "CypherDataSet"
        Me.Namespace = "http://www.tempuri.org/Cypher"
        tableCypher = New CypherDataTable()
        Tables.Add(tableCypher)
    End Sub

#Region " CypherDataTable "

    ''' <summary>
    ''' Typed table of Cypher rows, keyed by CyhperType.
    ''' </summary>
    Public Class CypherDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every CypherRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnCyhperType As DataColumn

        Friend Sub New()
            MyBase.New("Cypher")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property CyhperTypeColumn() As DataColumn
            Get
                Return columnCyhperType
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As CypherRow
            Get
                Return CType(Rows(index), CypherRow)
            End Get
        End Property

        Public Sub AddCypherRow(ByVal row As CypherRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByCyhperType(ByVal cyhperType As String) As CypherRow
            Return CType(Rows.Find(New Object() {cyhperType}), CypherRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a CypherRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByCyhperType searches.
        ''' </summary>
        Private Sub InitClass()
            columnCyhperType = New DataColumn("CyhperType", GetType(System.String))
            Columns.Add(columnCyhperType)
            PrimaryKey = New DataColumn() {columnCyhperType}
        End Sub

        Public Function NewCypherRow() As CypherRow
            Return CType(NewRow(), CypherRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a CypherRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CypherRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of Cypher, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class CypherRow
        Inherits DataRow

        Public tableCypher As CypherDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableCypher = CType(Me.Table, CypherDataTable)
        End Sub

        Public Property CyhperType() As String
            Get
                Return CType(Me(tableCypher.CyhperTypeColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableCypher.CyhperTypeColumn) = Value
            End Set
        End Property

    End Class

End Class
