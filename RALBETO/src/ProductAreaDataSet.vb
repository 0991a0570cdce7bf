Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the ProductArea business component: one ProductArea table, which
''' ProductAreaDataAdapter fills and saves.
''' </summary>
Public Class ProductAreaDataSet
    Inherits DataSet

    Public tableProductArea As ProductAreaDataTable

#Region " Public Properties "

    Public ReadOnly Property ProductArea() As ProductAreaDataTable
        Get
            Return tableProductArea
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
        DataSetName = "ProductAreaDataSet"
        Me.Namespace = "http://www.tempuri.org/ProductArea"
        tableProductArea = New ProductAreaDataTable()
        Tables.Add(tableProductArea)
    End Sub

#Region " ProductAreaDataTable "

    ''' <summary>
    ''' Typed table of ProductArea rows, keyed by ProductAreaID.
    ''' </summary>
    Public Class ProductAreaDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every ProductAreaRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnProductAreaID As DataColumn

        Public columnProductAreaDescription As DataColumn

        Public columnProductAreaSortOrder As DataColumn

        Public columnProductAreaActive As DataColumn

        Friend Sub New()
            MyBase.New("ProductArea")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property ProductAreaIDColumn() As DataColumn
            Get
                Return columnProductAreaID
            End Get
        End Property

        Public ReadOnly Property ProductAreaDescriptionColumn() As DataColumn
            Get
                Return columnProductAreaDescription
            End Get
        End Property

        Public ReadOnly Property ProductAreaSortOrderColumn() As DataColumn
            Get
                Return columnProductAreaSortOrder
            End Get
        End Property

        Public ReadOnly Property ProductAreaActiveColumn() As DataColumn
            Get
                Return columnProductAreaActive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ProductAreaRow
            Get
                Return CType(Rows(index), ProductAreaRow)
            End Get
        End Property

        Public Sub AddProductAreaRow(ByVal row As ProductAreaRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByProductAreaID(ByVal productAreaID As Integer) As ProductAreaRow
            Return CType(Rows.Find(New Object() {productAreaID}), ProductAreaRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a ProductAreaRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByProductAreaID searches.
        ''' ProductAreaID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnProductAreaID = New DataColumn("ProductAreaID", GetType(System.Int32))
            columnProductAreaID.AutoIncrement = True
            columnProductAreaID.AutoIncrementSeed = -1
            columnProductAreaID.AutoIncrementStep = -1
            Columns.Add(columnProductAreaID)
            columnProductAreaDescription = New DataColumn("ProductAreaDescription", GetType(System.String))
            Columns.Add(columnProductAreaDescription)
            columnProductAreaSortOrder = New DataColumn("ProductAreaSortOrder", GetType(System.Int32))
            Columns.Add(columnProductAreaSortOrder)
            columnProductAreaActive = New DataColumn("ProductAreaActive", GetType(System.Boolean))
            Columns.Add(columnProductAreaActive)
            PrimaryKey = New DataColumn() {columnProductAreaID}
        End Sub

        Public Function NewProductAreaRow() As ProductAreaRow
            Return CType(NewRow(), ProductAreaRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a ProductAreaRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ProductAreaRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of ProductArea, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class ProductAreaRow
        Inherits DataRow

        Public tableProductArea As ProductAreaDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableProductArea = CType(Me.Table, ProductAreaDataTable)
        End Sub

        Public Property ProductAreaID() As Integer
            Get
                Return CType(Me(tableProductArea.ProductAreaIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableProductArea.ProductAreaIDColumn) = Value
            End Set
        End Property

        Public Property ProductAreaDescription() As String
            Get
                Return CType(Me(tableProductArea.ProductAreaDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableProductArea.ProductAreaDescriptionColumn) = Value
            End Set
        End Property

        Public Property ProductAreaSortOrder() As Integer
            Get
                Return CType(Me(tableProductArea.ProductAreaSortOrderColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableProductArea.ProductAreaSortOrderColumn) = Value
            End Set
        End Property

        Public Property ProductAreaActive() As Boolean
            Get
                Return CType(Me(tableProductArea.ProductAreaActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableProductArea.ProductAreaActiveColumn) = Value
            End Set
        End Property

    End Class

End Class
