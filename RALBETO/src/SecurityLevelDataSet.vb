Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the SecurityLevel business component: the SecurityLevel table and its
''' SecurityLevelDetails, joined on SecurityLevelID, which SecurityLevelDataAdapter fills and
''' saves together.
''' </summary>
Public Class SecurityLevelDataSet
    Inherits DataSet

    Public tableSecurityLevel As SecurityLevelDataTable

    Public tableSecurityLevelDetails As SecurityLevelDetailsDataTable

#Region " Public Properties "

    Public ReadOnly Property SecurityLevel() As SecurityLevelDataTable
        Get
            Return tableSecurityLevel
        End Get
    End Property

    Public ReadOnly Property SecurityLevelDetails() As SecurityLevelDetailsDataTable
        Get
            Return tableSecurityLevelDetails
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
    ''' Adds the tables and the relation from SecurityLevel to its lines. Adding the relation puts a
    ''' foreign key on the lines that cascades key changes: when the adapter writes the identity
    ''' the database gave a new SecurityLevel row, its lines take the same key before they are saved.
    ''' </summary>
    Private Sub InitClass()
        DataSetName = "SecurityLevelDataSet"
        Me.Namespace = "http://www.tempuri.org/SecurityLevel"
        tableSecurityLevel = New SecurityLevelDataTable()
        Tables.Add(tableSecurityLevel)
        tableSecurityLevelDetails = New SecurityLevelDetailsDataTable()
        Tables.Add(tableSecurityLevelDetails)
        Relations.Add("SecurityLevel_SecurityLevelDetails", New DataColumn() {tableSecurityLevel.SecurityLevelIDColumn}, New DataColumn() {tableSecurityLevelDetails.SecurityLevelIDColumn})
        Relations("SecurityLevel_SecurityLevelDetails").Nested = True
    End Sub

#Region " SecurityLevelDataTable "

    ''' <summary>
    ''' Typed table of security levels keyed by SecurityLevelID.
    ''' </summary>
    Public Class SecurityLevelDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every SecurityLevelRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnSecurityLevelID As DataColumn

        Public columnSecurityLevelDescription As DataColumn

        Public columnSecurityLevelActive As DataColumn

        Friend Sub New()
            MyBase.New("SecurityLevel")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property SecurityLevelIDColumn() As DataColumn
            Get
                Return columnSecurityLevelID
            End Get
        End Property

        Public ReadOnly Property SecurityLevelDescriptionColumn() As DataColumn
            Get
                Return columnSecurityLevelDescription
            End Get
        End Property

        Public ReadOnly Property SecurityLevelActiveColumn() As DataColumn
            Get
                Return columnSecurityLevelActive
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SecurityLevelRow
            Get
                Return CType(Rows(index), SecurityLevelRow)
            End Get
        End Property

        Public Sub AddSecurityLevelRow(ByVal row As SecurityLevelRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindBySecurityLevelID(ByVal securityLevelID As Integer) As SecurityLevelRow
            Return CType(Rows.Find(New Object() {securityLevelID}), SecurityLevelRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a SecurityLevelRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindBySecurityLevelID searches.
        ''' SecurityLevelID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnSecurityLevelID = New DataColumn("SecurityLevelID", GetType(System.Int32))
            columnSecurityLevelID.AutoIncrement = True
            columnSecurityLevelID.AutoIncrementSeed = -1
            columnSecurityLevelID.AutoIncrementStep = -1
            Columns.Add(columnSecurityLevelID)
            columnSecurityLevelDescription = New DataColumn("SecurityLevelDescription", GetType(System.String))
            Columns.Add(columnSecurityLevelDescription)
            columnSecurityLevelActive = New DataColumn("SecurityLevelActive", GetType(System.Boolean))
            Columns.Add(columnSecurityLevelActive)
            PrimaryKey = New DataColumn() {columnSecurityLevelID}
        End Sub

        Public Function NewSecurityLevelRow() As SecurityLevelRow
            Return CType(NewRow(), SecurityLevelRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a SecurityLevelRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SecurityLevelRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of SecurityLevel, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class SecurityLevelRow
        Inherits DataRow

        Public tableSecurityLevel As SecurityLevelDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableSecurityLevel = CType(Me.Table, SecurityLevelDataTable)
        End Sub

        Public Property SecurityLevelID() As Integer
            Get
                Return CType(Me(tableSecurityLevel.SecurityLevelIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableSecurityLevel.SecurityLevelIDColumn) = Value
            End Set
        End Property

        Public Property SecurityLevelDescription() As String
            Get
                Return CType(Me(tableSecurityLevel.SecurityLevelDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableSecurityLevel.SecurityLevelDescriptionColumn) = Value
            End Set
        End Property

        Public Property SecurityLevelActive() As Boolean
            Get
                Return CType(Me(tableSecurityLevel.SecurityLevelActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableSecurityLevel.SecurityLevelActiveColumn) = Value
            End Set
        End Property

    End Class

#Region " SecurityLevelDetailsDataTable "

    ''' <summary>
    ''' Typed table of the forms a security level opens; all three columns form the key.
    ''' </summary>
    Public Class SecurityLevelDetailsDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every SecurityLevelDetailsRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnSecurityLevelID As DataColumn

        Public columnSecurityLevelForm As DataColumn

        Public columnSecurityLevelFieldsEnabled As DataColumn

        Friend Sub New()
            MyBase.New("SecurityLevelDetails")
            InitClass()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property SecurityLevelIDColumn() As DataColumn
            Get
                Return columnSecurityLevelID
            End Get
        End Property

        Public ReadOnly Property SecurityLevelFormColumn() As DataColumn
            Get
                Return columnSecurityLevelForm
            End Get
        End Property

        Public ReadOnly Property SecurityLevelFieldsEnabledColumn() As DataColumn
            Get
                Return columnSecurityLevelFieldsEnabled
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SecurityLevelDetailsRow
            Get
                Return CType(Rows(index), SecurityLevelDetailsRow)
            End Get
        End Property

        Public Sub AddSecurityLevelDetailsRow(ByVal row As SecurityLevelDetailsRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindBySecurityLevelIDSecurityLevelFormSecurityLevelFieldsEnabled(ByVal securityLevelID As Integer, ByVal securityLevelForm As String, ByVal securityLevelFieldsEnabled As String) As SecurityLevelDetailsRow
            Return CType(Rows.Find(New Object() {securityLevelID, securityLevelForm, securityLevelFieldsEnabled}), SecurityLevelDetailsRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a SecurityLevelDetailsRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindBySecurityLevelIDSecurityLevelFormSecurityLevelFieldsEnabled searches.
        ''' </summary>
        Private Sub InitClass()
            columnSecurityLevelID = New DataColumn("SecurityLevelID", GetType(System.Int32))
            Columns.Add(columnSecurityLevelID)
            columnSecurityLevelForm = New DataColumn("SecurityLevelForm", GetType(System.String))
            Columns.Add(columnSecurityLevelForm)
            columnSecurityLevelFieldsEnabled = New DataColumn("SecurityLevelFieldsEnabled", GetType(System.String))
            Columns.Add(columnSecurityLevelFieldsEnabled)
            PrimaryKey = New DataColumn() {columnSecurityLevelID, columnSecurityLevelForm, columnSecurityLevelFieldsEnabled}
        End Sub

        Public Function NewSecurityLevelDetailsRow() As SecurityLevelDetailsRow
            Return CType(NewRow(), SecurityLevelDetailsRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a SecurityLevelDetailsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New SecurityLevelDetailsRow(builder)
        End Function

        ''' <summary>
        ''' A deleted line is no longer among its SecurityLevel row's child rows, so an unchanged parent is
        ''' marked Modified (its column 0 set to itself): the adapter then visits the parent and
        ''' deletes the line with it.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            Dim rowParent As DataRow = e.Row.GetParentRow("SecurityLevel_SecurityLevelDetails", DataRowVersion.Original)
            If Not (rowParent Is Nothing) AndAlso rowParent.RowState = DataRowState.Unchanged Then
                rowParent.Item(0) = rowParent.Item(0)
            End If
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Typed row of SecurityLevelDetails, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class SecurityLevelDetailsRow
        Inherits DataRow

        Public tableSecurityLevelDetails As SecurityLevelDetailsDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableSecurityLevelDetails = CType(Me.Table, SecurityLevelDetailsDataTable)
        End Sub

        Public Property SecurityLevelID() As Integer
            Get
                Return CType(Me(tableSecurityLevelDetails.SecurityLevelIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableSecurityLevelDetails.SecurityLevelIDColumn) = Value
            End Set
        End Property

        Public Property SecurityLevelForm() As String
            Get
                Return CType(Me(tableSecurityLevelDetails.SecurityLevelFormColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableSecurityLevelDetails.SecurityLevelFormColumn) = Value
            End Set
        End Property

        Public Property SecurityLevelFieldsEnabled() As String
            Get
                Return CType(Me(tableSecurityLevelDetails.SecurityLevelFieldsEnabledColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableSecurityLevelDetails.SecurityLevelFieldsEnabledColumn) = Value
            End Set
        End Property

    End Class

End Class
