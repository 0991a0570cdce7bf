Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the CompanyStatus business component: one CompanyStatus table, which
''' CompanyStatusDataAdapter fills and saves.
''' </summary>
Public Class CompanyStatusDataSet
    Inherits DataSet

    Public tableCompanyStatus As CompanyStatusDataTable

#Region " Public Properties "

    Public ReadOnly Property CompanyStatus() As CompanyStatusDataTable
        Get
            Return tableCompanyStatus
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
        DataSetName = "CompanyStatusDataSet"
        Me.Namespace = "http://www.tempuri.org/CompanyStatus"
        tableCompanyStatus = New CompanyStatusDataTable()
        Tables.Add(tableCompanyStatus)
    End Sub

#Region " CompanyStatusDataTable "

    ''' <summary>
    ''' Typed table of CompanyStatus rows, keyed by CompanyStatusID.
    ''' </summary>
    Public Class CompanyStatusDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every CompanyStatusRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnCompanyStatusID As DataColumn

        Public columnCompanyStatusDescription As DataColumn

        Public columnCompanyStatusActive As DataColumn

        Friend Sub New()
            MyBase.New("CompanyStatus")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property CompanyStatusIDColumn() As DataColumn
            Get
                Return columnCompanyStatusID
            End Get
        End Property

        Public ReadOnly Property CompanyStatusDescriptionColumn() As DataColumn
            Get
                Return columnCompanyStatusDescription
            End Get
        End Property

        Public ReadOnly Property CompanyStatusActiveColumn() As DataColumn
            Get
                Return columnCompanyStatusActive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As CompanyStatusRow
            Get
                Return CType(Rows(index), CompanyStatusRow)
            End Get
        End Property

        Public Sub AddCompanyStatusRow(ByVal row As CompanyStatusRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByCompanyStatusID(ByVal companyStatusID As Integer) As CompanyStatusRow
            Return CType(Rows.Find(New Object() {companyStatusID}), CompanyStatusRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a CompanyStatusRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByCompanyStatusID searches.
        ''' CompanyStatusID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnCompanyStatusID = New DataColumn("CompanyStatusID", GetType(System.Int32))
            columnCompanyStatusID.AutoIncrement = True
            columnCompanyStatusID.AutoIncrementSeed = -1
            columnCompanyStatusID.AutoIncrementStep = -1
            Columns.Add(columnCompanyStatusID)
            columnCompanyStatusDescription = New DataColumn("CompanyStatusDescription", GetType(System.String))
            Columns.Add(columnCompanyStatusDescription)
            columnCompanyStatusActive = New DataColumn("CompanyStatusActive", GetType(System.Boolean))
            Columns.Add(columnCompanyStatusActive)
            PrimaryKey = New DataColumn() {columnCompanyStatusID}
        End Sub

        Public Function NewCompanyStatusRow() As CompanyStatusRow
            Return CType(NewRow(), CompanyStatusRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a CompanyStatusRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CompanyStatusRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of CompanyStatus, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class CompanyStatusRow
        Inherits DataRow

        Public tableCompanyStatus As CompanyStatusDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableCompanyStatus = CType(Me.Table, CompanyStatusDataTable)
        End Sub

        Public Property CompanyStatusID() As Integer
            Get
                Return CType(Me(tableCompanyStatus.CompanyStatusIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableCompanyStatus.CompanyStatusIDColumn) = Value
            End Set
        End Property

        Public Property CompanyStatusDescription() As String
            Get
                Return CType(Me(tableCompanyStatus.CompanyStatusDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyStatus.CompanyStatusDescriptionColumn) = Value
            End Set
        End Property

        Public Property CompanyStatusActive() As Boolean
            Get
                Return CType(Me(tableCompanyStatus.CompanyStatusActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyStatus.CompanyStatusActiveColumn) = Value
            End Set
        End Property

    End Class

End Class
