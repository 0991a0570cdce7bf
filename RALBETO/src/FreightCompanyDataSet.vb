Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the FreightCompany business component: one FreightCompany table, which
''' FreightCompanyDataAdapter fills and saves.
''' </summary>
Public Class FreightCompanyDataSet
    Inherits DataSet

    Public tableFreightCompany As FreightCompanyDataTable

#Region " Public Properties "

    Public ReadOnly Property FreightCompany() As FreightCompanyDataTable
        Get
            Return tableFreightCompany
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
        DataSetName = "FreightCompanyDataSet"
        Me.Namespace = "http://www.tempuri.org/FreightCompany"
        tableFreightCompany = New FreightCompanyDataTable()
        Tables.Add(tableFreightCompany)
    End Sub

#Region " FreightCompanyDataTable "

    ''' <summary>
    ''' Typed table of FreightCompany rows, keyed by FreightCompanyID.
    ''' </summary>
    Public Class FreightCompanyDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every FreightCompanyRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnFreightCompanyID As DataColumn

        Public columnFreightCompanyDescription As DataColumn

        Public columnFreightCompanyActive As DataColumn

        Friend Sub New()
            MyBase.New("FreightCompany")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property FreightCompanyIDColumn() As DataColumn
            Get
                Return columnFreightCompanyID
            End Get
        End Property

        Public ReadOnly Property FreightCompanyDescriptionColumn() As DataColumn
            Get
                Return columnFreightCompanyDescription
            End Get
        End Property

        Public ReadOnly Property FreightCompanyActiveColumn() As DataColumn
            Get
                Return columnFreightCompanyActive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As FreightCompanyRow
            Get
                Return CType(Rows(index), FreightCompanyRow)
            End Get
        End Property

        Public Sub AddFreightCompanyRow(ByVal row As FreightCompanyRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByFreightCompanyID(ByVal freightCompanyID As Integer) As FreightCompanyRow
            Return CType(Rows.Find(New Object() {freightCompanyID}), FreightCompanyRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a FreightCompanyRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByFreightCompanyID searches.
        ''' FreightCompanyID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnFreightCompanyID = New DataColumn("FreightCompanyID", GetType(System.Int32))
            columnFreightCompanyID.AutoIncrement = True
            columnFreightCompanyID.AutoIncrementSeed = -1
            columnFreightCompanyID.AutoIncrementStep = -1
            Columns.Add(columnFreightCompanyID)
            columnFreightCompanyDescription = New DataColumn("FreightCompanyDescription", GetType(System.String))
            Columns.Add(columnFreightCompanyDescription)
            columnFreightCompanyActive = New DataColumn("FreightCompanyActive", GetType(System.Boolean))
            Columns.Add(columnFreightCompanyActive)
            PrimaryKey = New DataColumn() {columnFreightCompanyID}
        End Sub

        Public Function NewFreightCompanyRow() As FreightCompanyRow
            Return CType(NewRow(), FreightCompanyRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a FreightCompanyRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New FreightCompanyRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of FreightCompany, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class FreightCompanyRow
        Inherits DataRow

        Public tableFreightCompany As FreightCompanyDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableFreightCompany = CType(Me.Table, FreightCompanyDataTable)
        End Sub

        Public Property FreightCompanyID() As Integer
            Get
                Return CType(Me(tableFreightCompany.FreightCompanyIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableFreightCompany.FreightCompanyIDColumn) = Value
            End Set
        End Property

        Public Property FreightCompanyDescription() As String
            Get
                Return CType(Me(tableFreightCompany.FreightCompanyDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableFreightCompany.FreightCompanyDescriptionColumn) = Value
            End Set
        End Property

        Public Property FreightCompanyActive() As Boolean
            Get
                Return CType(Me(tableFreightCompany.FreightCompanyActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableFreightCompany.FreightCompanyActiveColumn) = Value
            End Set
        End Property

    End Class

End Class
