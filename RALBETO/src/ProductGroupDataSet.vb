Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

''' <summary>
''' Typed DataSet holding one ProductGroup table. Code reaches the table through the
''' tableProductGroup field, and every path that creates or rebuilds the tables (constructors, XML
''' read, Clone) must end with InitClass or InitVars so that field and the table's column fields
''' point at the current objects.
''' </summary>
<Serializable(), System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class ProductGroupDataSet
    Inherits DataSet

    Public tableProductGroup As ProductGroupDataTable

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ProductGroup() As ProductGroupDataTable
        Get
            Return tableProductGroup
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    ''' <summary>
    ''' Writes the dataset's schema into a memory stream, rewinds it to position 0 so the read
    ''' starts at the beginning, and parses the bytes back as an XmlSchema.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream
        WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Rebuilds the dataset from XML. Reset clears the existing tables, the XML is read into a
    ''' plain DataSet, and an empty typed table shell named ProductGroup is added. Merge then
    ''' supplies its columns and rows, and InitVars rebinds the fields.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        Reset()
        Dim ds As New DataSet
        ds.ReadXml(reader)
        ' Without this typed shell, Merge would add a plain DataTable under the same name and the
        ' cast in InitVars would fail.
        If ds.Tables("ProductGroup") IsNot Nothing Then
            Tables.Add(New ProductGroupDataTable(ds.Tables("ProductGroup")))
        End If
        DataSetName = ds.DataSetName
        Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Locale = ds.Locale
        CaseSensitive = ds.CaseSensitive
        EnforceConstraints = ds.EnforceConstraints
        ' MissingSchemaAction.Add lets the merge create the columns the typed shell lacks, which
        ' the shell constructor never defines itself.
        Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Must follow Merge, since only then do the table and its columns exist to be bound.
        InitVars()
    End Sub

    ''' <summary>
    ''' Deserialization constructor. When the stream carries an XmlSchema string, the typed table is
    ''' rebuilt from that schema the same way ReadXmlSerializable does it. Otherwise InitClass
    ''' creates the default schema. In both cases GetSerializationData then loads the serialized
    ''' content into the tables.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        Dim schema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If schema IsNot Nothing Then
            Dim ds As New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(schema)))
            If (ds.Tables("ProductGroup") IsNot Nothing) Then
                Tables.Add(New ProductGroupDataTable(ds.Tables("ProductGroup")))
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

    ''' <summary>
    ''' Sets up the default schema: dataset name and namespace, one new ProductGroupDataTable (whose
    ''' own constructor defines the columns), and the metadata in ExtendedProperties.
    ''' </summary>
    Private Sub InitClass()
        DataSetName = "ProductGroupDataSet"
        Me.Namespace = "http://www.tempuri.org/ProductGroup"
        tableProductGroup = New ProductGroupDataTable()
        Tables.Add(tableProductGroup)
        'We will store an attribute value of data adapter name. This is used by AppDataModule in order to identify action statements 
        Me.ExtendedProperties.Add("DataAdapterName", "ProductGroupDataAdapter")
        ' The remaining entries are plain string metadata attached to the dataset; nothing in this
        ' file reads them back.
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "1029")
        Me.ExtendedProperties.Add("DataSetName", "ProductGroupDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IProductGroupDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "ProductGroup")
        Me.ExtendedProperties.Add("ObjectDescription", "ProductGroup")
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub

    ''' <summary>
    ''' The base copy holds its own ProductGroup table, so InitVars points the clone's field at that
    ''' table instead of leaving it unset.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As ProductGroupDataSet = CType(MyBase.Clone, ProductGroupDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Looks the table up by the name "ProductGroup". If no such table exists, the field becomes
    ''' Nothing and column binding is skipped.
    ''' </summary>
    Friend Sub InitVars()
        tableProductGroup = CType(Tables("ProductGroup"), ProductGroupDataTable)
        If (tableProductGroup IsNot Nothing) Then
            tableProductGroup.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False here and in the two functions below tells designer serialization not to
    ''' write out the Tables, Relations or ProductGroup content.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    Private Function ShouldSerializeProductGroup() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Signature shared by the four typed row events of ProductGroupDataTable.
    ''' </summary>
    Public Delegate Sub ProductGroupRowChangeEventHandler(ByVal sender As Object, ByVal e As ProductGroupRowChangeEvent)

    ''' <summary>
    ''' Typed table for ProductGroup rows. It exposes its three columns through public fields and
    ''' properties, creates ProductGroupRow objects instead of plain DataRows, and re-raises the
    ''' base row events with typed arguments.
    ''' </summary>
    <Serializable()> _
    Public Class ProductGroupDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Bound either by InitClass when the table is built or by InitVars when it is rebuilt. A
        ''' column missing at InitVars time leaves its field Nothing.
        ''' </summary>
        Public columnProductGroupID As DataColumn
        Public columnProductGroupDescription As DataColumn
        Public columnProductGroupActive As DataColumn

        ''' <summary>
        ''' Creates the table with its full column set and primary key.
        ''' </summary>
        Friend Sub New()
            MyBase.New("ProductGroup")
            InitClass()
        End Sub

        ''' <summary>
        ''' The base constructor restores columns and rows from the stream, and InitVars then binds
        ''' the column fields to them.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Creates an empty shell that copies only table-level settings from an existing table; the
        ''' columns come later from Merge. CaseSensitive, Locale and Namespace are copied only when
        ''' they differ from the source's dataset, so otherwise the values are inherited. The source
        ''' table must belong to a DataSet, because table.DataSet is read directly.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their string names, so two locale objects for the same
            ' culture count as equal.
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

        ''' <summary>
        ''' Same value as Rows.Count, including rows whose RowState is Deleted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public ReadOnly Property ProductGroupIDColumn() As DataColumn
            Get
                Return Me.columnProductGroupID
            End Get
        End Property

        Public ReadOnly Property ProductGroupDescriptionColumn() As DataColumn
            Get
                Return Me.columnProductGroupDescription
            End Get
        End Property

        Public ReadOnly Property ProductGroupActiveColumn() As DataColumn
            Get
                Return Me.columnProductGroupActive
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at that position; an index outside 0 to Count-1 throws from Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As ProductGroupRow
            Get
                Return CType(Me.Rows(index), ProductGroupRow)
            End Get
        End Property

        ''' <summary>
        ''' The four typed events below fire after the matching base DataTable events, with the same
        ''' row and action.
        ''' </summary>
        Public Event ProductGroupRowChanged As ProductGroupRowChangeEventHandler

        Public Event ProductGroupRowChanging As ProductGroupRowChangeEventHandler

        Public Event ProductGroupRowDeleted As ProductGroupRowChangeEventHandler

        Public Event ProductGroupRowDeleting As ProductGroupRowChangeEventHandler

        ''' <summary>
        ''' The row must come from this table's NewProductGroupRow or NewRow and must not already be
        ''' attached.
        ''' </summary>
        Public Overloads Sub AddProductGroupRow(ByVal row As ProductGroupRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Leaves ProductGroupID to the auto-increment set in InitClass. On a new table, the first
        ''' call gets ID -1 and the second gets -2.
        ''' </summary>
        Public Overloads Function AddProductGroupRow(ByVal productGroupDescription As String, ByVal productGroupActive As Boolean) As ProductGroupRow
            Dim rowProductGroupRow As ProductGroupRow = CType(Me.NewRow, ProductGroupRow)
            rowProductGroupRow("ProductGroupDescription") = productGroupDescription
            rowProductGroupRow("ProductGroupActive") = productGroupActive
            Me.Rows.Add(rowProductGroupRow)
            Return rowProductGroupRow
        End Function

        ''' <summary>
        ''' Searches on the primary key declared in InitClass and returns Nothing when no row has
        ''' that ID.
        ''' </summary>
        Public Function FindByProductGroupID(ByVal productGroupID As Integer) As ProductGroupRow
            Return CType(Me.Rows.Find(New Object() {productGroupID}), ProductGroupRow)
        End Function

        ''' <summary>
        ''' Lets For Each loop over the table itself; each item is a ProductGroupRow because
        ''' NewRowFromBuilder creates every row.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' The base copy contains schema only, without rows, so InitVars binds the copy's column
        ''' fields to its own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As ProductGroupDataTable = CType(MyBase.Clone, ProductGroupDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Binds the column fields by name. Needed whenever columns were created outside InitClass,
        ''' such as after deserialization, Merge or Clone.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnProductGroupID = Me.Columns("ProductGroupID")
            Me.columnProductGroupDescription = Me.Columns("ProductGroupDescription")
            Me.columnProductGroupActive = Me.Columns("ProductGroupActive")
        End Sub

        ''' <summary>
        ''' Defines the three non-nullable columns in order (ID, description, active flag), sets
        ''' ProductGroupID as the primary key, and attaches designer metadata as ExtendedProperties.
        ''' </summary>
        Public Sub InitClass()
            Me.columnProductGroupID = New DataColumn("ProductGroupID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnProductGroupID.AllowDBNull = False
            Me.columnProductGroupID.Caption = "Product Group ID"
            Me.columnProductGroupID.Unique = True
            ' With seed -1 and step -1, rows added locally are numbered -1, -2, -3 and so on,
            ' counting down from the seed.
            Me.columnProductGroupID.AutoIncrement = True
            Me.columnProductGroupID.AutoIncrementSeed = -1
            Me.columnProductGroupID.AutoIncrementStep = -1
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("IsKey", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnProductGroupID.ExtendedProperties.Add("Description", "ID")
            Me.columnProductGroupID.ExtendedProperties.Add("Length", "5")
            Me.columnProductGroupID.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductGroupID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnProductGroupID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductGroupID.ExtendedProperties.Add("Deklarit.InternalName", "ProductGroupID")
            Me.Columns.Add(Me.columnProductGroupID)
            ' MaxLength 200 rejects longer strings when the value is assigned to the row.
            Me.columnProductGroupDescription = New DataColumn("ProductGroupDescription", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnProductGroupDescription.AllowDBNull = False
            Me.columnProductGroupDescription.Caption = "Product Group Description"
            Me.columnProductGroupDescription.MaxLength = 200
            ' The default is DBNull while AllowDBNull is False. A new row must therefore get a
            ' description (and, below, an active flag) before it is added to Rows, or the add
            ' fails the non-null check.
            Me.columnProductGroupDescription.DefaultValue = System.Convert.DBNull
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Description", "Description")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Length", "200")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductGroupDescription.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductGroupDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductGroupDescription")
            Me.Columns.Add(Me.columnProductGroupDescription)
            Me.columnProductGroupActive = New DataColumn("ProductGroupActive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            Me.columnProductGroupActive.AllowDBNull = False
            Me.columnProductGroupActive.Caption = "Product Group Active"
            Me.columnProductGroupActive.DefaultValue = System.Convert.DBNull
            Me.columnProductGroupActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnProductGroupActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnProductGroupActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnProductGroupActive.ExtendedProperties.Add("IsKey", "false")
            Me.columnProductGroupActive.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnProductGroupActive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnProductGroupActive.ExtendedProperties.Add("Description", "Active")
            Me.columnProductGroupActive.ExtendedProperties.Add("Length", "1")
            Me.columnProductGroupActive.ExtendedProperties.Add("Decimals", "0")
            Me.columnProductGroupActive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnProductGroupActive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnProductGroupActive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnProductGroupActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnProductGroupActive.ExtendedProperties.Add("Deklarit.InternalName", "ProductGroupActive")
            Me.Columns.Add(Me.columnProductGroupActive)
            ' This key is what makes FindByProductGroupID and Rows.Find work on this table.
            Me.PrimaryKey = New DataColumn() {Me.columnProductGroupID}
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "ProductGroup")
            Me.ExtendedProperties.Add("Description", "ProductGroup")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub

        ''' <summary>
        ''' The CType succeeds because NewRow calls NewRowFromBuilder, which creates a
        ''' ProductGroupRow.
        ''' </summary>
        Public Function NewProductGroupRow() As ProductGroupRow
            Return CType(Me.NewRow, ProductGroupRow)
        End Function

        ''' <summary>
        ''' Called by NewRow and during loading, so every row in this table is a ProductGroupRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ProductGroupRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row class it holds.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(ProductGroupRow)
        End Function

        ''' <summary>
        ''' Calling the base first keeps the standard RowChanged event in place, and the typed event
        ''' follows with the row cast to ProductGroupRow.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ProductGroupRowChanged(Me, New ProductGroupRowChangeEvent(CType(e.Row, ProductGroupRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ProductGroupRowChanging(Me, New ProductGroupRowChangeEvent(CType(e.Row, ProductGroupRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ProductGroupRowDeleted(Me, New ProductGroupRowChangeEvent(CType(e.Row, ProductGroupRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ProductGroupRowDeleting(Me, New ProductGroupRowChangeEvent(CType(e.Row, ProductGroupRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once, instead of marking it Deleted
        ''' for a later update.
        ''' </summary>
        Public Sub RemoveProductGroupRow(ByVal row As ProductGroupRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    ''' <summary>
    ''' Typed row whose properties read and write the three columns through the column objects of
    ''' the table it belongs to.
    ''' </summary>
    Public Class ProductGroupRow
        Inherits DataRow

        ''' <summary>
        ''' Captured once when the row is built, so each accessor reaches its column without a name
        ''' lookup.
        ''' </summary>
        Public tableProductGroup As ProductGroupDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableProductGroup = CType(Me.Table, ProductGroupDataTable)
        End Sub

        ''' <summary>
        ''' Unlike the other two properties, this getter does not catch InvalidCastException, so a
        ''' DBNull ID throws that exception directly.
        ''' </summary>
        Public Property ProductGroupID() As Integer
            Get
                Return CType(Me(Me.tableProductGroup.ProductGroupIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableProductGroup.ProductGroupIDColumn) = Value
            End Set
        End Property

        Public Function IsProductGroupIDNull() As Boolean
            Return Me.IsNull(Me.tableProductGroup.ProductGroupIDColumn)
        End Function

        ''' <summary>
        ''' Reading a DBNull value makes the cast throw InvalidCastException, which is rethrown as
        ''' StrongTypingException with the original as the inner exception. Call
        ''' IsProductGroupDescriptionNull first to avoid it.
        ''' </summary>
        Public Property ProductGroupDescription() As String
            Get
                Try
                    Return CType(Me(Me.tableProductGroup.ProductGroupDescriptionColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductGroupDescription because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableProductGroup.ProductGroupDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsProductGroupDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableProductGroup.ProductGroupDescriptionColumn)
        End Function

        ''' <summary>
        ''' Setting DBNull here is rejected by the column's AllowDBNull False while the row is
        ''' attached to the table.
        ''' </summary>
        Public Sub SetProductGroupDescriptionNull()
            Me(Me.tableProductGroup.ProductGroupDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Follows the same DBNull rule as ProductGroupDescription: check IsProductGroupActiveNull
        ''' before reading.
        ''' </summary>
        Public Property ProductGroupActive() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableProductGroup.ProductGroupActiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value ProductGroupActive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableProductGroup.ProductGroupActiveColumn) = Value
            End Set
        End Property

        Public Function IsProductGroupActiveNull() As Boolean
            Return Me.IsNull(Me.tableProductGroup.ProductGroupActiveColumn)
        End Function

        Public Sub SetProductGroupActiveNull()
            Me(Me.tableProductGroup.ProductGroupActiveColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Argument for the typed row events; it carries the affected row and the DataRowAction
    ''' reported by the base event.
    ''' </summary>
    Public Class ProductGroupRowChangeEvent
        Inherits EventArgs

        Public eventRow As ProductGroupRow
        Public eventAction As DataRowAction

        Public Sub New(ByVal row As ProductGroupRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ProductGroupRow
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
End Class
