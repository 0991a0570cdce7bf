Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

''' <summary>
''' A typed DataSet holding a single CreditReason table; the cached tableCreditReason field is
''' rebuilt by InitClass for a fresh set, or found again by InitVars after cloning or deserializing.
''' </summary>
<Serializable(), System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class CreditReasonDataSet
  Inherits DataSet

  ''' <summary>
  ''' Holds a cached reference to the CreditReason table in Tables; it must be refreshed by InitVars
  ''' whenever Tables is rebuilt, or it points at a stale table.
  ''' </summary>
  Public tableCreditReason As CreditReasonDataTable

  <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public ReadOnly Property CreditReason() As CreditReasonDataTable
    Get
      Return Me.tableCreditReason
    End Get
  End Property

  Public Sub New()
    MyBase.New()
    InitClass()
  End Sub

  Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
    Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
    ' The schema is written into memory and the stream is rewound to 0, so XmlSchema.Read parses
    ' it from the beginning.
    WriteXmlSchema(New XmlTextWriter(stream, Nothing))
    stream.Position = 0
    Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
  End Function

  ''' <summary>
  ''' Rebuilds the set from XML. Reset empties it, the XML is read into a plain DataSet, and an
  ''' empty typed table is added only if the XML holds a CreditReason table. Merge with
  ''' MissingSchemaAction.Add then brings in the columns and rows, and InitVars rebinds the cached
  ''' fields. If the XML has no CreditReason table, tableCreditReason ends up Nothing.
  ''' </summary>
  Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
    Reset()
    Dim ds As DataSet = New DataSet()
    ds.ReadXml(reader)
    If ds.Tables("CreditReason") IsNot Nothing Then
      Tables.Add(New CreditReasonDataTable(ds.Tables("CreditReason")))
    End If
    Me.DataSetName = ds.DataSetName
    Me.Prefix = ds.Prefix
    Me.Namespace = ds.Namespace
    Me.Locale = ds.Locale
    Me.CaseSensitive = ds.CaseSensitive
    Me.EnforceConstraints = ds.EnforceConstraints
    Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
    InitVars()
  End Sub

  ''' <summary>
  ''' This is the deserialization constructor. When a schema string was stored, the typed table is
  ''' rebuilt from that schema alone, in the same way as ReadXmlSerializable. Otherwise InitClass
  ''' creates the default schema. GetSerializationData then loads the serialized data into whichever
  ''' structure was built.
  ''' </summary>
  Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
    Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
    If (strSchema IsNot Nothing) Then
      Dim ds As DataSet = New DataSet()
      ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
      If ds.Tables("CreditReason") IsNot Nothing Then
        Tables.Add(New CreditReasonDataTable(ds.Tables("CreditReason")))
      End If
      Me.DataSetName = ds.DataSetName
      Me.Prefix = ds.Prefix
      Me.Namespace = ds.Namespace
      Me.Locale = ds.Locale
      Me.CaseSensitive = ds.CaseSensitive
      Me.EnforceConstraints = ds.EnforceConstraints
      Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
      InitVars()
    Else
      InitClass()
    End If
    GetSerializationData(info, context)
  End Sub

  ''' <summary>
  ''' Builds the default structure: one typed table, plus metadata strings stored as extended
  ''' properties on the set.
  ''' </summary>
  Private Sub InitClass()
    Me.DataSetName = "CreditReasonDataSet"
    Me.Namespace = "http://www.tempuri.org/CreditReason"
    Me.tableCreditReason = New CreditReasonDataTable()
    Me.Tables.Add(Me.tableCreditReason)
    Me.ExtendedProperties.Add("DataAdapterName", "CreditReasonDataAdapter")
    Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2104")
    Me.ExtendedProperties.Add("DataSetName", "CreditReasonDataSet")
    Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ICreditReasonDataAdapter")
    Me.ExtendedProperties.Add("ObjectName", "CreditReason")
    Me.ExtendedProperties.Add("ObjectDescription", "CreditReason")
    Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
    Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
    Me.ExtendedProperties.Add("NameSpace", "SMS")
    Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
    Me.ExtendedProperties.Add("CachePriority", "Medium")
  End Sub

  ''' <summary>
  ''' The base Clone copies the schema into a new set, but the copy's cached fields are not yet
  ''' bound; InitVars points them at the copy's own table.
  ''' </summary>
  Public Overrides Function Clone() As DataSet
    Dim cln As CreditReasonDataSet = CType(MyBase.Clone, CreditReasonDataSet)
    cln.InitVars()
    Return cln
  End Function

  ''' <summary>
  ''' Finds the table by name, so the field is Nothing if no CreditReason table exists, and the
  ''' column fields are rebound only when it does.
  ''' </summary>
  Friend Sub InitVars()
    Me.tableCreditReason = CType(Me.Tables("CreditReason"), CreditReasonDataTable)
    If Me.tableCreditReason IsNot Nothing Then
      Me.tableCreditReason.InitVars()
    End If
  End Sub

  ''' <summary>
  ''' Returning False for Tables, Relations and CreditReason tells DataSet serialization and the
  ''' designer not to persist these collections directly.
  ''' </summary>
  Protected Overrides Function ShouldSerializeTables() As Boolean
    Return False
  End Function

  Protected Overrides Function ShouldSerializeRelations() As Boolean
    Return False
  End Function

  Private Function ShouldSerializeCreditReason() As Boolean
    Return False
  End Function

  ''' <summary>
  ''' A typed table whose rows are CreditReasonRow objects; enumerating it walks Rows in collection
  ''' order.
  ''' </summary>
  <Serializable()> Public Class CreditReasonDataTable
    Inherits DataTable
    Implements System.Collections.IEnumerable

    Public columnCreditReasonID As DataColumn
    Public columnCreditReasonDescription As DataColumn
    Public columnCreditReasonActive As DataColumn

    Friend Sub New()
      MyBase.New("CreditReason")
      InitClass()
    End Sub

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
      MyBase.New(info, context)
      InitVars()
    End Sub

    ''' <summary>
    ''' Copies table-level settings from a table read out of another DataSet. CaseSensitive, Locale
    ''' and Namespace are set only when they differ from that table's DataSet, so matching values
    ''' stay inherited. The source table must belong to a DataSet. No columns are copied here; the
    ''' later Merge supplies them.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
      MyBase.New(table.TableName)
      If table.CaseSensitive <> table.DataSet.CaseSensitive Then
        Me.CaseSensitive = table.CaseSensitive
      End If
      If table.Locale.ToString() <> table.DataSet.Locale.ToString() Then
        Me.Locale = table.Locale
      End If
      If table.Namespace <> table.DataSet.Namespace Then
        Me.Namespace = table.Namespace
      End If
      Me.Prefix = table.Prefix
      Me.MinimumCapacity = table.MinimumCapacity
      Me.DisplayExpression = table.DisplayExpression
    End Sub


    Public ReadOnly Property Count() As Integer
      Get
        Return Me.Rows.Count
      End Get
    End Property

    Public ReadOnly Property CreditReasonIDColumn() As DataColumn
      Get
        Return Me.columnCreditReasonID
      End Get
    End Property

    Public ReadOnly Property CreditReasonDescriptionColumn() As DataColumn
      Get
        Return Me.columnCreditReasonDescription
      End Get
    End Property

    Public ReadOnly Property CreditReasonActiveColumn() As DataColumn
      Get
        Return Me.columnCreditReasonActive
      End Get
    End Property

    ''' <summary>
    ''' An index outside 0 to Count - 1 throws from Rows.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal index As Integer) As CreditReasonRow
      Get
        Return CType(Me.Rows(index), CreditReasonRow)
      End Get
    End Property

    Public Event CreditReasonRowChanged As CreditReasonRowChangeEventHandler
    Public Event CreditReasonRowChanging As CreditReasonRowChangeEventHandler
    Public Event CreditReasonRowDeleted As CreditReasonRowChangeEventHandler
    Public Event CreditReasonRowDeleting As CreditReasonRowChangeEventHandler

    ''' <summary>
    ''' The row must come from this table, for example from NewCreditReasonRow, and must have its
    ''' non-null columns filled before it is added.
    ''' </summary>
    Public Overloads Sub AddCreditReasonRow(ByVal row As CreditReasonRow)
      Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' The ID is not set here; AutoIncrement assigns it. With a seed of -1 and a step of -1, the
    ''' first row added to an empty table gets -1, the next -2, and so on, so local keys are
    ''' negative.
    ''' </summary>
    Public Overloads Function AddCreditReasonRow(ByVal creditReasonDescription As String, ByVal creditReasonActive As Boolean) As CreditReasonRow
      Dim rowCreditReasonRow As CreditReasonRow = CType(Me.NewRow(), CreditReasonRow)
      rowCreditReasonRow("CreditReasonDescription") = creditReasonDescription
      rowCreditReasonRow("CreditReasonActive") = creditReasonActive
      Me.Rows.Add(rowCreditReasonRow)
      Return rowCreditReasonRow
    End Function

    ''' <summary>
    ''' Rows.Find searches on PrimaryKey, which InitClass sets to the ID column. It returns Nothing
    ''' when no row has that ID.
    ''' </summary>
    Public Function FindByCreditReasonID(ByVal creditReasonID As Integer) As CreditReasonRow
      Return CType(Me.Rows.Find(New Object() {creditReasonID}), CreditReasonRow)
    End Function

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
      Return Me.Rows.GetEnumerator()
    End Function

    Public Overrides Function Clone() As DataTable
      Dim cln As CreditReasonDataTable = CType(MyBase.Clone, CreditReasonDataTable)
      cln.InitVars()
      Return cln
    End Function

    ''' <summary>
    ''' Looks up the columns by name after cloning or deserializing; a missing column leaves its
    ''' field Nothing.
    ''' </summary>
    Friend Sub InitVars()
      Me.columnCreditReasonID = Columns("CreditReasonID")
      Me.columnCreditReasonDescription = Columns("CreditReasonDescription")
      Me.columnCreditReasonActive = Columns("CreditReasonActive")
    End Sub

    ''' <summary>
    ''' All three columns reject DBNull, and Description and Active default to DBNull. A new row
    ''' therefore has to set both before Rows.Add, or the add fails with a null-constraint error.
    ''' </summary>
    Public Sub InitClass()
      Me.columnCreditReasonID = New DataColumn("CreditReasonID", GetType(System.Int32), "", System.Data.MappingType.Element)
      Me.columnCreditReasonID.AllowDBNull = False
      Me.columnCreditReasonID.Caption = "Credit Reason ID"
      Me.columnCreditReasonID.Unique = True
      Me.columnCreditReasonID.AutoIncrement = True
      Me.columnCreditReasonID.AutoIncrementSeed = -1
      Me.columnCreditReasonID.AutoIncrementStep = -1
      Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnCreditReasonID.ExtendedProperties.Add("AutoNumber", "true")
      Me.columnCreditReasonID.ExtendedProperties.Add("IsKey", "true")
      Me.columnCreditReasonID.ExtendedProperties.Add("ReadOnly", "false")
      Me.columnCreditReasonID.ExtendedProperties.Add("DeklaritType", "int")
      Me.columnCreditReasonID.ExtendedProperties.Add("Description", "ID")
      Me.columnCreditReasonID.ExtendedProperties.Add("Length", "5")
      Me.columnCreditReasonID.ExtendedProperties.Add("Decimals", "0")
      Me.columnCreditReasonID.ExtendedProperties.Add("IsDomainAttribute", "true")
      Me.columnCreditReasonID.ExtendedProperties.Add("DomainType", "AutoIDType")
      Me.columnCreditReasonID.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnCreditReasonID.ExtendedProperties.Add("IsInReader", "true")
      Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnCreditReasonID.ExtendedProperties.Add("Deklarit.InternalName", "CreditReasonID")
      Me.Columns.Add(Me.columnCreditReasonID)
      Me.columnCreditReasonDescription = New DataColumn("CreditReasonDescription", GetType(System.String), "", System.Data.MappingType.Element)
      Me.columnCreditReasonDescription.AllowDBNull = False
      Me.columnCreditReasonDescription.Caption = "Credit Reason Description"
      ' Longer descriptions are refused when assigned, because DataColumn enforces MaxLength on
      ' strings.
      Me.columnCreditReasonDescription.MaxLength = 50
      Me.columnCreditReasonDescription.DefaultValue = Convert.DBNull
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("IsKey", "false")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("ReadOnly", "false")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("DeklaritType", "svchar")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Description", "Description")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Length", "50")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Decimals", "0")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("IsInReader", "true")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnCreditReasonDescription.ExtendedProperties.Add("Deklarit.InternalName", "CreditReasonDescription")
      Me.Columns.Add(Me.columnCreditReasonDescription)
      Me.columnCreditReasonActive = New DataColumn("CreditReasonActive", GetType(System.Boolean), "", System.Data.MappingType.Element)
      Me.columnCreditReasonActive.AllowDBNull = False
      Me.columnCreditReasonActive.Caption = "Credit Reason Active"
      Me.columnCreditReasonActive.DefaultValue = Convert.DBNull
      Me.columnCreditReasonActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnCreditReasonActive.ExtendedProperties.Add("IsKey", "false")
      Me.columnCreditReasonActive.ExtendedProperties.Add("ReadOnly", "false")
      Me.columnCreditReasonActive.ExtendedProperties.Add("DeklaritType", "boolean")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Description", "Active")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Length", "1")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Decimals", "0")
      Me.columnCreditReasonActive.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnCreditReasonActive.ExtendedProperties.Add("IsInReader", "true")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnCreditReasonActive.ExtendedProperties.Add("Deklarit.InternalName", "CreditReasonActive")
      Me.Columns.Add(Me.columnCreditReasonActive)
      ' The single-column primary key is what FindByCreditReasonID and Rows.Find depend on.
      Me.PrimaryKey = New DataColumn() {Me.columnCreditReasonID}
      Me.ExtendedProperties.Add("ParentLvl", "")
      Me.ExtendedProperties.Add("LevelName", "CreditReason")
      Me.ExtendedProperties.Add("Description", "CreditReason")
      Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
    End Sub

    Public Function NewCreditReasonRow() As CreditReasonRow
      Return CType(Me.NewRow(), CreditReasonRow)
    End Function

    ''' <summary>
    ''' Overriding these two makes NewRow produce CreditReasonRow instances, so the casts in
    ''' AddCreditReasonRow, NewCreditReasonRow and Item succeed.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
      Return New CreditReasonRow(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
      Return GetType(CreditReasonRow)
    End Function

    ''' <summary>
    ''' The base handler runs first, then the typed event is raised only when it has handlers.
    ''' CreditReasonRowChangedEvent is the hidden field that Visual Basic creates for the event. The
    ''' other three overrides follow the same pattern.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
      If (Me.CreditReasonRowChangedEvent IsNot Nothing) Then
        RaiseEvent CreditReasonRowChanged(Me, New CreditReasonRowChangeEvent(CType(e.Row, CreditReasonRow), e.Action))
      End If
    End Sub

    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanging(e)
      If (Me.CreditReasonRowChangingEvent IsNot Nothing) Then
        RaiseEvent CreditReasonRowChanging(Me, New CreditReasonRowChangeEvent(CType(e.Row, CreditReasonRow), e.Action))
      End If
    End Sub

    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleted(e)
      If (Me.CreditReasonRowDeletedEvent IsNot Nothing) Then
        RaiseEvent CreditReasonRowDeleted(Me, New CreditReasonRowChangeEvent(CType(e.Row, CreditReasonRow), e.Action))
      End If
    End Sub

    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleting(e)
      If (Me.CreditReasonRowDeletingEvent IsNot Nothing) Then
        RaiseEvent CreditReasonRowDeleting(Me, New CreditReasonRowChangeEvent(CType(e.Row, CreditReasonRow), e.Action))
      End If
    End Sub

    ''' <summary>
    ''' Rows.Remove takes the row out of the collection entirely, rather than marking it Deleted, so
    ''' no deletion remains to be recorded.
    ''' </summary>
    Public Sub RemoveCreditReasonRow(ByVal row As CreditReasonRow)
      Me.Rows.Remove(row)
    End Sub

  End Class

  Public Class CreditReasonRow
    Inherits DataRow

    ''' <summary>
    ''' Set once in the constructor from the owning table, which the properties below use to reach
    ''' their columns.
    ''' </summary>
    Public tableCreditReason As CreditReasonDataTable

    Friend Sub New(ByVal rb As DataRowBuilder)
      MyBase.New(rb)
      Me.tableCreditReason = CType(Me.Table, CreditReasonDataTable)
    End Sub

    ''' <summary>
    ''' Unlike the other getters, this one does not wrap the cast; a DBNull ID raises
    ''' InvalidCastException directly.
    ''' </summary>
    Public Property CreditReasonID() As Integer
      Get
        Return CType(Me(Me.tableCreditReason.CreditReasonIDColumn), Integer)
      End Get
      Set(ByVal Value As Integer)
        Me(Me.tableCreditReason.CreditReasonIDColumn) = Value
      End Set
    End Property

    Public Function IsCreditReasonIDNull() As Boolean
      Return Me.IsNull(Me.tableCreditReason.CreditReasonIDColumn)
    End Function

    ''' <summary>
    ''' Reading a DBNull value fails the cast, which is rethrown as StrongTypingException. Check
    ''' IsCreditReasonDescriptionNull first when the value may be missing.
    ''' </summary>
    Public Property CreditReasonDescription() As String
      Get
        Try
          Return CType(Me(Me.tableCreditReason.CreditReasonDescriptionColumn), String)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value CreditReasonDescription because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As String)
        Me(Me.tableCreditReason.CreditReasonDescriptionColumn) = Value
      End Set
    End Property

    Public Function IsCreditReasonDescriptionNull() As Boolean
      Return Me.IsNull(Me.tableCreditReason.CreditReasonDescriptionColumn)
    End Function

    ''' <summary>
    ''' Writes DBNull into the column; IsCreditReasonDescriptionNull then returns True and the
    ''' getter throws.
    ''' </summary>
    Public Sub SetCreditReasonDescriptionNull()
      Me(Me.tableCreditReason.CreditReasonDescriptionColumn) = Convert.DBNull
    End Sub

    ''' <summary>
    ''' Follows the same DBNull rules as the description: the getter throws StrongTypingException,
    ''' and IsCreditReasonActiveNull tests for the value first.
    ''' </summary>
    Public Property CreditReasonActive() As Boolean
      Get
        Try
          Return CType(Me(Me.tableCreditReason.CreditReasonActiveColumn), Boolean)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value CreditReasonActive because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Boolean)
        Me(Me.tableCreditReason.CreditReasonActiveColumn) = Value
      End Set
    End Property

    Public Function IsCreditReasonActiveNull() As Boolean
      Return Me.IsNull(Me.tableCreditReason.CreditReasonActiveColumn)
    End Function

    Public Sub SetCreditReasonActiveNull()
      Me(Me.tableCreditReason.CreditReasonActiveColumn) = Convert.DBNull
    End Sub

  End Class

  ''' <summary>
  ''' Carries the typed row and the DataRowAction from the base row events to handlers of the four
  ''' typed events.
  ''' </summary>
  Public Class CreditReasonRowChangeEvent
    Inherits EventArgs

    Public eventRow As CreditReasonRow
    Public eventAction As DataRowAction

    Public Sub New(ByVal row As CreditReasonRow, ByVal action As DataRowAction)
      MyBase.New()
      Me.eventRow = row
      Me.eventAction = action
    End Sub

    Public ReadOnly Property Row() As CreditReasonRow
      Get
        Return Me.eventRow
      End Get
    End Property

    Public ReadOnly Property Action() As DataRowAction
      Get
        Return Me.eventAction
      End Get
    End Property

  End Class

  ''' <summary>
  ''' This is the signature shared by the Changed, Changing, Deleted and Deleting events of
  ''' CreditReasonDataTable.
  ''' </summary>
  Public Delegate Sub CreditReasonRowChangeEventHandler(ByVal sender As Object, ByVal e As CreditReasonRowChangeEvent)

End Class
