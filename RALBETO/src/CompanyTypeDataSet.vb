Option Strict Off
Option Explicit On 

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml
''' <summary>
''' Typed data set holding a single CompanyType table. Every way of building it leaves
''' tableCompanyType pointing at the instance stored in Tables: InitClass does this for a new set,
''' and InitVars does it after cloning, XML reading or deserialization.
''' </summary>
<Serializable(), _
 System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> Public Class CompanyTypeDataSet
	Inherits DataSet

	''' <summary>
	''' Cached reference to the table in Tables. Any code that rebuilds Tables must call InitVars
	''' afterwards, or this field keeps pointing at a table the set no longer holds.
	''' </summary>
	Public tableCompanyType As CompanyTypeDataTable

#Region " Public Properties "

    ''' <summary>
    ''' Get the CompanyTypeDataTable tableCompanyType 
    ''' </summary>
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
	Public ReadOnly Property CompanyType() As CompanyTypeDataTable
		Get
			Return tableCompanyType
		End Get
	End Property

#End Region

#Region " Constructors "

    Public Sub New()
		MyBase.New()
		InitClass()
	End Sub

    ''' <summary>
    ''' Implementation of GetSchemaSerializable for right Serialization.
    ''' </summary>
    
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' The set's own schema is written into memory, and the stream is rewound to position 0
        ' before XmlSchema.Read parses it. Without the rewind the reader would start at the end
        ' and find nothing.
        Dim ms As New System.IO.MemoryStream()
        WriteXmlSchema(New System.Xml.XmlTextWriter(ms, Nothing))
        ms.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(ms), Nothing)
    End Function

    ''' <summary>
    ''' Role the ReadXml of the data set.
    ''' </summary>
    
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset empties the set first, so reading XML replaces the current content instead of
        ' adding to it.
        Reset()

        Dim ds As New DataSet()
        ds.ReadXml(reader)

        ' The typed table is added before the merge, with a name but no columns. Merge with
        ' MissingSchemaAction.Add then fills it with the columns and rows read from the XML. The
        ' result is a CompanyTypeDataTable rather than a plain DataTable, and it is skipped when
        ' the XML has no CompanyType table.
        If Not (ds.Tables("CompanyType") Is Nothing) Then Tables.Add(New CompanyTypeDataTable(ds.Tables("CompanyType")))

        DataSetName = ds.DataSetName
        Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Locale = ds.Locale
        CaseSensitive = ds.CaseSensitive
        EnforceConstraints = ds.EnforceConstraints
        Merge(ds, False, MissingSchemaAction.Add)
        ' Rebinds the table field and its column fields to the merged content.
        InitVars()
    End Sub

    ''' <summary>
    ''' Implementation of deserialization for the right Serialization.
    ''' </summary>
    
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' The schema is stored as a string under the "XmlSchema" key. When it is absent, the set
        ' falls back to the default layout from InitClass.
        Dim schema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If Not (schema Is Nothing) Then
            Dim ds As New DataSet()
            Dim schemaReader As New System.Xml.XmlTextReader(New System.IO.StringReader(schema))
            ' With no resolver, reading the schema resolves no external references.
            schemaReader.XmlResolver = Nothing
            ds.ReadXmlSchema(schemaReader)

            ' As in ReadXmlSerializable, the typed table is added first so the merge that follows
            ' fills it rather than adding a plain table.
            If Not (ds.Tables("CompanyType") Is Nothing) Then Me.Tables.Add(New CompanyTypeDataTable(ds.Tables("CompanyType")))

            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.InitClass()
        End If
        ' Loads the serialized data into the tables that were just built.
        Me.GetSerializationData(info, context)
    End Sub

#End Region

    ''' <summary>
    ''' The data set initialisation.
    ''' </summary>
    
	Private Sub InitClass()
		DataSetName = "CompanyTypeDataSet"
		Me.Namespace = "http://www.tempuri.org/CompanyType"

		' The table's constructor builds its columns and primary key, so the set owns a complete
		' table once it is added.
		tableCompanyType = New CompanyTypeDataTable()
		Tables.Add(tableCompanyType)

        ' Metadata stored as name/value strings. The code shown here only writes these entries.
        ExtendedProperties.Add("DataAdapterName", "CompanyTypeDataAdapter")
        ExtendedProperties.Add("Deklarit.PermissionBaseId", "2042")
        ExtendedProperties.Add("DataSetName", "CompanyTypeDataSet")
        ExtendedProperties.Add("DataAdapterInterfaceName", "ICompanyTypeDataAdapter")
        ExtendedProperties.Add("ObjectName", "CompanyType")
        ExtendedProperties.Add("ObjectDescription", "CompanyType")
        ExtendedProperties.Add("ObjectType", "BusinessComponent")
        ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        ExtendedProperties.Add("NameSpace", "SMS")
        ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        ExtendedProperties.Add("CachePriority", "Medium")
        ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub

    ''' <summary>
    ''' The clone method.
    ''' </summary>
    
    Public Overrides Function Clone() As DataSet
		' The base clone copies the schema into a new instance of this type. InitVars points the
		' copy's field at its own table rather than leaving it unset.
		Dim cln As CompanyTypeDataSet = CType(MyBase.Clone(), CompanyTypeDataSet)
		cln.InitVars()
		Return cln
	End Function

    ''' <summary>
    ''' The initialisation of the variables.
    ''' </summary>
    
    Friend Sub InitVars()
		' CType of a missing table gives Nothing, so the table-level rebinding runs only when the
		' table exists.
		tableCompanyType = CType(Tables("CompanyType"), CompanyTypeDataTable)
		If Not (tableCompanyType Is Nothing) Then
			tableCompanyType.InitVars()
		End If
	End Sub

    ''' <summary>
    ''' Check whether the schema should be serialized.
    ''' </summary>
    
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False tells serializers that consult this method to skip the Tables
        ' collection.
        Return False
    End Function

    ''' <summary>
    ''' Check whether the schema should be serialized.
    ''' </summary>
    
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        ' Returning False tells serializers that consult this method to skip the Relations
        ' collection.
        Return False
    End Function

    ''' <summary>
    ''' Check whether the schema should be serialized.
    ''' </summary>
    
    Private Function ShouldSerializeCompanyType() As Boolean
        ' Returning False keeps the CompanyType property itself out of designer serialization.
        Return False
    End Function


#Region " CompanyTypeDataTable "

    ''' <summary>
    ''' Typed table of company types keyed by CompanyTypeID. It exposes its rows for enumeration and
    ''' re-raises each base row event as a typed event carrying a CompanyTypeRow.
    ''' </summary>
    <Serializable()> _
     Public Class CompanyTypeDataTable
        Inherits DataTable
        Implements IEnumerable

        ''' <summary>
        ''' The column fields are set by InitClass for a new table, or by InitVars after cloning or
        ''' deserialization. Every CompanyTypeRow property reads through them, so they must be set
        ''' before rows are used.
        ''' </summary>
        Public columnCompanyTypeID As DataColumn

        Public columnCompanyTypeDesc As DataColumn

        Public columnCompanyTypeInactive As DataColumn

        Friend Sub New()
            MyBase.New("CompanyType")
            InitClass()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from the source; columns and rows arrive later through
        ''' Merge. CaseSensitive, Locale and Namespace are copied only where the source differs from
        ''' its own data set, so otherwise they follow the owning set. The source must belong to a
        ''' data set.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)

            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by name: "en-US" against "en-US" keeps the owning set's
            ' culture.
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
        ''' The base constructor restores the columns, and InitVars rebinds the fields to them.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public ReadOnly Property CompanyTypeIDColumn() As DataColumn
            Get
                Return columnCompanyTypeID
            End Get
        End Property

        Public ReadOnly Property CompanyTypeDescColumn() As DataColumn
            Get
                Return columnCompanyTypeDesc
            End Get
        End Property

        Public ReadOnly Property CompanyTypeInactiveColumn() As DataColumn
            Get
                Return columnCompanyTypeInactive
            End Get
        End Property

        ''' <summary>
        ''' The index runs from 0 to Count - 1. The cast holds because NewRowFromBuilder creates
        ''' every row as a CompanyTypeRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As CompanyTypeRow
            Get
                Return CType(Rows(index), CompanyTypeRow)
            End Get
        End Property

        Public Event CompanyTypeRowChanged As CompanyTypeRowChangeEventHandler

        Public Event CompanyTypeRowChanging As CompanyTypeRowChangeEventHandler

        Public Event CompanyTypeRowDeleted As CompanyTypeRowChangeEventHandler

        Public Event CompanyTypeRowDeleting As CompanyTypeRowChangeEventHandler

        Public Overloads Sub AddCompanyTypeRow(ByVal row As CompanyTypeRow)
            Rows.Add(row)
        End Sub

        ''' <summary>
        ''' No ID is passed because the column numbers itself. The description must be non-null and
        ''' at most 50 characters, and the new row is returned after it has been added.
        ''' </summary>
        Public Overloads Function AddCompanyTypeRow(ByVal companyTypeDesc As String, ByVal companyTypeInactive As Boolean) As CompanyTypeRow
            Dim rowCompanyTypeRow As CompanyTypeRow = CType(NewRow(), CompanyTypeRow)
            rowCompanyTypeRow("CompanyTypeDesc") = companyTypeDesc
            rowCompanyTypeRow("CompanyTypeInactive") = companyTypeInactive
            Rows.Add(rowCompanyTypeRow)
            Return rowCompanyTypeRow
        End Function

        Public Function FindByCompanyTypeID(ByVal companyTypeID As Short) As CompanyTypeRow
            ' Find searches the primary key set in InitClass and returns Nothing when no row has
            ' that number.
            Return CType(Rows.Find(New Object() {companyTypeID}), CompanyTypeRow)
        End Function

        ''' <summary>
        ''' Enumerates rows typed as Object, and each can be cast to CompanyTypeRow.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.GetEnumerator()
        End Function

        Public Overrides Function Clone() As DataTable
            Dim cln As CompanyTypeDataTable = CType(MyBase.Clone(), CompanyTypeDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Looks up columns by name, and a name that is absent leaves its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            columnCompanyTypeID = Columns("CompanyTypeID")
            columnCompanyTypeDesc = Columns("CompanyTypeDesc")
            columnCompanyTypeInactive = Columns("CompanyTypeInactive")
        End Sub

        Public Sub InitClass()
            columnCompanyTypeID = New DataColumn("CompanyTypeID", GetType(System.Int16), "", System.Data.MappingType.Element)
            columnCompanyTypeID.AllowDBNull = False
            columnCompanyTypeID.Caption = "Company Type ID"
            columnCompanyTypeID.Unique = True
            ' With seed -1 and step -1, rows added in this table get -1, -2, -3 and so on, staying
            ' below zero.
            columnCompanyTypeID.AutoIncrement = True
            columnCompanyTypeID.AutoIncrementSeed = -1
            columnCompanyTypeID.AutoIncrementStep = -1
            columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnCompanyTypeID.ExtendedProperties.Add("AutoNumber", "true")
            columnCompanyTypeID.ExtendedProperties.Add("IsKey", "true")
            columnCompanyTypeID.ExtendedProperties.Add("ReadOnly", "false")
            columnCompanyTypeID.ExtendedProperties.Add("DeklaritType", "int")
            columnCompanyTypeID.ExtendedProperties.Add("Description", "Company Type ID")
            columnCompanyTypeID.ExtendedProperties.Add("Length", "2")
            columnCompanyTypeID.ExtendedProperties.Add("Decimals", "0")
            columnCompanyTypeID.ExtendedProperties.Add("AllowDBNulls", "false")
            columnCompanyTypeID.ExtendedProperties.Add("IsInReader", "true")
            columnCompanyTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnCompanyTypeID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeID")
            Columns.Add(columnCompanyTypeID)
            columnCompanyTypeDesc = New DataColumn("CompanyTypeDesc", GetType(System.String), "", System.Data.MappingType.Element)
            columnCompanyTypeDesc.AllowDBNull = False
            columnCompanyTypeDesc.Caption = "Company Type"
            columnCompanyTypeDesc.MaxLength = 50
            ' A DBNull default on a column that forbids nulls means every new row must be given a
            ' description before the constraint is checked.
            columnCompanyTypeDesc.DefaultValue = System.Convert.DBNull
            columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnCompanyTypeDesc.ExtendedProperties.Add("IsKey", "false")
            columnCompanyTypeDesc.ExtendedProperties.Add("ReadOnly", "false")
            columnCompanyTypeDesc.ExtendedProperties.Add("DeklaritType", "svchar")
            columnCompanyTypeDesc.ExtendedProperties.Add("Description", "Company Type")
            columnCompanyTypeDesc.ExtendedProperties.Add("Length", "50")
            columnCompanyTypeDesc.ExtendedProperties.Add("Decimals", "0")
            columnCompanyTypeDesc.ExtendedProperties.Add("AllowDBNulls", "false")
            columnCompanyTypeDesc.ExtendedProperties.Add("IsInReader", "true")
            columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeDesc")
            Columns.Add(columnCompanyTypeDesc)
            columnCompanyTypeInactive = New DataColumn("CompanyTypeInactive", GetType(System.Boolean), "", System.Data.MappingType.Element)
            columnCompanyTypeInactive.AllowDBNull = False
            columnCompanyTypeInactive.Caption = "Company Type Inactive"
            ' New rows start active unless told otherwise.
            columnCompanyTypeInactive.DefaultValue = False
            columnCompanyTypeInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            columnCompanyTypeInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            columnCompanyTypeInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            columnCompanyTypeInactive.ExtendedProperties.Add("IsKey", "false")
            columnCompanyTypeInactive.ExtendedProperties.Add("ReadOnly", "false")
            columnCompanyTypeInactive.ExtendedProperties.Add("DeklaritType", "boolean")
            columnCompanyTypeInactive.ExtendedProperties.Add("Description", "Inactive")
            columnCompanyTypeInactive.ExtendedProperties.Add("Length", "1")
            columnCompanyTypeInactive.ExtendedProperties.Add("Decimals", "0")
            columnCompanyTypeInactive.ExtendedProperties.Add("AllowDBNulls", "false")
            columnCompanyTypeInactive.ExtendedProperties.Add("IsInReader", "true")
            columnCompanyTypeInactive.ExtendedProperties.Add("Deklarit.Casing", "default")
            columnCompanyTypeInactive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            columnCompanyTypeInactive.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeInactive")
            Columns.Add(columnCompanyTypeInactive)
            ' FindByCompanyTypeID depends on this key.
            Me.PrimaryKey = New DataColumn() {columnCompanyTypeID}
            ExtendedProperties.Add("ParentLvl", "")
            ExtendedProperties.Add("LevelName", "CompanyType")
            ExtendedProperties.Add("Description", "CompanyType")
            ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub

        Public Function NewCompanyTypeRow() As CompanyTypeRow
            Return CType(Me.NewRow(), CompanyTypeRow)
        End Function

        ''' <summary>
        ''' Makes NewRow produce CompanyTypeRow objects, which Item, the row events and
        ''' NewCompanyTypeRow all cast to.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CompanyTypeRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to use when it builds typed row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CompanyTypeRow)
        End Function

        ''' <summary>
        ''' The base call runs first, so RowChanged handlers run before CompanyTypeRowChanged
        ''' handlers. The same order holds for the other three overrides.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent CompanyTypeRowChanged(Me, New CompanyTypeRowChangeEvent(CType(e.Row, CompanyTypeRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent CompanyTypeRowChanging(Me, New CompanyTypeRowChangeEvent(CType(e.Row, CompanyTypeRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent CompanyTypeRowDeleted(Me, New CompanyTypeRowChangeEvent(CType(e.Row, CompanyTypeRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent CompanyTypeRowDeleting(Me, New CompanyTypeRowChangeEvent(CType(e.Row, CompanyTypeRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table entirely instead of marking it deleted.
        ''' </summary>
        Public Sub RemoveCompanyTypeRow(ByVal row As CompanyTypeRow)
            Rows.Remove(row)
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Typed row whose properties read and write through the column fields of the table that
    ''' created it.
    ''' </summary>
    Public Class CompanyTypeRow
        Inherits DataRow

        Public tableCompanyType As CompanyTypeDataTable

        ''' <summary>
        ''' Caches the owning table so every property can reach its column fields.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            tableCompanyType = CType(Me.Table, CompanyTypeDataTable)
        End Sub

        Public Property CompanyTypeID() As Short
            Get
                ' A plain cast, because the key column forbids nulls and numbers itself.
                Return CType(Me(tableCompanyType.CompanyTypeIDColumn), System.Int16)
            End Get
            Set(ByVal Value As Short)
                Me(tableCompanyType.CompanyTypeIDColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTypeIDNull() As Boolean
            Return IsNull(tableCompanyType.CompanyTypeIDColumn)
        End Function

        Public Property CompanyTypeDesc() As String
            Get
                Try
                    ' A DBNull value makes the cast throw InvalidCastException, which is rethrown
                    ' as StrongTypingException naming the column. Call IsCompanyTypeDescNull first
                    ' to avoid it.
                    Return CType(Me(tableCompanyType.CompanyTypeDescColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(tableCompanyType.CompanyTypeDescColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTypeDescNull() As Boolean
            Return IsNull(tableCompanyType.CompanyTypeDescColumn)
        End Function

        Public Sub SetCompanyTypeDescNull()
            Me(tableCompanyType.CompanyTypeDescColumn) = System.Convert.DBNull
        End Sub

        Public Property CompanyTypeInactive() As Boolean
            Get
                Try
                    ' The same guard as CompanyTypeDesc: DBNull surfaces as StrongTypingException,
                    ' and IsCompanyTypeInactiveNull tests for it beforehand.
                    Return CType(Me(tableCompanyType.CompanyTypeInactiveColumn), System.Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTypeInactive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(tableCompanyType.CompanyTypeInactiveColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTypeInactiveNull() As Boolean
            Return IsNull(tableCompanyType.CompanyTypeInactiveColumn)
        End Function

        Public Sub SetCompanyTypeInactiveNull()
            Me(tableCompanyType.CompanyTypeInactiveColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments carrying the row and the DataRowAction from the base event. Both are also
    ''' reachable through the public fields.
    ''' </summary>
    Public Class CompanyTypeRowChangeEvent
        Inherits EventArgs

        Public eventRow As CompanyTypeRow

        Public eventAction As DataRowAction

        Public Sub New(ByVal row As CompanyTypeRow, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As CompanyTypeRow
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

    ''' <summary>
    ''' Handler signature shared by all four typed row events.
    ''' </summary>
    Public Delegate Sub CompanyTypeRowChangeEventHandler(ByVal sender As Object, ByVal e As CompanyTypeRowChangeEvent)

End Class
