Option Strict Off
Option Explicit On

Imports Deklarit.Data
Imports System.Data
Imports Deklarit
Imports System.Runtime.Serialization


Public Class StateDataReader
    Implements IDisposable

    Private m_Disposed As Boolean
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection

    ' Queries

    Dim cmStateSelect5 As ReadWriteCommand
    Dim StateSelect5 As IDataReader


    Private Sub init_reader()
        If dsDefault IsNot Nothing Then Dispose()
        Initialize()

        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)

        m_Disposed = False
    End Sub

    Public Function Open() As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        cmStateSelect5 = connDefault.GetCommand("SELECT [StateID], [StateName] FROM [State] ORDER BY [StateID] ", False)
        StateSelect5 = cmStateSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return StateSelect5

    End Function

    Public Function OpenByStateID(ByVal stateID As Integer) As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        cmStateSelect5 = connDefault.GetCommand("SELECT [StateID], [StateName] FROM [State] WHERE [StateID] = @StateID ORDER BY [StateID] ", False)
        If CType(cmStateSelect5, Deklarit.Data.Command).IDbCommand.Parameters.Count = 0 Then
            CType(cmStateSelect5, Deklarit.Data.Command).IDbCommand.Parameters.Add( _
                New SqlClient.SqlParameter("@StateID", SqlDbType.Int))
        End If
        CType(cmStateSelect5, Deklarit.Data.Command).SetParameter(0, stateID)

        StateSelect5 = cmStateSelect5.ExecuteReader(CommandBehavior.CloseConnection)

        Return StateSelect5

    End Function

#Region " IDisposable Support "

    Public Overloads Sub Dispose() Implements IDisposable.Dispose

        If Not m_Disposed Then
            m_Disposed = True ' Prevent duplicate dispose.
            Try
                If StateSelect5 IsNot Nothing Then StateSelect5.Close()
            Finally
                Try
                    If connDefault IsNot Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If

    End Sub

    Public Sub Close()

        Dispose()

    End Sub

    Protected Sub Cleanup()

        If dsDefault IsNot Nothing Then dsDefault.Dispose()

    End Sub

    Private Sub Initialize()

        m_Disposed = False

    End Sub

#End Region
End Class

