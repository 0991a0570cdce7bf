Option Strict Off
Option Explicit On

<Serializable()> _
Public Class DeliveriesDataDataSet
	Inherits System.Data.DataSet

	''' <summary>
	''' Cached reference to the Delivery table. InitClass and InitVars assign it, and the Delivery
	''' property returns it, so it must be refreshed whenever the Tables collection is rebuilt.
	''' </summary>
	Private tableDelivery As DeliveryDataTable

	''' <summary>
	''' Cached reference to the OrdersDetails table, kept in step with Tables by the same two
	''' methods.
	''' </summary>
	Private tableOrdersDetails As OrdersDetailsDataTable

	''' <summary>
	''' Builds the default, empty schema: both typed tables with their columns, plus the
	''' dataset-level string metadata.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitClass()
	End Sub

	''' <summary>
	''' Produces the schema for XML serialization by writing this dataset's schema into a memory
	''' stream and parsing it back as an XmlSchema.
	''' </summary>
	Protected Overloads Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
		Dim ms As New System.IO.MemoryStream()
		WriteXmlSchema(New System.Xml.XmlTextWriter(ms, Nothing))
		' After writing, the stream sits at its end; rewinding to zero lets the reader parse the
		' schema from the start instead of reading nothing.
		ms.Position = 0
		Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(ms), Nothing)
	End Function

	''' <summary>
	''' Replaces the whole content from XML. Schema and data are first read into a plain DataSet and
	''' then moved into typed tables.
	''' </summary>
	Protected Overloads Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
		' Reset empties Tables, so the Tables.Add calls below cannot collide with existing tables
		' of the same name.
		Reset()
		' An untyped DataSet reads the XML first, because the typed tables can only be created
		' once the incoming table names are known.
		Dim ds As New System.Data.DataSet()
		ds.ReadXml(reader)
		' A table absent from the XML is skipped; its cached field is then Nothing after InitVars.
		If (Not ds.Tables("Delivery") Is Nothing) Then
			' The copying constructor carries table settings only, not columns; columns and rows
			' arrive through the Merge below.
			Tables.Add(New DeliveryDataTable(ds.Tables("Delivery")))
		End If
		' Same rule for the order lines: created only if the XML carried an OrdersDetails table.
		If (Not ds.Tables("OrdersDetails") Is Nothing) Then
			Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
		End If
		' Dataset-wide settings are copied before Merge, so the merge runs under the incoming
		' locale, case rule and namespace.
		Me.DataSetName = ds.DataSetName
		Me.Prefix = ds.Prefix
		Me.Namespace = ds.Namespace
		Me.Locale = ds.Locale
		Me.CaseSensitive = ds.CaseSensitive
		Me.EnforceConstraints = ds.EnforceConstraints
		' MissingSchemaAction.Add lets Merge create the columns that the typed tables still lack
		' and then copy the rows; preserveChanges False keeps the incoming values.
		Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
		' Must run last: only after Merge do the tables hold the named columns that the cached
		' column fields point to.
		InitVars()
	End Sub

	''' <summary>
	''' Binary deserialization path. The schema arrives as an XML string under the "XmlSchema" key,
	''' and the rows are loaded afterwards by GetSerializationData.
	''' </summary>
	Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
		MyBase.New()
		Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
		' With no stored schema, the dataset falls back to the built-in schema from InitClass.
		If (Not strSchema Is Nothing) Then
			Dim ds As New System.Data.DataSet()
			' Only the schema is read here, so ds holds empty tables whose names and columns drive
			' the typed copies below.
			ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
			If (Not ds.Tables("Delivery") Is Nothing) Then
				Tables.Add(New DeliveryDataTable(ds.Tables("Delivery")))
			End If
			' Each table is optional in the stored schema; a skipped one leaves its field Nothing.
			If (Not ds.Tables("OrdersDetails") Is Nothing) Then
				Tables.Add(New OrdersDetailsDataTable(ds.Tables("OrdersDetails")))
			End If
			Me.DataSetName = ds.DataSetName
			Me.Prefix = ds.Prefix
			Me.Namespace = ds.Namespace
			Me.Locale = ds.Locale
			Me.CaseSensitive = ds.CaseSensitive
			Me.EnforceConstraints = ds.EnforceConstraints
			' Merge adds the stored columns to the still-empty typed tables, the same way
			' ReadXmlSerializable does.
			Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
			InitVars()
		Else
			InitClass()
		End If
		' Runs after the tables exist on either branch, so the serialized rows have columns to
		' load into.
		GetSerializationData(info, context)
	End Sub

	''' <summary>
	''' Defines the default schema. Run it once per instance: a second call would fail on duplicate
	''' table names and on duplicate ExtendedProperties keys.
	''' </summary>
	Private Sub InitClass()
		Me.DataSetName = "DeliveriesDataDataSet"
		Me.Namespace = "http://www.tempuri.org/DeliveriesData"
		Me.tableDelivery = New DeliveryDataTable()
		Tables.Add(Me.tableDelivery)
		Me.tableOrdersDetails = New OrdersDetailsDataTable()
		Tables.Add(Me.tableOrdersDetails)
		' ExtendedProperties entries are plain string pairs stored with the dataset; nothing in
		' this class reads them back.
		ExtendedProperties.Add("DataAdapterName", "DeliveriesDataDataAdapter")
		ExtendedProperties.Add("Deklarit.PermissionBaseId", "2081")
		ExtendedProperties.Add("DataSetName", "DeliveriesDataDataSet")
		ExtendedProperties.Add("DataAdapterInterfaceName", "IDeliveriesDataDataAdapter")
		ExtendedProperties.Add("ObjectName", "DeliveriesData")
		ExtendedProperties.Add("ObjectDescription", "DeliveriesData")
		ExtendedProperties.Add("ObjectType", "DataProvider")
		ExtendedProperties.Add("ObjectPath", "\DataProviders")
		ExtendedProperties.Add("NameSpace", "SMS")
		ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
		ExtendedProperties.Add("CachePriority", "Medium")
		ExtendedProperties.Add("DefaultBusinessComponent", "Delivery")
		ExtendedProperties.Add("Deklarit.LowCardinality", "false")
	End Sub

	''' <summary>
	''' The base Clone returns a new instance of this type carrying the schema without rows.
	''' InitVars then re-reads the tables by name, so the clone's fields refer to its own tables.
	''' </summary>
	Public Overrides Function Clone() As System.Data.DataSet
		Dim cln As DeliveriesDataDataSet = CType(MyBase.Clone, DeliveriesDataDataSet)
		cln.InitVars()
		Return cln
	End Function

	''' <summary>
	''' Looks up both typed tables in Tables by name, then refreshes each table's column fields. A
	''' missing table leaves its field Nothing. A same-named table that is not the typed class makes
	''' CType throw InvalidCastException.
	''' </summary>
	Friend Sub InitVars()
		Me.tableDelivery = CType(Tables("Delivery"), DeliveryDataTable)
		If (Not Me.tableDelivery Is Nothing) Then
			Me.tableDelivery.InitVars()
		End If
		Me.tableOrdersDetails = CType(Tables("OrdersDetails"), OrdersDetailsDataTable)
		If (Not Me.tableOrdersDetails Is Nothing) Then
			Me.tableOrdersDetails.InitVars()
		End If
	End Sub

	''' <summary>
	''' Returning False keeps the designer from persisting the Tables collection; the typed Delivery
	''' and OrdersDetails properties expose the tables instead.
	''' </summary>
	Protected Overrides Function ShouldSerializeTables() As Boolean
		Return False
	End Function

	''' <summary>
	''' Likewise keeps Relations out of designer serialization; this class adds no relations anyway.
	''' </summary>
	Protected Overrides Function ShouldSerializeRelations() As Boolean
		Return False
	End Function

	''' <summary>
	''' Returns the cached field. It is Nothing if the last XML or serialized load carried no
	''' Delivery table.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
	Public ReadOnly Property Delivery() As DeliveryDataTable
		Get
			Return Me.tableDelivery
		End Get
	End Property

	''' <summary>
	''' Same as Delivery: Nothing when a load brought no OrdersDetails table.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
	Public ReadOnly Property OrdersDetails() As OrdersDetailsDataTable
		Get
			Return Me.tableOrdersDetails
		End Get
	End Property

	''' <summary>
	''' The component model pairs this with the Delivery property by name; False stops the designer
	''' from persisting the table contents.
	''' </summary>
	Private Function ShouldSerializeDelivery() As Boolean
		Return False
	End Function

	''' <summary>
	''' Same pairing for the OrdersDetails property.
	''' </summary>
	Private Function ShouldSerializeOrdersDetails() As Boolean
		Return False
	End Function

	''' <summary>
	''' Typed handler signature for the four Delivery row events; e carries the row already cast to
	''' DeliveryRow.
	''' </summary>
	Public Delegate Sub DeliveryRowChangeEventHandler(ByVal sender As Object, ByVal e As DeliveryRowChangeEvent)

	''' <summary>
	''' Typed handler signature for the four OrdersDetails row events.
	''' </summary>
	Public Delegate Sub OrdersDetailsRowChangeEventHandler(ByVal sender As Object, ByVal e As OrdersDetailsRowChangeEvent)

	''' <summary>
	''' Typed table for deliveries: four columns built in InitClass, typed row creation through
	''' NewRowFromBuilder, and typed versions of the base row events.
	''' </summary>
	<Serializable()> Public Class DeliveryDataTable
		Inherits System.Data.DataTable
		Implements System.Collections.IEnumerable

		''' <summary>
		''' The column fields are set by InitClass for a new table, or by InitVars when columns come
		''' from a schema, clone or merge; the typed row properties index through them.
		''' </summary>
		Private columnDeliveryID As System.Data.DataColumn

		Private columnVehicleID As System.Data.DataColumn

		Private columnDeliveryDate As System.Data.DataColumn

		Private columnCarPlate As System.Data.DataColumn

		''' <summary>
		''' Used by the dataset's InitClass. It gives the table the fixed name "Delivery" that
		''' InitVars and the XML paths look up.
		''' </summary>
		Friend Sub New()
			MyBase.New("Delivery")
			InitClass()
		End Sub

		''' <summary>
		''' The base deserializer rebuilds the columns first; InitVars then binds the column fields
		''' to them by name.
		''' </summary>
		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
			InitVars()
		End Sub

		''' <summary>
		''' Copies settings, without columns, from an untyped table that belongs to a DataSet,
		''' because table.DataSet is dereferenced. Case rule, locale and namespace are copied only
		''' where the table differs from its own dataset; otherwise they are inherited from the
		''' dataset this table joins.
		''' </summary>
		Friend Sub New(ByVal table As System.Data.DataTable)
			MyBase.New(table.TableName)
			If table.CaseSensitive <> table.DataSet.CaseSensitive Then
				CaseSensitive = table.CaseSensitive
			End If
			If table.Locale.ToString <> table.DataSet.Locale.ToString Then
				Locale = table.Locale
			End If
			If table.Namespace <> table.DataSet.Namespace Then
				Me.Namespace = table.Namespace
			End If
			Prefix = table.Prefix
			MinimumCapacity = table.MinimumCapacity
			DisplayExpression = table.DisplayExpression
		End Sub

		''' <summary>
		''' Mirrors Rows.Count, which still includes rows marked Deleted until changes are accepted.
		''' </summary>
		Public ReadOnly Property Count() As Integer
			Get
				Return Me.Rows.Count
			End Get
		End Property

		Public ReadOnly Property DeliveryIDColumn() As System.Data.DataColumn
			Get
				Return Me.columnDeliveryID
			End Get
		End Property

		Public ReadOnly Property VehicleIDColumn() As System.Data.DataColumn
			Get
				Return Me.columnVehicleID
			End Get
		End Property

		Public ReadOnly Property DeliveryDateColumn() As System.Data.DataColumn
			Get
				Return Me.columnDeliveryDate
			End Get
		End Property

		Public ReadOnly Property CarPlateColumn() As System.Data.DataColumn
			Get
				Return Me.columnCarPlate
			End Get
		End Property

		''' <summary>
		''' Indexes Rows directly. An index outside 0 to Count - 1 throws from the collection.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal index As Integer) As DeliveryRow
			Get
				Return CType(Me.Rows(index), DeliveryRow)
			End Get
		End Property

		''' <summary>
		''' The four events are raised from the On* overrides below, each after the matching base
		''' DataTable event.
		''' </summary>
		Public Event DeliveryRowChanged As DeliveryRowChangeEventHandler

		Public Event DeliveryRowChanging As DeliveryRowChangeEventHandler

		Public Event DeliveryRowDeleted As DeliveryRowChangeEventHandler

		Public Event DeliveryRowDeleting As DeliveryRowChangeEventHandler

		''' <summary>
		''' Adds a row built by NewDeliveryRow; Rows.Add throws if the row already belongs to a
		''' table.
		''' </summary>
		Public Overloads Sub AddDeliveryRow(ByVal row As DeliveryRow)
			Me.Rows.Add(row)
		End Sub

		''' <summary>
		''' Creates, fills and adds a row in one call. Values are stored by position in the column
		''' order set in InitClass: AddDeliveryRow(7, 3, d, "AB-123") puts 7 in DeliveryID, 3 in
		''' VehicleID, d in DeliveryDate and "AB-123" in CarPlate.
		''' </summary>
		Public Overloads Function AddDeliveryRow(ByVal deliveryID As Integer, ByVal vehicleID As Integer, ByVal deliveryDate As Date, ByVal carPlate As String) As DeliveryRow
			Dim rowDeliveryRow As DeliveryRow
			rowDeliveryRow = CType(Me.NewRow, DeliveryRow)
			' Assigning ItemArray converts every value to its column type. A plate longer than 50
			' characters fails the column's MaxLength check, so no row is added.
			rowDeliveryRow.ItemArray = New Object() {deliveryID, vehicleID, deliveryDate, carPlate}
			Me.Rows.Add(rowDeliveryRow)
			Return rowDeliveryRow
		End Function

		''' <summary>
		''' Enumerates the underlying Rows collection, so a For Each over the table yields each
		''' DeliveryRow typed as Object.
		''' </summary>
		Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
			Return Me.Rows.GetEnumerator
		End Function

		''' <summary>
		''' Same rebinding as the dataset's Clone: the base clone carries the columns, and InitVars
		''' points the column fields at them.
		''' </summary>
		Public Overrides Function Clone() As System.Data.DataTable
			Dim cln As DeliveryDataTable = CType(MyBase.Clone, DeliveryDataTable)
			cln.InitVars()
			Return cln
		End Function

		''' <summary>
		''' Finds the columns by name. A column absent from a loaded schema leaves its field
		''' Nothing, and the row property that uses it then fails.
		''' </summary>
		Friend Sub InitVars()
			Me.columnDeliveryID = MyBase.Columns("DeliveryID")
			Me.columnVehicleID = MyBase.Columns("VehicleID")
			Me.columnDeliveryDate = MyBase.Columns("DeliveryDate")
			Me.columnCarPlate = MyBase.Columns("CarPlate")
		End Sub

		''' <summary>
		''' Builds the four columns in the fixed order that AddDeliveryRow relies on. Every column
		''' defaults to DBNull, so a new row reads as null in all fields until they are assigned. It
		''' is Public, but calling it again on the same table throws on the duplicate column names.
		''' </summary>
		Public Sub InitClass()
			Me.columnDeliveryID = New System.Data.DataColumn("DeliveryID", GetType(System.Int32), "", System.Data.MappingType.Element)
			Me.columnDeliveryID.Caption = "Delivery ID"
			Me.columnDeliveryID.DefaultValue = System.Convert.DBNull
			' These entries are string metadata only. They do not set DataColumn behaviour such as
			' ReadOnly or AllowDBNull, and each Add throws if the key is already present.
			Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnDeliveryID.ExtendedProperties.Add("AutoNumber", "true")
			Me.columnDeliveryID.ExtendedProperties.Add("IsKey", "false")
			Me.columnDeliveryID.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnDeliveryID.ExtendedProperties.Add("DeklaritType", "int")
			Me.columnDeliveryID.ExtendedProperties.Add("Description", "Delivery ID")
			Me.columnDeliveryID.ExtendedProperties.Add("Length", "5")
			Me.columnDeliveryID.ExtendedProperties.Add("Decimals", "0")
			Me.columnDeliveryID.ExtendedProperties.Add("IsDomainAttribute", "true")
			Me.columnDeliveryID.ExtendedProperties.Add("DomainType", "AutoIDType")
			Me.columnDeliveryID.ExtendedProperties.Add("AllowDBNulls", "false")
			Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnDeliveryID.ExtendedProperties.Add("Deklarit.InternalName", "DeliveryID")
			' Adding order defines column index: DeliveryID is 0, VehicleID 1, DeliveryDate 2,
			' CarPlate 3.
			Me.Columns.Add(Me.columnDeliveryID)
			Me.columnVehicleID = New System.Data.DataColumn("VehicleID", GetType(System.Int32), "", System.Data.MappingType.Element)
			Me.columnVehicleID.Caption = "Vehicle ID"
			Me.columnVehicleID.DefaultValue = System.Convert.DBNull
			Me.columnVehicleID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnVehicleID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnVehicleID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnVehicleID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnVehicleID.ExtendedProperties.Add("IsKey", "false")
			Me.columnVehicleID.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnVehicleID.ExtendedProperties.Add("DeklaritType", "int")
			Me.columnVehicleID.ExtendedProperties.Add("Description", "Vehicle ID")
			Me.columnVehicleID.ExtendedProperties.Add("Length", "5")
			Me.columnVehicleID.ExtendedProperties.Add("Decimals", "0")
			Me.columnVehicleID.ExtendedProperties.Add("IsDomainAttribute", "true")
			Me.columnVehicleID.ExtendedProperties.Add("DomainType", "AutoIDType")
			Me.columnVehicleID.ExtendedProperties.Add("AllowDBNulls", "false")
			Me.columnVehicleID.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnVehicleID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnVehicleID.ExtendedProperties.Add("Deklarit.InternalName", "VehicleID")
			Me.Columns.Add(Me.columnVehicleID)
			Me.columnDeliveryDate = New System.Data.DataColumn("DeliveryDate", GetType(System.DateTime), "", System.Data.MappingType.Element)
			Me.columnDeliveryDate.Caption = "Delivery Date"
			Me.columnDeliveryDate.DefaultValue = System.Convert.DBNull
			Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnDeliveryDate.ExtendedProperties.Add("IsKey", "false")
			Me.columnDeliveryDate.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnDeliveryDate.ExtendedProperties.Add("DeklaritType", "date")
			Me.columnDeliveryDate.ExtendedProperties.Add("Description", "Delivery Date")
			Me.columnDeliveryDate.ExtendedProperties.Add("Length", "8")
			Me.columnDeliveryDate.ExtendedProperties.Add("Decimals", "0")
			Me.columnDeliveryDate.ExtendedProperties.Add("AllowDBNulls", "false")
			Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnDeliveryDate.ExtendedProperties.Add("Deklarit.InternalName", "DeliveryDate")
			Me.Columns.Add(Me.columnDeliveryDate)
			Me.columnCarPlate = New System.Data.DataColumn("CarPlate", GetType(System.String), "", System.Data.MappingType.Element)
			Me.columnCarPlate.Caption = "Car Plate"
			' Enforced by the DataColumn itself: storing a string longer than 50 characters raises
			' an exception.
			Me.columnCarPlate.MaxLength = 50
			Me.columnCarPlate.DefaultValue = System.Convert.DBNull
			Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnCarPlate.ExtendedProperties.Add("IsKey", "false")
			Me.columnCarPlate.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnCarPlate.ExtendedProperties.Add("DeklaritType", "svchar")
			Me.columnCarPlate.ExtendedProperties.Add("Description", "Car Plate")
			Me.columnCarPlate.ExtendedProperties.Add("Length", "50")
			Me.columnCarPlate.ExtendedProperties.Add("Decimals", "0")
			Me.columnCarPlate.ExtendedProperties.Add("IsDomainAttribute", "true")
			Me.columnCarPlate.ExtendedProperties.Add("DomainType", "NameType")
			Me.columnCarPlate.ExtendedProperties.Add("AllowDBNulls", "true")
			Me.columnCarPlate.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnCarPlate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnCarPlate.ExtendedProperties.Add("Deklarit.InternalName", "CarPlate")
			Me.Columns.Add(Me.columnCarPlate)
			' Top-level table, so its parent level name is empty.
			ExtendedProperties.Add("ParentLvl", "")
			ExtendedProperties.Add("Description", "Delivery")
		End Sub

		''' <summary>
		''' Returns a detached row with the table's columns, all DBNull. It joins the table only
		''' through AddDeliveryRow or Rows.Add.
		''' </summary>
		Public Function NewDeliveryRow() As DeliveryRow
			Return CType(Me.NewRow, DeliveryRow)
		End Function

		''' <summary>
		''' NewRow calls this, so every row created for this table is a DeliveryRow; the CType casts
		''' in Item and in the event overrides depend on it.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
			Return New DeliveryRow(builder)
		End Function

		''' <summary>
		''' Tells the base table which row type it holds, for example when it builds typed row
		''' arrays.
		''' </summary>
		Protected Overrides Function GetRowType() As System.Type
			Return GetType(DeliveryRow)
		End Function

		''' <summary>
		''' The base runs first, so plain RowChanged handlers fire before the typed event. The
		''' handler check avoids building event args when nobody listens.
		''' </summary>
		Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			If (Not Me.DeliveryRowChangedEvent Is Nothing) Then
				RaiseEvent DeliveryRowChanged(Me, New DeliveryRowChangeEvent(CType(e.Row, DeliveryRow), e.Action))
			End If
		End Sub

		''' <summary>
		''' Changing fires before the change is committed; an exception thrown by a typed handler
		''' propagates to the code making the change.
		''' </summary>
		Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			If (Not Me.DeliveryRowChangingEvent Is Nothing) Then
				RaiseEvent DeliveryRowChanging(Me, New DeliveryRowChangeEvent(CType(e.Row, DeliveryRow), e.Action))
			End If
		End Sub

		''' <summary>
		''' Deleted fires after the row is marked. Its current values can no longer be read then, so
		''' handlers must use the Original version.
		''' </summary>
		Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			If (Not Me.DeliveryRowDeletedEvent Is Nothing) Then
				RaiseEvent DeliveryRowDeleted(Me, New DeliveryRowChangeEvent(CType(e.Row, DeliveryRow), e.Action))
			End If
		End Sub

		''' <summary>
		''' Fires before deletion, while the row's values can still be read through the typed
		''' properties.
		''' </summary>
		Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			If (Not Me.DeliveryRowDeletingEvent Is Nothing) Then
				RaiseEvent DeliveryRowDeleting(Me, New DeliveryRowChangeEvent(CType(e.Row, DeliveryRow), e.Action))
			End If
		End Sub

		''' <summary>
		''' Rows.Remove takes the row out at once instead of marking it Deleted, so no deletion
		''' remains recorded in the table.
		''' </summary>
		Public Sub RemoveDeliveryRow(ByVal row As DeliveryRow)
			Me.Rows.Remove(row)
		End Sub

	End Class

	''' <summary>
	''' Typed table for order lines, built the same way as DeliveryDataTable: InitClass defines the
	''' columns, InitVars rebinds them, and typed rows and events wrap the base ones.
	''' </summary>
	<Serializable()> Public Class OrdersDetailsDataTable
		Inherits System.Data.DataTable
		Implements System.Collections.IEnumerable

		''' <summary>
		''' Column fields read by OrdersDetailsRow. InitClass sets them, and InitVars rebinds them
		''' by name.
		''' </summary>
		Private columnOrderID As System.Data.DataColumn

		Private columnProductID As System.Data.DataColumn

		Private columnOrderItemWeight As System.Data.DataColumn

		Private columnProductWeight As System.Data.DataColumn

		Friend Sub New()
			MyBase.New("OrdersDetails")
			InitClass()
		End Sub

		Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
			MyBase.New(info, context)
			InitVars()
		End Sub

		''' <summary>
		''' Same settings-only copy as the Delivery copy constructor; columns come later from Merge.
		''' </summary>
		Friend Sub New(ByVal table As System.Data.DataTable)
			MyBase.New(table.TableName)
			If table.CaseSensitive <> table.DataSet.CaseSensitive Then
				CaseSensitive = table.CaseSensitive
			End If
			If table.Locale.ToString <> table.DataSet.Locale.ToString Then
				Locale = table.Locale
			End If
			If table.Namespace <> table.DataSet.Namespace Then
				Me.Namespace = table.Namespace
			End If
			Prefix = table.Prefix
			MinimumCapacity = table.MinimumCapacity
			DisplayExpression = table.DisplayExpression
		End Sub

		''' <summary>
		''' Includes rows still marked Deleted.
		''' </summary>
		Public ReadOnly Property Count() As Integer
			Get
				Return Me.Rows.Count
			End Get
		End Property

		Public ReadOnly Property OrderIDColumn() As System.Data.DataColumn
			Get
				Return Me.columnOrderID
			End Get
		End Property

		Public ReadOnly Property ProductIDColumn() As System.Data.DataColumn
			Get
				Return Me.columnProductID
			End Get
		End Property

		Public ReadOnly Property OrderItemWeightColumn() As System.Data.DataColumn
			Get
				Return Me.columnOrderItemWeight
			End Get
		End Property

		Public ReadOnly Property ProductWeightColumn() As System.Data.DataColumn
			Get
				Return Me.columnProductWeight
			End Get
		End Property

		''' <summary>
		''' Cast holds because NewRowFromBuilder creates only OrdersDetailsRow instances.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal index As Integer) As OrdersDetailsRow
			Get
				Return CType(Me.Rows(index), OrdersDetailsRow)
			End Get
		End Property

		Public Event OrdersDetailsRowChanged As OrdersDetailsRowChangeEventHandler

		Public Event OrdersDetailsRowChanging As OrdersDetailsRowChangeEventHandler

		Public Event OrdersDetailsRowDeleted As OrdersDetailsRowChangeEventHandler

		Public Event OrdersDetailsRowDeleting As OrdersDetailsRowChangeEventHandler

		Public Overloads Sub AddOrdersDetailsRow(ByVal row As OrdersDetailsRow)
			Me.Rows.Add(row)
		End Sub

		''' <summary>
		''' Values go in by column position: OrderID, ProductID, OrderItemWeight, ProductWeight.
		''' AddOrdersDetailsRow(12, 40, 2.5D, 1.25D) stores 2.5 as the item weight and 1.25 as the
		''' product weight.
		''' </summary>
		Public Overloads Function AddOrdersDetailsRow(ByVal orderID As Integer, ByVal productID As Integer, ByVal orderItemWeight As Decimal, ByVal productWeight As Decimal) As OrdersDetailsRow
			Dim rowOrdersDetailsRow As OrdersDetailsRow
			rowOrdersDetailsRow = CType(Me.NewRow, OrdersDetailsRow)
			rowOrdersDetailsRow.ItemArray = New Object() {orderID, productID, orderItemWeight, productWeight}
			Me.Rows.Add(rowOrdersDetailsRow)
			Return rowOrdersDetailsRow
		End Function

		Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
			Return Me.Rows.GetEnumerator
		End Function

		Public Overrides Function Clone() As System.Data.DataTable
			Dim cln As OrdersDetailsDataTable = CType(MyBase.Clone, OrdersDetailsDataTable)
			cln.InitVars()
			Return cln
		End Function

		''' <summary>
		''' Name lookup as in the Delivery table; a missing column leaves its field Nothing.
		''' </summary>
		Friend Sub InitVars()
			Me.columnOrderID = MyBase.Columns("OrderID")
			Me.columnProductID = MyBase.Columns("ProductID")
			Me.columnOrderItemWeight = MyBase.Columns("OrderItemWeight")
			Me.columnProductWeight = MyBase.Columns("ProductWeight")
		End Sub

		''' <summary>
		''' Creates the columns in the order AddOrdersDetailsRow expects, all defaulting to DBNull.
		''' The two weight columns are System.Decimal, so values assigned to them are converted to
		''' Decimal.
		''' </summary>
		Public Sub InitClass()
			Me.columnOrderID = New System.Data.DataColumn("OrderID", GetType(System.Int32), "", System.Data.MappingType.Element)
			Me.columnOrderID.Caption = "Order ID"
			Me.columnOrderID.DefaultValue = System.Convert.DBNull
			Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnOrderID.ExtendedProperties.Add("IsKey", "false")
			Me.columnOrderID.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnOrderID.ExtendedProperties.Add("DeklaritType", "int")
			Me.columnOrderID.ExtendedProperties.Add("Description", "Order ID")
			Me.columnOrderID.ExtendedProperties.Add("Length", "5")
			Me.columnOrderID.ExtendedProperties.Add("Decimals", "0")
			Me.columnOrderID.ExtendedProperties.Add("IsDomainAttribute", "true")
			Me.columnOrderID.ExtendedProperties.Add("DomainType", "AutoIDType")
			Me.columnOrderID.ExtendedProperties.Add("AllowDBNulls", "false")
			Me.columnOrderID.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnOrderID.ExtendedProperties.Add("Deklarit.InternalName", "OrderID")
			Me.Columns.Add(Me.columnOrderID)
			Me.columnProductID = New System.Data.DataColumn("ProductID", GetType(System.Int32), "", System.Data.MappingType.Element)
			Me.columnProductID.Caption = "Product ID"
			Me.columnProductID.DefaultValue = System.Convert.DBNull
			Me.columnProductID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnProductID.ExtendedProperties.Add("IsKey", "false")
			Me.columnProductID.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnProductID.ExtendedProperties.Add("DeklaritType", "int")
			Me.columnProductID.ExtendedProperties.Add("Description", "Product ID")
			Me.columnProductID.ExtendedProperties.Add("Length", "5")
			Me.columnProductID.ExtendedProperties.Add("Decimals", "0")
			Me.columnProductID.ExtendedProperties.Add("IsDomainAttribute", "true")
			Me.columnProductID.ExtendedProperties.Add("DomainType", "AutoIDType")
			Me.columnProductID.ExtendedProperties.Add("AllowDBNulls", "false")
			Me.columnProductID.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnProductID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnProductID.ExtendedProperties.Add("Deklarit.InternalName", "ProductID")
			Me.Columns.Add(Me.columnProductID)
			Me.columnOrderItemWeight = New System.Data.DataColumn("OrderItemWeight", GetType(System.Decimal), "", System.Data.MappingType.Element)
			Me.columnOrderItemWeight.Caption = "Order Item Weight"
			Me.columnOrderItemWeight.DefaultValue = System.Convert.DBNull
			Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnOrderItemWeight.ExtendedProperties.Add("IsKey", "false")
			Me.columnOrderItemWeight.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnOrderItemWeight.ExtendedProperties.Add("DeklaritType", "int")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Description", "Order Item Weight")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Length", "5")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Decimals", "2")
			Me.columnOrderItemWeight.ExtendedProperties.Add("IsDomainAttribute", "true")
			Me.columnOrderItemWeight.ExtendedProperties.Add("DomainType", "WeightType")
			Me.columnOrderItemWeight.ExtendedProperties.Add("AllowDBNulls", "true")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnOrderItemWeight.ExtendedProperties.Add("Deklarit.InternalName", "OrderItemWeight")
			Me.Columns.Add(Me.columnOrderItemWeight)
			Me.columnProductWeight = New System.Data.DataColumn("ProductWeight", GetType(System.Decimal), "", System.Data.MappingType.Element)
			Me.columnProductWeight.Caption = "Product Weight"
			Me.columnProductWeight.DefaultValue = System.Convert.DBNull
			Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
			Me.columnProductWeight.ExtendedProperties.Add("IsKey", "false")
			Me.columnProductWeight.ExtendedProperties.Add("ReadOnly", "true")
			Me.columnProductWeight.ExtendedProperties.Add("DeklaritType", "int")
			Me.columnProductWeight.ExtendedProperties.Add("Description", "Product Weight")
			Me.columnProductWeight.ExtendedProperties.Add("Length", "5")
			Me.columnProductWeight.ExtendedProperties.Add("Decimals", "2")
			Me.columnProductWeight.ExtendedProperties.Add("AllowDBNulls", "true")
			Me.columnProductWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
			Me.columnProductWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			Me.columnProductWeight.ExtendedProperties.Add("Deklarit.InternalName", "ProductWeight")
			Me.Columns.Add(Me.columnProductWeight)
			' Names Delivery as the parent level only as text. This class adds no DataRelation, so
			' no constraint ties an order line to a delivery row.
			ExtendedProperties.Add("ParentLvl", "Delivery")
			ExtendedProperties.Add("Description", "OrdersDetails")
		End Sub

		''' <summary>
		''' Returns a detached row with every column DBNull; add it with AddOrdersDetailsRow.
		''' </summary>
		Public Function NewOrdersDetailsRow() As OrdersDetailsRow
			Return CType(Me.NewRow, OrdersDetailsRow)
		End Function

		''' <summary>
		''' Ensures every row of this table is an OrdersDetailsRow, which the typed casts rely on.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
			Return New OrdersDetailsRow(builder)
		End Function

		Protected Overrides Function GetRowType() As System.Type
			Return GetType(OrdersDetailsRow)
		End Function

		''' <summary>
		''' The base event runs first, and the typed event is raised only when a handler is
		''' attached; the three overrides below follow the same pattern.
		''' </summary>
		Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			If (Not Me.OrdersDetailsRowChangedEvent Is Nothing) Then
				RaiseEvent OrdersDetailsRowChanged(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
			End If
		End Sub

		Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			If (Not Me.OrdersDetailsRowChangingEvent Is Nothing) Then
				RaiseEvent OrdersDetailsRowChanging(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
			End If
		End Sub

		Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			If (Not Me.OrdersDetailsRowDeletedEvent Is Nothing) Then
				RaiseEvent OrdersDetailsRowDeleted(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
			End If
		End Sub

		''' <summary>
		''' Fires while the row's values are still readable.
		''' </summary>
		Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			If (Not Me.OrdersDetailsRowDeletingEvent Is Nothing) Then
				RaiseEvent OrdersDetailsRowDeleting(Me, New OrdersDetailsRowChangeEvent(CType(e.Row, OrdersDetailsRow), e.Action))
			End If
		End Sub

		''' <summary>
		''' Removes the row immediately rather than marking it Deleted.
		''' </summary>
		Public Sub RemoveOrdersDetailsRow(ByVal row As OrdersDetailsRow)
			Me.Rows.Remove(row)
		End Sub

	End Class

	''' <summary>
	''' Typed row over the Delivery columns. Each property reads and writes through the owning
	''' table's cached column fields, and the Is/SetNull helpers handle DBNull.
	''' </summary>
	Public Class DeliveryRow
		Inherits System.Data.DataRow

		''' <summary>
		''' The owning table is cast once at construction; this is valid because only
		''' DeliveryDataTable.NewRowFromBuilder creates these rows.
		''' </summary>
		Private tableDelivery As DeliveryDataTable

		Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
			MyBase.New(rb)
			Me.tableDelivery = CType(Me.Table, DeliveryDataTable)
		End Sub

		''' <summary>
		''' A DBNull value makes the Integer cast throw InvalidCastException, which is rethrown as
		''' StrongTypingException with the original as inner exception. A row from NewDeliveryRow
		''' throws here until DeliveryID is set, so check IsDeliveryIDNull first.
		''' </summary>
		Public Property DeliveryID() As Integer
			Get
				Try
					Return CType(Me(Me.tableDelivery.DeliveryIDColumn), Integer)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value DeliveryID because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As Integer)
				' Writes into the column; if the row is attached, the table's changing and changed
				' events fire around the write.
				Me(Me.tableDelivery.DeliveryIDColumn) = Value
			End Set
		End Property

		''' <summary>
		''' Probe to call before the getter; it is True for every column of a freshly created row.
		''' </summary>
		Public Function IsDeliveryIDNull() As Boolean
			Return Me.IsNull(Me.tableDelivery.DeliveryIDColumn)
		End Function

		''' <summary>
		''' Stores DBNull, so IsDeliveryIDNull then returns True and the getter throws again.
		''' </summary>
		Public Sub SetDeliveryIDNull()
			Me(Me.tableDelivery.DeliveryIDColumn) = System.Convert.DBNull
		End Sub

		''' <summary>
		''' Same DBNull guard as DeliveryID.
		''' </summary>
		Public Property VehicleID() As Integer
			Get
				Try
					Return CType(Me(Me.tableDelivery.VehicleIDColumn), Integer)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value VehicleID because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As Integer)
				Me(Me.tableDelivery.VehicleIDColumn) = Value
			End Set
		End Property

		''' <summary>
		''' True until a vehicle is assigned.
		''' </summary>
		Public Function IsVehicleIDNull() As Boolean
			Return Me.IsNull(Me.tableDelivery.VehicleIDColumn)
		End Function

		Public Sub SetVehicleIDNull()
			Me(Me.tableDelivery.VehicleIDColumn) = System.Convert.DBNull
		End Sub

		''' <summary>
		''' A null DeliveryDate throws StrongTypingException; the getter returns no default date.
		''' </summary>
		Public Property DeliveryDate() As Date
			Get
				Try
					Return CType(Me(Me.tableDelivery.DeliveryDateColumn), Date)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value DeliveryDate because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As Date)
				Me(Me.tableDelivery.DeliveryDateColumn) = Value
			End Set
		End Property

		''' <summary>
		''' Check this before reading DeliveryDate on rows whose date may be unset.
		''' </summary>
		Public Function IsDeliveryDateNull() As Boolean
			Return Me.IsNull(Me.tableDelivery.DeliveryDateColumn)
		End Function

		Public Sub SetDeliveryDateNull()
			Me(Me.tableDelivery.DeliveryDateColumn) = System.Convert.DBNull
		End Sub

		''' <summary>
		''' Uses the same cast-and-catch wrapper as the other getters; call IsCarPlateNull before
		''' reading a plate that may be unset.
		''' </summary>
		Public Property CarPlate() As String
			Get
				Try
					Return CType(Me(Me.tableDelivery.CarPlateColumn), String)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value CarPlate because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As String)
				' Subject to the column's 50-character MaxLength.
				Me(Me.tableDelivery.CarPlateColumn) = Value
			End Set
		End Property

		Public Function IsCarPlateNull() As Boolean
			Return Me.IsNull(Me.tableDelivery.CarPlateColumn)
		End Function

		Public Sub SetCarPlateNull()
			Me(Me.tableDelivery.CarPlateColumn) = System.Convert.DBNull
		End Sub

	End Class

	''' <summary>
	''' Event arguments for the typed Delivery events, holding the row and the DataRowAction taken
	''' from the base event.
	''' </summary>
	Public Class DeliveryRowChangeEvent
		Inherits EventArgs

		Private eventRow As DeliveryRow

		Private eventAction As System.Data.DataRowAction

		Public Sub New(ByVal row As DeliveryRow, ByVal action As System.Data.DataRowAction)
			MyBase.New()
			Me.eventRow = row
			Me.eventAction = action
		End Sub

		Public ReadOnly Property Row() As DeliveryRow
			Get
				Return Me.eventRow
			End Get
		End Property

		''' <summary>
		''' For example Add when a row is added, Change for an edit, Delete for a deletion.
		''' </summary>
		Public ReadOnly Property Action() As System.Data.DataRowAction
			Get
				Return Me.eventAction
			End Get
		End Property

	End Class

	''' <summary>
	''' Typed row over the OrdersDetails columns, built the same way as DeliveryRow.
	''' </summary>
	Public Class OrdersDetailsRow
		Inherits System.Data.DataRow

		''' <summary>
		''' Cached owning table; the cast holds because only OrdersDetailsDataTable creates these
		''' rows.
		''' </summary>
		Private tableOrdersDetails As OrdersDetailsDataTable

		Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
			MyBase.New(rb)
			Me.tableOrdersDetails = CType(Me.Table, OrdersDetailsDataTable)
		End Sub

		''' <summary>
		''' A DBNull order ID surfaces as StrongTypingException; test IsOrderIDNull first.
		''' </summary>
		Public Property OrderID() As Integer
			Get
				Try
					Return CType(Me(Me.tableOrdersDetails.OrderIDColumn), Integer)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value OrderID because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As Integer)
				Me(Me.tableOrdersDetails.OrderIDColumn) = Value
			End Set
		End Property

		Public Function IsOrderIDNull() As Boolean
			Return Me.IsNull(Me.tableOrdersDetails.OrderIDColumn)
		End Function

		Public Sub SetOrderIDNull()
			Me(Me.tableOrdersDetails.OrderIDColumn) = System.Convert.DBNull
		End Sub

		''' <summary>
		''' Same guard as OrderID.
		''' </summary>
		Public Property ProductID() As Integer
			Get
				Try
					Return CType(Me(Me.tableOrdersDetails.ProductIDColumn), Integer)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value ProductID because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As Integer)
				Me(Me.tableOrdersDetails.ProductIDColumn) = Value
			End Set
		End Property

		Public Function IsProductIDNull() As Boolean
			Return Me.IsNull(Me.tableOrdersDetails.ProductIDColumn)
		End Function

		Public Sub SetProductIDNull()
			Me(Me.tableOrdersDetails.ProductIDColumn) = System.Convert.DBNull
		End Sub

		''' <summary>
		''' Decimal read with the same DBNull guard: an unset weight throws instead of returning
		''' zero.
		''' </summary>
		Public Property OrderItemWeight() As Decimal
			Get
				Try
					Return CType(Me(Me.tableOrdersDetails.OrderItemWeightColumn), Decimal)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value OrderItemWeight because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As Decimal)
				Me(Me.tableOrdersDetails.OrderItemWeightColumn) = Value
			End Set
		End Property

		Public Function IsOrderItemWeightNull() As Boolean
			Return Me.IsNull(Me.tableOrdersDetails.OrderItemWeightColumn)
		End Function

		''' <summary>
		''' Marks the weight unknown; afterwards the getter throws until a value is set again.
		''' </summary>
		Public Sub SetOrderItemWeightNull()
			Me(Me.tableOrdersDetails.OrderItemWeightColumn) = System.Convert.DBNull
		End Sub

		''' <summary>
		''' Same guard as OrderItemWeight.
		''' </summary>
		Public Property ProductWeight() As Decimal
			Get
				Try
					Return CType(Me(Me.tableOrdersDetails.ProductWeightColumn), Decimal)
				Catch e As System.InvalidCastException
					Throw New System.Data.StrongTypingException("Cannot get value ProductWeight because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As Decimal)
				Me(Me.tableOrdersDetails.ProductWeightColumn) = Value
			End Set
		End Property

		''' <summary>
		''' True for new rows and for rows loaded with no product weight.
		''' </summary>
		Public Function IsProductWeightNull() As Boolean
			Return Me.IsNull(Me.tableOrdersDetails.ProductWeightColumn)
		End Function

		Public Sub SetProductWeightNull()
			Me(Me.tableOrdersDetails.ProductWeightColumn) = System.Convert.DBNull
		End Sub

	End Class

	''' <summary>
	''' Event arguments for the typed OrdersDetails events; the row and action are fixed at
	''' construction.
	''' </summary>
	Public Class OrdersDetailsRowChangeEvent
		Inherits EventArgs

		Private eventRow As OrdersDetailsRow

		Private eventAction As System.Data.DataRowAction

		Public Sub New(ByVal row As OrdersDetailsRow, ByVal action As System.Data.DataRowAction)
			MyBase.New()
			Me.eventRow = row
			Me.eventAction = action
		End Sub

		Public ReadOnly Property Row() As OrdersDetailsRow
			Get
				Return Me.eventRow
			End Get
		End Property

		Public ReadOnly Property Action() As System.Data.DataRowAction
			Get
				Return Me.eventAction
			End Get
		End Property

	End Class

End Class
