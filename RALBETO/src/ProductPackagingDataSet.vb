Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the ProductPackaging business component: one ProductPackaging table, which
''' ProductPackagingDataAdapter fills and saves.
''' </summary>
Public Class ProductPackagingDataSet
    Inherits DataSet

    Public tableProductPackaging As ProductPackagingDataTable

#Region " Public Properties "

    Public ReadOnly Property ProductPackaging() As ProductPackagingDataTable
        Get
            Return tableProductPackaging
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
        DataSetName = "ProductPackagingDataSet"
        Me.Namespace = "http://www.tempuri.org/ProductPackaging"
        tableProductPackaging = New ProductPackagingDataTable()
        Tables.Add(tableProductPackaging)
    End Sub

#Region " ProductPackagingDataTable "

    ''' <summary>
    ''' Typed table of ProductPackaging rows, keyed by ProductPackagingID.
    ''' </summary>
    Public Class ProductPackagingDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every ProductPackagingRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnProductPackagingID As DataColumn

        Public columnProductPackaging As DataColumn

        Friend Sub New()
            MyBase.New("ProductPackaging")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property ProductPackagingIDColumn() As DataColumn
            Get
                Return columnProductPackagingID
            End Get
        End Property

        Public ReadOnly Property ProductPackagingColumn() As DataColumn
            Get
                Return columnProductPackaging
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ProductPackagingRow
            Get
                Return CType(Rows(index), ProductPackagingRow)
            End Get
        End Property

        Public Sub AddProductPackagingRow(ByVal row As ProductPackagingRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByProductPackagingID(ByVal productPackagingID As Integer) As ProductPackagingRow
            Return CType(Rows.Find(New Object() {productPackagingID}), ProductPackagingRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a ProductPackagingRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByProductPackagingID searches.
        ''' ProductPackagingID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnProductPackagingID = New DataColumn("ProductPackagingID", GetType(System.Int32))
            columnProductPackagingID.AutoIncrement = True
            columnProductPackagingID.AutoIncrementSeed = -1
            columnProductPackagingID.AutoIncrementStep = -1
            Columns.Add(columnProductPackagingID)
            columnProductPackaging = New DataColumn("ProductPackaging", GetType(System.String))
            Columns.Add(columnProductPackaging)
            PrimaryKey = New DataColumn() {columnProductPackagingID}
        End Sub

        Public Function NewProductPackagingRow() As ProductPackagingRow
            Return CType(NewRow(), ProductPackagingRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a ProductPackagingRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ProductPackagingRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of ProductPackaging, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class ProductPackagingRow
        Inherits DataRow

        Public tableProductPackaging As ProductPackagingDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableProductPackaging = CType(Me.Table, ProductPackagingDataTable)
        End Sub

        Public Property ProductPackagingID() As Integer
            Get
                Return CType(Me(tableProductPackaging.ProductPackagingIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableProductPackaging.ProductPackagingIDColumn) = Value
            End Set
        End Property

        Public Property ProductPackaging() As String
            Get
                Return CType(Me(tableProductPackaging.ProductPackagingColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableProductPackaging.ProductPackagingColumn) = Value
            End Set
        End Property

    End Class

End Class