<Serializable(), _
System.ComponentModel.DesignerAttribute("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class StateDataSet
    Inherits DataSet

    Public tableState As StateDataTable

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property State() As StateDataTable
        Get
            Return tableState
        End Get
    End Property

    Public Sub New()

        MyBase.New()
        InitClass()
    End Sub


    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema

        Dim ms As New System.IO.MemoryStream()
        WriteXmlSchema(New System.Xml.XmlTextWriter(ms, Nothing))
        ms.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(ms), Nothing)

    End Function

    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)

        Reset()
        Dim ds As New DataSet()
        ds.ReadXml(reader)
        If ds.Tables("State") IsNot Nothing Then
            Tables.Add(New StateDataTable(ds.Tables("State")))
        End If
        DataSetName = ds.DataSetName
        Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Locale = ds.Locale
        CaseSensitive = ds.CaseSensitive
        EnforceConstraints = ds.EnforceConstraints
        Merge(ds, False, System.Data.MissingSchemaAction.Add)
        InitVars()

    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        MyBase.New()
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If strSchema IsNot Nothing Then
            Dim ds As New DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If ds.Tables("State") IsNot Nothing Then
                Tables.Add(New StateDataTable(ds.Tables("State")))
            End If
            DataSetName = ds.DataSetName
            Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Locale = ds.Locale
            CaseSensitive = ds.CaseSensitive
            EnforceConstraints = ds.EnforceConstraints
            Merge(ds, False, System.Data.MissingSchemaAction.Add)
            InitVars()
        Else
            InitClass()
        End If
        GetSerializationData(info, context)

    End Sub


    Private Sub InitClass()

        DataSetName = "StateDataSet"
        Me.Namespace = "http://www.tempuri.org/State"

        tableState = New StateDataTable()
        Tables.Add(tableState)

        ExtendedProperties.Add("DataAdapterName", "StateDataAdapter")

        ExtendedProperties.Add("Deklarit.PermissionBaseId", "2023")
        ExtendedProperties.Add("DataSetName", "StateDataSet")
        ExtendedProperties.Add("DataAdapterInterfaceName", "IStateDataAdapter")
        ExtendedProperties.Add("ObjectName", "State")
        ExtendedProperties.Add("ObjectDescription", "State")
        ExtendedProperties.Add("ObjectType", "BusinessComponent")
        ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        ExtendedProperties.Add("NameSpace", "SMS")
        ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        ExtendedProperties.Add("CachePriority", "Medium")

    End Sub

    Public Overrides Function Clone() As DataSet

        Dim cln As StateDataSet = CType(MyBase.Clone(), StateDataSet)
        cln.InitVars()
        Return cln

    End Function

    Friend Sub InitVars()

        tableState = CType(Tables("State"), StateDataTable)
        If (tableState IsNot Nothing) Then
            tableState.InitVars()
        End If

    End Sub

    Protected Overrides Function ShouldSerializeTables() As Boolean

        Return False

    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean

        Return False

    End Function

    Private Function ShouldSerializeState() As Boolean

        Return False

    End Function


    ' When adding Columns to the State Table, be sure to add the column
    ' to the Table in the Init Class method also.


    <Serializable()> _
    Public Class StateDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        Public columnStateID As DataColumn
        Public columnStateName As DataColumn


        Friend Sub New()

            MyBase.New("State")
            InitClass()

        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)

            MyBase.New(info, context)
            InitVars()

        End Sub

        Friend Sub New(ByVal table As DataTable)

            MyBase.New(table.TableName)
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString() <> table.DataSet.Locale.ToString()) Then
                Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Prefix = table.Prefix
            MinimumCapacity = table.MinimumCapacity
            DisplayExpression = table.DisplayExpression

        End Sub


        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property StateIDColumn() As DataColumn
            Get
                Return columnStateID
            End Get
        End Property

        Public ReadOnly Property StateNameColumn() As DataColumn
            Get
                Return columnStateName
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As StateRow
            Get
                Return CType(Rows(index), StateRow)
            End Get
        End Property

        Public Event StateRowChanged As StateRowChangeEventHandler

        Public Event StateRowChanging As StateRowChangeEventHandler

        Public Event StateRowDeleted As StateRowChangeEventHandler

        Public Event StateRowDeleting As StateRowChangeEventHandler

        Public Overloads Sub AddStateRow(ByVal row As StateRow)

            Rows.Add(row)

        End Sub

        Public Overloads Function AddStateRow(ByVal stateName As String) As StateRow

            Dim rowStateRow As StateRow = CType(NewRow(), StateRow)
            rowStateRow("StateName") = stateName
            Rows.Add(rowStateRow)
            Return rowStateRow

        End Function

        Public Function FindByStateID(ByVal stateID As Integer) As StateRow

            Return CType(Rows.Find(New Object() {stateID}), StateRow)

        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator

            Return Rows.GetEnumerator()

        End Function

        Public Overrides Function Clone() As DataTable

            Dim cln As StateDataTable = CType(MyBase.Clone(), StateDataTable)
            cln.InitVars()
            Return cln

        End Function

        Friend Sub InitVars()

            columnStateID = Columns("StateID")
            columnStateName = Columns("StateName")

        End Sub

        Public Sub InitClass()

            columnStateID = New DataColumn("StateID", GetType(Integer), "", System.Data.MappingType.Element)
            columnStateID.AllowDBNull = False
            columnStateID.Caption = "State ID"
            columnStateID.Unique = True
            columnStateID.AutoIncrement = True
            columnStateID.AutoIncrementSeed = -1
            columnStateID.AutoIncrementStep = -1
            columnStateID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnStateID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnStateID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnStateID.ExtendedProperties.Add("AutoNumber", "true")
            columnStateID.ExtendedProperties.Add("IsKey", "true")
            columnStateID.ExtendedProperties.Add("ReadOnly", "false")
            columnStateID.ExtendedProperties.Add("DeklaritType", "int")
            columnStateID.ExtendedProperties.Add("Description", "State ID")
            columnStateID.ExtendedProperties.Add("Length", "5")
            columnStateID.ExtendedProperties.Add("Decimals", "0")
            columnStateID.ExtendedProperties.Add("IsDomainAttribute", "true")
            columnStateID.ExtendedProperties.Add("DomainType", "AutoIDType")
            columnStateID.ExtendedProperties.Add("AllowDBNulls", "false")
            columnStateID.ExtendedProperties.Add("IsInReader", "true")
            columnStateID.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnStateID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnStateID.ExtendedProperties.Add("Deklarit.InternalName", "StateID")
            Columns.Add(columnStateID)
            columnStateName = New DataColumn("StateName", GetType(String), "", System.Data.MappingType.Element)
            columnStateName.AllowDBNull = False
            columnStateName.Caption = "State Name"
            columnStateName.MaxLength = 50
            columnStateName.DefaultValue = System.Convert.DBNull
            columnStateName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnStateName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnStateName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnStateName.ExtendedProperties.Add("IsKey", "false")
            columnStateName.ExtendedProperties.Add("ReadOnly", "false")
            columnStateName.ExtendedProperties.Add("DeklaritType", "svchar")
            columnStateName.ExtendedProperties.Add("Description", "State Name")
            columnStateName.ExtendedProperties.Add("Length", "50")
            columnStateName.ExtendedProperties.Add("Decimals", "0")
            columnStateName.ExtendedProperties.Add("IsDomainAttribute", "true")
            columnStateName.ExtendedProperties.Add("DomainType", "NameType")
            columnStateName.ExtendedProperties.Add("AllowDBNulls", "false")
            columnStateName.ExtendedProperties.Add("IsInReader", "true")
            columnStateName.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnStateName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnStateName.ExtendedProperties.Add("Deklarit.InternalName", "StateName")
            Columns.Add(columnStateName)

            Me.PrimaryKey = New DataColumn() {columnStateID}
            ExtendedProperties.Add("ParentLvl", "")
            ExtendedProperties.Add("LevelName", "State")
            ExtendedProperties.Add("Description", "State")

            ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")


        End Sub

        Public Function NewStateRow() As StateRow

            Return CType(NewRow(), StateRow)

        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow

            Return New StateRow(builder)

        End Function

        Protected Overrides Function GetRowType() As System.Type

            Return GetType(StateRow)

        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)

            MyBase.OnRowChanged(e)
            If Not StateRowChangedEvent Is Nothing Then
                RaiseEvent StateRowChanged(Me, New StateRowChangeEvent(CType(e.Row, StateRow), e.Action))
            End If

        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)

            MyBase.OnRowChanging(e)
            If Not StateRowChangingEvent Is Nothing Then
                RaiseEvent StateRowChanging(Me, New StateRowChangeEvent(CType(e.Row, StateRow), e.Action))
            End If

        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)

            MyBase.OnRowDeleted(e)
            If Not StateRowDeletedEvent Is Nothing Then
                RaiseEvent StateRowDeleted(Me, New StateRowChangeEvent(CType(e.Row, StateRow), e.Action))
            End If

        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)

            MyBase.OnRowDeleting(e)
            If Not StateRowDeletingEvent Is Nothing Then
                RaiseEvent StateRowDeleting(Me, New StateRowChangeEvent(CType(e.Row, StateRow), e.Action))
            End If

        End Sub

        Public Sub RemoveStateRow(ByVal row As StateRow)

            Rows.Remove(row)

        End Sub

    End Class

    Public Class StateRow
        Inherits DataRow

        Public tableState As StateDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)

            MyBase.New(rb)
            tableState = CType(Table, StateDataTable)

        End Sub

        Public Property StateID() As Integer
            Get
                Return CType(Me(tableState.StateIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(tableState.StateIDColumn) = value
            End Set
        End Property

        Public Function IsStateIDNull() As Boolean

            Return IsNull(tableState.StateIDColumn)

        End Function

        Public Property StateName() As String
            Get
                Try
                    Return CType(Me(tableState.StateNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value StateName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(tableState.StateNameColumn) = value
            End Set
        End Property

        Public Function IsStateNameNull() As Boolean

            Return IsNull(tableState.StateNameColumn)

        End Function

        Public Sub SetStateNameNull()

            Me(tableState.StateNameColumn) = System.Convert.DBNull

        End Sub

    End Class

    Public Class StateRowChangeEvent
        Inherits EventArgs

        Public eventRow As StateRow
        Public eventAction As DataRowAction

        Public Sub New(ByVal row As StateRow, ByVal action As DataRowAction)

            eventRow = row
            eventAction = action

        End Sub

        Public ReadOnly Property Row() As StateRow
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property

    End Class

    Public Delegate Sub StateRowChangeEventHandler(ByVal sender As Object, ByVal e As StateRowChangeEvent)

End Class
