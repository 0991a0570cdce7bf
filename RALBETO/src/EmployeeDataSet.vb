' Defines a typed DataSet holding one Employee table whose rows are EmployeeRow objects, each
' column exposed as a typed property. The set's constructor runs InitClass, which creates the
' table; the table's own constructor builds fourteen columns, a negative auto-increment identity
' and the primary key on EmployeeID. Each row caches a reference to its table when it is built and
' reads and writes through the table's column fields. Getters cast the stored value directly, so a
' DBNull in any column but SecurityLevelID surfaces as the cast's InvalidCastException.
' SecurityLevelID instead wraps it in StrongTypingException and offers IsSecurityLevelIDNull for
' checking first.
Option Strict Off
Option Explicit On

''' <summary>
''' Typed data set of the Employee business component: one Employee table, which
''' EmployeeDataAdapter fills and saves.
''' </summary>
Public Class EmployeeDataSet
    Inherits DataSet

    ''' <summary>
    ''' The same object that the Employee property returns and that Tables holds. It is assigned
    ''' once, in InitClass, and because it is public, anything that reassigns it changes what
    ''' Employee returns without touching Tables.
    ''' </summary>
    Public tableEmployee As EmployeeDataTable

#Region " Public Properties "

    ''' <summary>
    ''' Returns the cached field rather than looking the table up by name in Tables.
    ''' </summary>
    Public ReadOnly Property Employee() As EmployeeDataTable
        Get
            Return tableEmployee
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
        DataSetName = "EmployeeDataSet"
        Me.Namespace = "http://www.tempuri.org/Employee"
        tableEmployee = New EmployeeDataTable()
        ' Adding the table is what makes its DataSet property point at this set. Before this line,
        ' tableEmployee exists but belongs to no set.
        Tables.Add(tableEmployee)
    End Sub

