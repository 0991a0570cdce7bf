Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the Suburb business component: one Suburb table, which SuburbDataAdapter
''' fills and saves.
''' </summary>
Public Class SuburbDataSet
    Inherits DataSet

    Public tableSuburb As SuburbDataTable

#Region " Public Properties "

    Public ReadOnly Property Suburb() As SuburbDataTable
        Get
            Return tableSuburb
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
        DataSetName = "SuburbDataSet"
        Me.Namespace = "http://www.tempuri.org/Suburb"
        tableSuburb = New SuburbDataTable()
        Tables.Add(tableSuburb)
    End Sub

#Region " SuburbDataTable "

    ''' <summary>
    ''' Typed table of Suburb rows, keyed by SuburbID.
    ''' </summary>
    Public Class SuburbDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every SuburbRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnSuburbID As DataColumn

        Public columnSuburbName As DataColumn

        Public columnSuburbPostcode As DataColumn

        Public columnSuburbState As DataColumn

        Friend Sub New()
            MyBase.New("Suburb")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property SuburbIDColumn() As DataColumn
            Get
                Return columnSuburbID
            End Get
        End Property

        Public ReadOnly Property SuburbNameColumn() As DataColumn
            Get
                Return columnSuburbName
            End Get
        End Property

        Public ReadOnly Property SuburbPostcodeColumn() As DataColumn
            Get
                Return columnSuburbPostcode
            End Get
        End Property

        Public ReadOnly Property SuburbStateColumn() As DataColumn
            Get
                Return columnSuburbState
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SuburbRow
            Get
                Return CType(Rows(index), SuburbRow)
            End Get
        End Property

        Public Sub AddSuburbRow(ByVal row As SuburbRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindBySuburbID(ByVal suburbID As Integer) As SuburbRow
            Return CType(Rows.Find(New Object() {suburbID}), SuburbRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a SuburbRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindBySuburbID searches.
        ''' SuburbID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnSuburbID = New DataColumn("SuburbID", GetType(System.Int32))
            columnSuburbID.AutoIncrement = True
            columnSuburbID.AutoIncrementSeed = -1
            columnSuburbID.AutoIncrementStep = -1
            Columns.Add(columnSuburbID)
            columnSuburbName = New DataColumn("SuburbName", GetType(System.String))
            Columns.Add(columnSuburbName)
            columnSuburbPostcode = New DataColumn("SuburbPostcode", GetType(System.String))
            Columns.Add(columnSuburbPostcode)
            columnSuburbState = New DataColumn("SuburbState", GetType(System.String))
            Columns.Add(columnSuburbState)
            PrimaryKey = New DataColumn() {columnSuburbID}
        End Sub

        Public Function NewSuburbRow() As SuburbRow
            Return CType(NewRow(), SuburbRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a SuburbRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SuburbRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of Suburb, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class SuburbRow
        Inherits DataRow

        Public tableSuburb As SuburbDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableSuburb = CType(Me.Table, SuburbDataTable)
        End Sub

        Public Property SuburbID() As Integer
            Get
                Return CType(Me(tableSuburb.SuburbIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableSuburb.SuburbIDColumn) = Value
            End Set
        End Property

        Public Property SuburbName() As String
            Get
                Return CType(Me(tableSuburb.SuburbNameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableSuburb.SuburbNameColumn) = Value
            End Set
        End Property

        Public Property SuburbPostcode() As String
            Get
                Return CType(Me(tableSuburb.SuburbPostcodeColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableSuburb.SuburbPostcodeColumn) = Value
            End Set
        End Property

        Public Property SuburbState() As String
            Get
                Return CType(Me(tableSuburb.SuburbStateColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableSuburb.SuburbStateColumn) = Value
            End Set
        End Property

    End Class

End Class
