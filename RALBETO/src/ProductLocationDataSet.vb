Option Strict Off
Option Explicit On 

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom

''' <summary>
''' Typed data set holding a single ProductLocation table. The constructors build or rebuild that
''' table, and InitVars re-points the typed fields whenever the table set is replaced by XML
''' loading, deserialization or cloning.
''' </summary>
<Serializable(), DesignerAttribute("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class ProductLocationDataSet 
    Inherits DataSet

	Public tableProductLocation As ProductLocationDataTable

	'----------------------------------------------
	'----- The default property for the dataset
	'----------------------------------------------
	<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
	Public ReadOnly Property ProductLocation() As ProductLocationDataSet.ProductLocationDataTable
		Get 
			' Returns the cached field, so after any operation that swaps the Tables collection it
			' is correct only once InitVars has run.
			Return tableProductLocation
		End Get
	End Property

	'----------------------------------------------------------------
	'----- The initializer for the typed dataset when first created
	'----------------------------------------------------------------
    Public Sub New()
		MyBase.New()
		' A new instance always gets its schema from InitClass; the deserialization constructor
		' takes another path when a serialized schema is present.
		InitClass()
    End Sub

	'-----------------------------------------------------------------------
	'----- Serialize the schema
	'-----------------------------------------------------------------------
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()

        ' Writes the data set's full schema, including the typed table's columns and key, into the
        ' in-memory stream.
        WriteXmlSchema(New System.Xml.XmlTextWriter(ms, Nothing))

        ' Writing leaves the stream at its end; without rewinding, the reader below would find no
        ' schema to parse.
        ms.Position = 0

        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(ms), Nothing)
    End Function

	'-----------------------------------------------------------------------
	'----- Read the schema
	'-----------------------------------------------------------------------
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset drops the existing tables and relations, so the incoming XML replaces the current
        ' contents rather than adding to them.
        Me.Reset()

        Dim ds As System.Data.DataSet = New System.Data.DataSet()

        ' Loads schema and rows into a plain DataSet first, so the typed table can be created
        ' before the data is merged in.
        ds.ReadXml(reader)

		If (Not (ds.Tables("ProductLocation") Is Nothing)) Then
			' This constructor copies only table-level settings, not columns; the columns and rows
			' arrive through the Merge below.
			Me.Tables.Add(New ProductLocationDataTable(ds.Tables("ProductLocation")))
		End If

        ' Copies the set-level settings read from the XML so the typed set matches its source.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints

        ' MissingSchemaAction.Add creates every column the typed table is missing, which after the
        ' step above is all of them; passing False lets incoming values overwrite current ones.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Must follow the Merge, because only then do the typed column fields have columns to
        ' point at.
        Me.InitVars()
	End Sub

	'---------------------------------------------------------------------------
	'----- Deserialization constructor
	'---------------------------------------------------------------------------
	Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
		MyBase.New()

		' The schema travels as a string under the key XmlSchema; the row data is read separately
		' by GetSerializationData at the end.
		Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)

		If (Not (strSchema) Is Nothing) Then
			Dim ds As DataSet = New DataSet
			ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))

			' As in ReadXmlSerializable, the typed table is added empty and receives its columns
			' from the Merge that follows.
			If (Not (ds.Tables("ProductLocation") Is Nothing)) Then
				Me.Tables.Add(New ProductLocationDataTable(ds.Tables("ProductLocation")))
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
			' With no serialized schema the default schema is built from scratch, so the data
			' still has a table to load into.
			InitClass()
		End If

		GetSerializationData(info, context)
	End Sub

	'-----------------------------------------------------------------------
	'----- Initializes the typed dataset
	'-----------------------------------------------------------------------
	Private Sub InitClass()
		' DataSetName and Namespace name the root element and its XML namespace when the set is
		' written as XML.
		DataSetName = "ProductLocationDataSet"
		Me.Namespace = "http://www.tempuri.org/ProductLocation"

		'----- Initialize the tables and add them to this dataset
		tableProductLocation = New ProductLocationDataTable()
		' The typed field and the Tables collection now hold the same table, which InitVars relies
		' on finding by the name ProductLocation.
		Me.Tables.Add(tableProductLocation)

        ' ExtendedProperties is a keyed collection that rejects duplicate keys, so InitClass can
        ' run only once per instance, which the constructors ensure.
        Me.ExtendedProperties.Add("DataAdapterName", "ProductLocationDataAdapter")  
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2057")  
        Me.ExtendedProperties.Add("DataSetName", "ProductLocationDataSet")  
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "IProductLocationDataAdapter")  
        Me.ExtendedProperties.Add("ObjectName", "ProductLocation")  
        Me.ExtendedProperties.Add("ObjectDescription", "ProductLocation")  
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")  
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")  
        Me.ExtendedProperties.Add("NameSpace", "RALBETO")  
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")  
        Me.ExtendedProperties.Add("CachePriority", "Medium")

	End Sub

    Public Overrides Function Clone() As System.Data.DataSet
        Dim cln As ProductLocationDataSet = CType(MyBase.Clone, ProductLocationDataSet)

        ' InitVars re-points the clone's typed field at the table the clone actually holds after
        ' the base copy.
        cln.InitVars()

        Return cln
    End Function

	'-----------------------------------------------------------------------
	'----- Assigns the tables from the dataset to the local variables
	'-----------------------------------------------------------------------
    Friend Sub InitVars()
		' Looks the table up by name; when it is absent, as after reading XML without that table,
		' the field becomes Nothing and the column step is skipped.
		tableProductLocation = CType(Me.Tables("ProductLocation"), ProductLocationDataTable)
		If (Not (tableProductLocation) Is Nothing) Then
			tableProductLocation.InitVars()
		End If
	End Sub

	'-----------------------------------------------------------------------
	'----- This method prevents the tables from being serialized.
	'----- Always return false for this function.
	'-----------------------------------------------------------------------
	Protected Overrides Function ShouldSerializeTables() As Boolean
		' Returning False keeps design-time code serialization from writing the Tables collection;
		' the table is reached through the ProductLocation property, which is marked for content
		' serialization.
		Return False
	End Function
	
	Protected Overrides Function ShouldSerializeRelations() As Boolean
		Return False
	End Function

	'-----------------------------------------------------------------------
	'----- This method prevents the tables from being serialized.
	'----- Always return false for this function.
	'-----------------------------------------------------------------------
	Private Function ShouldSerializeProductLocation() As Boolean
		' Follows the ShouldSerialize naming pattern for the ProductLocation property, so the
		' designer also leaves that property's content unwritten.
		Return False
	End Function

	'-----------------------------------------------------------------------
	'----- This class stores and provides strong access to the data.
	'-----------------------------------------------------------------------
    <Serializable()> Public Class ProductLocationDataTable
        Inherits DataTable
        Implements IEnumerable

		''' <summary>
		''' InitClass sets these fields when the table is built, and InitVars sets them after a
		''' clone or merge; until then they are Nothing and the typed accessors cannot be used.
		''' </summary>
		Public columnProductLocationID As DataColumn
		Public columnProductLocationDescription As DataColumn
		Public columnProductLocationActive As DataColumn

		Friend Sub New()
			MyBase.New("ProductLocation")
			InitClass()
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
			InitVars()
		End Sub

		Friend Sub New(ByVal table As DataTable)
			MyBase.New(table.TableName)
			' Settings that only echo the source's data set are left to be inherited from this
			' table's own data set. table.DataSet must not be Nothing here, which holds for the
			' tables taken from ds.Tables above.
			If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                CaseSensitive = table.CaseSensitive
			End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Locale = table.Locale
			End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
			End If
            Prefix = table.Prefix
            MinimumCapacity = table.MinimumCapacity
			DisplayExpression = table.DisplayExpression
		End Sub

		'-----------------------------------------------------------------------
		'----- Custom property Count
		'-----------------------------------------------------------------------
		Public ReadOnly Property Count() As Integer
			Get
				' Same value as Rows.Count, including rows marked Deleted that have not yet been
				' accepted.
				Return Me.Rows.Count
			End Get
		End Property

		'-----------------------------------------------------------------------
		'----- Columns collection properties
		'-----------------------------------------------------------------------
		Public ReadOnly Property ProductLocationIDColumn() As DataColumn
			Get
				Return columnProductLocationID
			End Get
		End Property
		Public ReadOnly Property ProductLocationDescriptionColumn() As DataColumn
			Get
				Return columnProductLocationDescription
			End Get
		End Property
		Public ReadOnly Property ProductLocationActiveColumn() As DataColumn
			Get
				Return columnProductLocationActive
			End Get
		End Property

		'-----------------------------------------------------------------------
		'----- Custom array indexing property
		'-----------------------------------------------------------------------
		Public Default ReadOnly Property Item(ByVal index As Integer) As ProductLocationRow
			Get
				' Indexes Rows directly, so an index outside 0 to Count - 1 throws; the cast
				' succeeds because NewRowFromBuilder makes every row a ProductLocationRow.
				Return CType(Me.Rows(index), ProductLocationRow)
			End Get
		End Property

		'-----------------------------------------------------------------------
		'----- Row changed and row changing events
		'-----------------------------------------------------------------------
		Public Event ProductLocationRowChanged As ProductLocationRowChangeEventHandler
		Public Event ProductLocationRowChanging As ProductLocationRowChangeEventHandler
		Public Event ProductLocationRowDeleted As ProductLocationRowChangeEventHandler
		Public Event ProductLocationRowDeleting As ProductLocationRowChangeEventHandler

		'-----------------------------------------------------------------------
		'----- Add a row to the table
		'-----------------------------------------------------------------------
		Public Overloads Sub AddProductLocationRow(ByVal row As ProductLocationRow)
            ' Rows.Add checks the row against the column rules, so a row still lacking a
            ' description or active flag, or repeating an existing ID, is rejected.
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddProductLocationRow(ByVal productLocationDescription As String, ByVal productLocationActive As Boolean) As ProductLocationRow
			' No ID is set here; the auto-increment column supplies it when the row is created.
			Dim rowProductLocationRow As ProductLocationRow = CType(Me.NewRow, ProductLocationRow)

			rowProductLocationRow.Item("ProductLocationDescription") = productLocationDescription
			rowProductLocationRow.Item("ProductLocationActive") = productLocationActive

			Me.Rows.Add(rowProductLocationRow)

			Return rowProductLocationRow
		End Function

		'-----------------------------------------------------------------------
		'----- Find methods
		'-----------------------------------------------------------------------
		Public Function FindByProductLocationID(ByVal productLocationID As Int32) As ProductLocationRow
			' Uses the table's primary key and returns Nothing when no row has the given ID.
			Return CType(Me.Rows.Find(New Object() {productLocationID}), ProductLocationRow)
		End Function

		'-----------------------------------------------------------------------
		'----- GetEnumerator method
		'-----------------------------------------------------------------------
		Public Function GetEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
			' Makes the table usable in For Each; items come back typed as Object and need a cast
			' to ProductLocationRow.
			Return Me.Rows.GetEnumerator
        End Function

        Public Overrides Function Clone() As DataTable
            ' The base clone copies the columns but not the typed fields, so InitVars rebinds them
            ' to the clone's own columns.
            Dim cln As ProductLocationDataTable = CType(MyBase.Clone, ProductLocationDataTable)

            cln.InitVars()

            Return cln
        End Function

		'-----------------------------------------------------------------------
		'----- Initialize the class variables
		'-----------------------------------------------------------------------
		Friend Sub InitVars()
			' Looks columns up by name; a column missing from the table leaves its field Nothing.
			columnProductLocationID = Me.Columns("ProductLocationID")
			columnProductLocationDescription = Me.Columns("ProductLocationDescription")
			columnProductLocationActive = Me.Columns("ProductLocationActive")
		End Sub

		'-----------------------------------------------------------------------
		'----- Initializes the class
		'-----------------------------------------------------------------------
        Public Sub InitClass()
              
		'ProductLocationID's initialization
		columnProductLocationID = New DataColumn("ProductLocationID", GetType(System.Int32), "", System.Data.MappingType.Element)
		columnProductLocationID.AllowDBNull = false
		columnProductLocationID.Caption = "Product Location ID"
		columnProductLocationID.Unique = true
		' With seed -1 and step -1, rows created here get IDs -1, -2, -3 and so on, negative
		' values that stay unique within the table.
		columnProductLocationID.AutoIncrement = true
		columnProductLocationID.AutoIncrementSeed = -1
		columnProductLocationID.AutoIncrementStep = -1
		' The extended properties are descriptive strings for the column. Each key can be added
		' only once, so calling this public InitClass again on a built table fails, as does adding
		' the same column again.
		columnProductLocationID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
		columnProductLocationID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
		columnProductLocationID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
		columnProductLocationID.ExtendedProperties.Add("AutoNumber", "true")
		columnProductLocationID.ExtendedProperties.Add("IsKey", "true")
		columnProductLocationID.ExtendedProperties.Add("ReadOnly", "false")
		columnProductLocationID.ExtendedProperties.Add("DeklaritType", "int")
		columnProductLocationID.ExtendedProperties.Add("Description", "ID")
		columnProductLocationID.ExtendedProperties.Add("Length", "5")
		columnProductLocationID.ExtendedProperties.Add("Decimals", "0")
		columnProductLocationID.ExtendedProperties.Add("IsDomainAttribute", "true")
		columnProductLocationID.ExtendedProperties.Add("DomainType", "AutoIDType")
		columnProductLocationID.ExtendedProperties.Add("AllowDBNulls", "false")
		columnProductLocationID.ExtendedProperties.Add("IsInReader", "true")
		columnProductLocationID.ExtendedProperties.Add("Deklarit.Casing", "default")
		columnProductLocationID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
		columnProductLocationID.ExtendedProperties.Add("Deklarit.InternalName", "ProductLocationID")
		Me.Columns.Add(columnProductLocationID)

		'ProductLocationDescription's initialization
		columnProductLocationDescription = New DataColumn("ProductLocationDescription", GetType(System.String), "", System.Data.MappingType.Element)
		columnProductLocationDescription.AllowDBNull = false
		columnProductLocationDescription.Caption = "Product Location Description"
		' An assigned description longer than 100 characters is rejected with an exception.
		columnProductLocationDescription.MaxLength = 100
		' A DBNull default on a column that disallows nulls means a row must be given a
		' description before it can be added to the table.
		columnProductLocationDescription.DefaultValue = System.Convert.DBNull
		columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
		columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
		columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
		columnProductLocationDescription.ExtendedProperties.Add("IsKey", "false")
		columnProductLocationDescription.ExtendedProperties.Add("ReadOnly", "false")
		columnProductLocationDescription.ExtendedProperties.Add("DeklaritType", "svchar")
		columnProductLocationDescription.ExtendedProperties.Add("Description", "Description")
		columnProductLocationDescription.ExtendedProperties.Add("Length", "100")
		columnProductLocationDescription.ExtendedProperties.Add("Decimals", "0")
		columnProductLocationDescription.ExtendedProperties.Add("AllowDBNulls", "false")
		columnProductLocationDescription.ExtendedProperties.Add("IsInReader", "true")
		columnProductLocationDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
		columnProductLocationDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
		columnProductLocationDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductLocationDescription")
		Me.Columns.Add(columnProductLocationDescription)

		'ProductLocationActive's initialization
		columnProductLocationActive = New DataColumn("ProductLocationActive", GetType(System.Boolean), "", System.Data.MappingType.Element)
		columnProductLocationActive.AllowDBNull = false
		columnProductLocationActive.Caption = "Product Location Active"
		' Same DBNull default as the description, so the active flag must be set before a row is
		' added, which the two-argument AddProductLocationRow does.
		columnProductLocationActive.DefaultValue = System.Convert.DBNull
		columnProductLocationActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
		columnProductLocationActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
		columnProductLocationActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
		columnProductLocationActive.ExtendedProperties.Add("IsKey", "false")
		columnProductLocationActive.ExtendedProperties.Add("ReadOnly", "false")
		columnProductLocationActive.ExtendedProperties.Add("DeklaritType", "boolean")
		columnProductLocationActive.ExtendedProperties.Add("Description", "Active")
		columnProductLocationActive.ExtendedProperties.Add("Length", "1")
		columnProductLocationActive.ExtendedProperties.Add("Decimals", "0")
		columnProductLocationActive.ExtendedProperties.Add("IsDomainAttribute", "true")
		columnProductLocationActive.ExtendedProperties.Add("DomainType", "BooleanType")
		columnProductLocationActive.ExtendedProperties.Add("AllowDBNulls", "false")
		columnProductLocationActive.ExtendedProperties.Add("IsInReader", "true")
		columnProductLocationActive.ExtendedProperties.Add("Deklarit.Casing", "default")
		columnProductLocationActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
		columnProductLocationActive.ExtendedProperties.Add("Deklarit.InternalName", "ProductLocationActive")
		Me.Columns.Add(columnProductLocationActive)
	
		'----- Create the primary key array and add the primary key constraint
		Dim pk(0) As DataColumn
		pk(0) = columnProductLocationID
		' The single-column key is what FindByProductLocationID searches, and it also ensures that
		' no two rows share an ID.
		Me.PrimaryKey = pk

		Me.ExtendedProperties.Add("ParentLvl", "")  
		Me.ExtendedProperties.Add("LevelName", "ProductLocation")
		Me.ExtendedProperties.Add("Description", "ProductLocation")  
		Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub
		
		'-----------------------------------------------------------------------
		'----- Add a new row to the table and return it to the caller
		'-----------------------------------------------------------------------
		Public Function NewProductLocationRow() As ProductLocationRow
			' Creates a typed row with its auto-numbered ID but does not add it; the caller fills
			' the other columns and passes it to AddProductLocationRow.
			Return CType(Me.NewRow, ProductLocationRow)
		End Function

		Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
			' NewRow and the loading code call this, which is why every row in the table is a
			' ProductLocationRow and the casts elsewhere succeed.
			Return New ProductLocationRow(builder)
		End Function
		
		'-----------------------------------------------------------------------
		'----- Get the row type
		'-----------------------------------------------------------------------
		Protected Overrides Function GetRowType() As System.Type
			' Tells the base table which row type it holds, matching NewRowFromBuilder.
			Return GetType(ProductLocationRow)
		End Function

		'-----------------------------------------------------------------------
		'----- Row changed events
		'-----------------------------------------------------------------------
		Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
			' The base handler runs first, so subscribers to the untyped RowChanged event are
			' notified before those of the typed ProductLocationRowChanged event.
			MyBase.OnRowChanged(e)
			RaiseEvent ProductLocationRowChanged(Me, New ProductLocationRowChangeEvent(CType(e.Row, ProductLocationRow), e.Action))
		End Sub
		
		'-----------------------------------------------------------------------
		'----- Row changing events
		'-----------------------------------------------------------------------
		Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			' An exception thrown from a ProductLocationRowChanging handler propagates out of the
			' pending change and stops it, as with the untyped RowChanging event.
			RaiseEvent ProductLocationRowChanging(Me, New ProductLocationRowChangeEvent(CType(e.Row, ProductLocationRow), e.Action))
		End Sub
		
		'-----------------------------------------------------------------------
		'----- Row deleted events
		'-----------------------------------------------------------------------
		Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			RaiseEvent ProductLocationRowDeleted(Me, New ProductLocationRowChangeEvent(CType(e.Row, ProductLocationRow), e.Action))
		End Sub
		
		'-----------------------------------------------------------------------
		'----- Row deleting events
		'-----------------------------------------------------------------------
		Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			' Raised before the row is marked deleted, so handlers can still read its current
			' values.
			RaiseEvent ProductLocationRowDeleting(Me, New ProductLocationRowChangeEvent(CType(e.Row, ProductLocationRow), e.Action))
		End Sub
		
		'-----------------------------------------------------------------------
		'----- Remove a row from the table
		'-----------------------------------------------------------------------
        Public Sub RemoveProductLocationRow(ByVal row As ProductLocationRow)
            ' Remove takes the row out of the collection entirely rather than marking it Deleted,
            ' so no pending delete remains for that row.
            Me.Rows.Remove(row)
        End Sub
    End Class

	'-----------------------------------------------------------------------
	'----- This class represents each row of the table
	'----- Provides typed access to the column entries
	'-----------------------------------------------------------------------
    Public Class ProductLocationRow
		Inherits DataRow

        ''' <summary>
        ''' Caches the owning typed table so the properties below can reach its column fields.
        ''' </summary>
        Public tableProductLocation As ProductLocationDataTable

		'-----------------------------------------------------------------------
		'----- Constructor
		'-----------------------------------------------------------------------
        Friend Sub New(ByVal rb As DataRowBuilder)
			MyBase.New(rb)
			tableProductLocation = CType(Me.Table, ProductLocationDataTable)
		End Sub

		'-----------------------------------------------------------------------
		'----- ProductLocationID's public properties 
		'-----------------------------------------------------------------------
		Public Property ProductLocationID() As Int32
			Get
				' Unlike the other getters, this one has no Try, so a DBNull ID surfaces as a
				' plain InvalidCastException.
				Return CType(Me.Item(tableProductLocation.ProductLocationIDColumn), Int32)
			End Get
			Set
				Me.Item(tableProductLocation.ProductLocationIDColumn) = value
			End Set
		End Property
			
		Public Function IsProductLocationIDNull() As Boolean
			Return Me.IsNull(tableProductLocation.ProductLocationIDColumn)
		End Function
			
		'-----------------------------------------------------------------------
		'------ ProductLocationDescription's public properties
		'-----------------------------------------------------------------------
		Public Property ProductLocationDescription() As String
			Get
				Try 
					' Casting DBNull to String throws InvalidCastException, which is rethrown as
					' StrongTypingException with the original as its inner exception; callers can
					' test IsProductLocationDescriptionNull first.
					Return CType(Me.Item(tableProductLocation.ProductLocationDescriptionColumn), String)
				Catch e As InvalidCastException
					Throw New StrongTypingException("Cannot get value ProductLocationDescription because it is DBNull.", e)
				End Try
			End Get
			Set
				Me.Item(tableProductLocation.ProductLocationDescriptionColumn) = value
			End Set
		End Property

		Public Function IsProductLocationDescriptionNull() As Boolean
			Return Me.IsNull(tableProductLocation.ProductLocationDescriptionColumn)
		End Function

		Public Sub SetProductLocationDescriptionNull()
			Me.Item(tableProductLocation.ProductLocationDescriptionColumn) = System.Convert.DBNull
		End Sub

		'-----------------------------------------------------------------------
		'----- ProductLocationActive's public properties 
		'-----------------------------------------------------------------------
		Public Property ProductLocationActive() As Boolean
			Get
				Try 
					' Same conversion rule as the description: a DBNull value surfaces as
					' StrongTypingException.
					Return CType(Me.Item(tableProductLocation.ProductLocationActiveColumn), Boolean)
				Catch e As InvalidCastException
					Throw New StrongTypingException("Cannot get value ProductLocationActive because it is DBNull.", e)
				End Try
			End Get
			Set
				Me.Item(tableProductLocation.ProductLocationActiveColumn) = value
			End Set
		End Property

		Public Function IsProductLocationActiveNull() As Boolean
			Return Me.IsNull(tableProductLocation.ProductLocationActiveColumn)
		End Function

		Public Sub SetProductLocationActiveNull()
			Me.Item(tableProductLocation.ProductLocationActiveColumn) = System.Convert.DBNull
		End Sub

    End Class

	'-----------------------------------------------------------------------
	'----- Row event argument class
	'-----------------------------------------------------------------------
    Public Class ProductLocationRowChangeEvent 
		Inherits EventArgs

		Public eventRow As ProductLocationRow
		Public eventAction As DataRowAction
		
		''' <summary>
		''' Pairs the changed row with the DataRowAction reported by the base event, such as Add,
		''' Change or Delete.
		''' </summary>
		Public Sub New(ByVal row As ProductLocationRow, ByVal action As DataRowAction) 
			eventRow = row
			eventAction = action
		End Sub

		Public ReadOnly Property Row() As ProductLocationRow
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
	''' Handler signature shared by the four row events of ProductLocationDataTable.
	''' </summary>
	Public Delegate Sub ProductLocationRowChangeEventHandler(ByVal sender As Object, ByVal e As ProductLocationRowChangeEvent)

End Class