#Region " EmployeeDataTable "

    ''' <summary>
    ''' Typed table of employees keyed by EmployeeID. EmployeePosition and SecurityLevelDescription
    ''' are read from the related tables; SecurityLevelID may be null.
    ''' </summary>
    Public Class EmployeeDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' Set by InitClass; every EmployeeRow property reads and writes
        ''' through them.
        ''' </summary>
        Public columnEmployeeID As DataColumn

        Public columnEmployeeMaster As DataColumn

        Public columnEmployeeCode As DataColumn

        Public columnEmployeePassword As DataColumn

        Public columnEmployeeFirstName As DataColumn

        Public columnEmployeeLastName As DataColumn

        Public columnEmployeePhone As DataColumn

        Public columnEmployeePosition As DataColumn

        Public columnEmployeeNote As DataColumn

        Public columnEmployeeDomainUser As DataColumn

        Public columnSecurityLevelDescription As DataColumn

        Public columnEmployeeInactive As DataColumn

        Public columnEmployeePositionID As DataColumn

        Public columnSecurityLevelID As DataColumn

        Friend Sub New()
            MyBase.New("Employee")
            InitClass()
        End Sub

        ''' <summary>
        ''' Counts everything in Rows, including rows marked Deleted. Those stay in the collection
        ''' until AcceptChanges, so after deleting one of three rows this still reports 3.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property EmployeeIDColumn() As DataColumn
            Get
                Return columnEmployeeID
            End Get
        End Property

        Public ReadOnly Property EmployeeMasterColumn() As DataColumn
            Get
                Return columnEmployeeMaster
            End Get
        End Property

        Public ReadOnly Property EmployeeCodeColumn() As DataColumn
            Get
                Return columnEmployeeCode
            End Get
        End Property

        Public ReadOnly Property EmployeePasswordColumn() As DataColumn
            Get
                Return columnEmployeePassword
            End Get
        End Property

        Public ReadOnly Property EmployeeFirstNameColumn() As DataColumn
            Get
                Return columnEmployeeFirstName
            End Get
        End Property

        Public ReadOnly Property EmployeeLastNameColumn() As DataColumn
            Get
                Return columnEmployeeLastName
            End Get
        End Property

        Public ReadOnly Property EmployeePhoneColumn() As DataColumn
            Get
                Return columnEmployeePhone
            End Get
        End Property

        Public ReadOnly Property EmployeePositionColumn() As DataColumn
            Get
                Return columnEmployeePosition
            End Get
        End Property

        Public ReadOnly Property EmployeeNoteColumn() As DataColumn
            Get
                Return columnEmployeeNote
            End Get
        End Property

        Public ReadOnly Property EmployeeDomainUserColumn() As DataColumn
            Get
                Return columnEmployeeDomainUser
            End Get
        End Property

        Public ReadOnly Property SecurityLevelDescriptionColumn() As DataColumn
            Get
                Return columnSecurityLevelDescription
            End Get
        End Property

        Public ReadOnly Property EmployeeInactiveColumn() As DataColumn
            Get
                Return columnEmployeeInactive
            End Get
        End Property

        Public ReadOnly Property EmployeePositionIDColumn() As DataColumn
            Get
                Return columnEmployeePositionID
            End Get
        End Property

        Public ReadOnly Property SecurityLevelIDColumn() As DataColumn
            Get
                Return columnSecurityLevelID
            End Get
        End Property

        ''' <summary>
        ''' Indexes Rows by position, so deleted rows are included. Reading a property of such a row
        ''' throws DeletedRowInaccessibleException. An index outside 0 to Count - 1 throws from the
        ''' row collection.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As EmployeeRow
            Get
                Return CType(Rows(index), EmployeeRow)
            End Get
        End Property

        ''' <summary>
        ''' The row should come from NewEmployeeRow on this same table. Adding a row whose
        ''' EmployeeID is already in the table breaks the primary key and throws
        ''' ConstraintException.
        ''' </summary>
        Public Sub AddEmployeeRow(ByVal row As EmployeeRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Looks the row up by its primary key; Nothing when no row has it.
        ''' </summary>
        Public Function FindByEmployeeID(ByVal employeeID As Integer) As EmployeeRow
            ' Find only works because InitClass sets PrimaryKey. Unsaved rows can be found by
            ' their negative IDs, for example FindByEmployeeID(-1) for the first row created.
            Return CType(Rows.Find(New Object() {employeeID}), EmployeeRow)
        End Function

        ''' <summary>
        ''' Enumerates the rows, each a EmployeeRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            ' Yields rows in Rows order, deleted ones included, so a For Each over the table sees
            ' every row that Count counts.
            Return Rows.GetEnumerator()
        End Function

        ''' <summary>
        ''' Builds the columns in the order the adapter reads them, and the primary key that
        ''' FindByEmployeeID searches.
        ''' EmployeeID is the identity: new rows number themselves -1, -2 and so on until the adapter writes
        ''' back the value the database gave on insert.
        ''' </summary>
        Private Sub InitClass()
            columnEmployeeID = New DataColumn("EmployeeID", GetType(System.Int32))
            columnEmployeeID.AutoIncrement = True
            columnEmployeeID.AutoIncrementSeed = -1
            columnEmployeeID.AutoIncrementStep = -1
            Columns.Add(columnEmployeeID)
            columnEmployeeMaster = New DataColumn("EmployeeMaster", GetType(System.Boolean))
            Columns.Add(columnEmployeeMaster)
            ' EmployeeCode is numeric, unlike the other text fields, so its property converts to
            ' and from Integer.
            columnEmployeeCode = New DataColumn("EmployeeCode", GetType(System.Int32))
            Columns.Add(columnEmployeeCode)
            columnEmployeePassword = New DataColumn("EmployeePassword", GetType(System.String))
            Columns.Add(columnEmployeePassword)
            columnEmployeeFirstName = New DataColumn("EmployeeFirstName", GetType(System.String))
            Columns.Add(columnEmployeeFirstName)
            columnEmployeeLastName = New DataColumn("EmployeeLastName", GetType(System.String))
            Columns.Add(columnEmployeeLastName)
            columnEmployeePhone = New DataColumn("EmployeePhone", GetType(System.String))
            Columns.Add(columnEmployeePhone)
            columnEmployeePosition = New DataColumn("EmployeePosition", GetType(System.String))
            Columns.Add(columnEmployeePosition)
            columnEmployeeNote = New DataColumn("EmployeeNote", GetType(System.String))
            Columns.Add(columnEmployeeNote)
            columnEmployeeDomainUser = New DataColumn("EmployeeDomainUser", GetType(System.String))
            Columns.Add(columnEmployeeDomainUser)
            columnSecurityLevelDescription = New DataColumn("SecurityLevelDescription", GetType(System.String))
            Columns.Add(columnSecurityLevelDescription)
            columnEmployeeInactive = New DataColumn("EmployeeInactive", GetType(System.Boolean))
            Columns.Add(columnEmployeeInactive)
            columnEmployeePositionID = New DataColumn("EmployeePositionID", GetType(System.Int32))
            Columns.Add(columnEmployeePositionID)
            ' The one column whose row property guards against DBNull with a clearer exception;
            ' the other columns rely on the plain cast.
            columnSecurityLevelID = New DataColumn("SecurityLevelID", GetType(System.Int32))
            Columns.Add(columnSecurityLevelID)
            ' Setting the primary key also makes EmployeeID unique and disallows DBNull in it.
            PrimaryKey = New DataColumn() {columnEmployeeID}
        End Sub

        ''' <summary>
        ''' The new row is detached but already holds the next negative EmployeeID, because
        ''' auto-increment assigns it when the row is created. Every other column is DBNull until
        ''' set, so reading, for example, EmployeeFirstName before assigning it throws
        ''' InvalidCastException.
        ''' </summary>
        Public Function NewEmployeeRow() As EmployeeRow
            Return CType(NewRow(), EmployeeRow)
        End Function

        ''' <summary>
        ''' Makes NewRow, and every row the table loads, a EmployeeRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New EmployeeRow(builder)
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Typed row of Employee, reading and writing through the column fields of its table.
    ''' </summary>
    Public Class EmployeeRow
        Inherits DataRow

        ''' <summary>
        ''' Cached at construction so each property can reach the column fields without casting
        ''' Me.Table on every access.
        ''' </summary>
        Public tableEmployee As EmployeeDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The cast holds because NewRowFromBuilder of EmployeeDataTable is what constructs
            ' these rows, and the builder already binds the row to that table here.
            tableEmployee = CType(Me.Table, EmployeeDataTable)
        End Sub

        ''' <summary>
        ''' Changing the ID of a row already in the table is checked against the primary key, so a
        ''' value another row has throws ConstraintException.
        ''' </summary>
        Public Property EmployeeID() As Integer
            Get
                Return CType(Me(tableEmployee.EmployeeIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableEmployee.EmployeeIDColumn) = Value
            End Set
        End Property

        Public Property EmployeeMaster() As Boolean
            Get
                ' Like the other non-nullable getters, this converts with CType, so a Boolean
                ' column left DBNull throws InvalidCastException rather than returning False.
                Return CType(Me(tableEmployee.EmployeeMasterColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableEmployee.EmployeeMasterColumn) = Value
            End Set
        End Property

        Public Property EmployeeCode() As Integer
            Get
                Return CType(Me(tableEmployee.EmployeeCodeColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableEmployee.EmployeeCodeColumn) = Value
            End Set
        End Property

        Public Property EmployeePassword() As String
            Get
                Return CType(Me(tableEmployee.EmployeePasswordColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.EmployeePasswordColumn) = Value
            End Set
        End Property

        Public Property EmployeeFirstName() As String
            Get
                Return CType(Me(tableEmployee.EmployeeFirstNameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.EmployeeFirstNameColumn) = Value
            End Set
        End Property

        Public Property EmployeeLastName() As String
            Get
                Return CType(Me(tableEmployee.EmployeeLastNameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.EmployeeLastNameColumn) = Value
            End Set
        End Property

        Public Property EmployeePhone() As String
            Get
                Return CType(Me(tableEmployee.EmployeePhoneColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.EmployeePhoneColumn) = Value
            End Set
        End Property

        Public Property EmployeePosition() As String
            Get
                Return CType(Me(tableEmployee.EmployeePositionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.EmployeePositionColumn) = Value
            End Set
        End Property

        Public Property EmployeeNote() As String
            Get
                Return CType(Me(tableEmployee.EmployeeNoteColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.EmployeeNoteColumn) = Value
            End Set
        End Property

        Public Property EmployeeDomainUser() As String
            Get
                Return CType(Me(tableEmployee.EmployeeDomainUserColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.EmployeeDomainUserColumn) = Value
            End Set
        End Property

        Public Property SecurityLevelDescription() As String
            Get
                Return CType(Me(tableEmployee.SecurityLevelDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(tableEmployee.SecurityLevelDescriptionColumn) = Value
            End Set
        End Property

        Public Property EmployeeInactive() As Boolean
            Get
                Return CType(Me(tableEmployee.EmployeeInactiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(tableEmployee.EmployeeInactiveColumn) = Value
            End Set
        End Property

        Public Property EmployeePositionID() As Integer
            Get
                Return CType(Me(tableEmployee.EmployeePositionIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(tableEmployee.EmployeePositionIDColumn) = Value
            End Set
        End Property

        Public Property SecurityLevelID() As Integer
            Get
                Try
                    ' CType on DBNull throws InvalidCastException, which is caught only to rethrow
                    ' it as StrongTypingException, with the original kept as the inner exception.
                    Return CType(Me(tableEmployee.SecurityLevelIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value SecurityLevelID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                ' The typed setter takes only Integer, so it cannot store a null. DBNull.Value has
                ' to go through the row's column indexer instead.
                Me(tableEmployee.SecurityLevelIDColumn) = Value
            End Set
        End Property

        Public Function IsSecurityLevelIDNull() As Boolean
            ' Callers should test this before reading SecurityLevelID on rows where no level was
            ' assigned, for example a row fresh from NewEmployeeRow.
            Return IsNull(tableEmployee.SecurityLevelIDColumn)
        End Function

    End Class

End Class
