Option Explicit On
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports System.Data
Imports System.Runtime.Serialization

<Serializable(), _
 DesignerAttribute("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class ProductTypeDataSet
    Inherits DataSet

	Public tableProductType As ProductTypeDataTable

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
	Public ReadOnly Property ProductType() As ProductTypeDataTable
		Get
			Return Me.tableProductType
		End Get
	End Property

    Public Sub New()
        MyBase.New()

		InitClass()

    End Sub

    Protected Overrides Function GetSchemaSerializable() As Xml.Schema.XmlSchema
        Dim stream As New MemoryStream()
        WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        Reset()

        Dim ds As DataSet = New DataSet()
        ds.ReadXml(reader)

		If Not (ds.Tables("ProductType") Is Nothing) Then
			Tables.Add(New ProductTypeDataTable(ds.Tables("ProductType")))
		End If

		Me.DataSetName = ds.DataSetName
		Me.Prefix = ds.Prefix
		Me.Namespace = ds.Namespace
		Me.Locale = ds.Locale
		Me.CaseSensitive = ds.CaseSensitive
		Me.EnforceConstraints = ds.EnforceConstraints
		Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
		Me.InitVars()
	End Sub

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()

        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If Not (strSchema Is Nothing) Then
            Dim ds As DataSet = New DataSet()
            Dim schemaReader As New XmlTextReader(New System.IO.StringReader(strSchema))
            schemaReader.XmlResolver = Nothing
            ds.ReadXmlSchema(schemaReader)
			If Not (ds.Tables("ProductType") Is Nothing) Then
				Tables.Add(New ProductTypeDataTable(ds.Tables("ProductType")))
			End If

			Me.DataSetName = ds.DataSetName
			Me.Prefix = ds.Prefix
			Me.Namespace = ds.Namespace
			Me.Locale = ds.Locale
			Me.CaseSensitive = ds.CaseSensitive
			Me.EnforceConstraints = ds.EnforceConstraints
			Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
			Me.InitVars()
        Else
            InitClass()
        End If

        GetSerializationData(info, context)
    End Sub

    Private Sub InitClass()
        DataSetName = "ProductTypeDataSet"
		Me.Namespace = "http://www.tempuri.org/ProductType"

		tableProductType = New ProductTypeDataTable

		Tables.Add(tableProductType)

		ExtendedProperties.Add("DataAdapterName", "ProductTypeDataAdapter")
		ExtendedProperties.Add("Deklarit.PermissionBaseId", "2003")
		ExtendedProperties.Add("DataSetName", "ProductTypeDataSet")
		ExtendedProperties.Add("DataAdapterInterfaceName", "IProductTypeDataAdapter")
		ExtendedProperties.Add("ObjectName", "ProductType")
		ExtendedProperties.Add("ObjectDescription", "ProductType")
		ExtendedProperties.Add("ObjectType", "BusinessComponent")
		ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
		ExtendedProperties.Add("NameSpace", "SMS")

		ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
		ExtendedProperties.Add("CachePriority", "Medium")
    End Sub

    Public Overrides Function Clone() As System.Data.DataSet
        Dim cln As ProductTypeDataSet = CType(MyBase.Clone, ProductTypeDataSet)
        cln.InitVars()
        Return cln
    End Function

	Friend Sub InitVars()
		tableProductType = CType(Tables("ProductType"), ProductTypeDataTable)
		If Not (tableProductType Is Nothing) Then
			tableProductType.InitVars()
		End If
	End Sub

    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

	Private Function ShouldSerializeProductType() As Boolean
		Return False
	End Function

	<Serializable()> _
	Public Class ProductTypeDataTable
		Inherits DataTable
		Implements System.Collections.IEnumerable

		Public columnProductTypeID As DataColumn
		Public columnProductType As DataColumn

		Friend Sub New()
			MyBase.New("ProductType")
			InitClass()
		End Sub

		Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
			MyBase.New(info, context)
			InitVars()
		End Sub

		Friend Sub New(ByVal table As DataTable)
			MyBase.New(table.TableName)
			If table.CaseSensitive <> table.DataSet.CaseSensitive Then
				Me.CaseSensitive = table.CaseSensitive
			End If
			If table.Locale.ToString <> table.DataSet.Locale.ToString Then
				Me.Locale = table.Locale
			End If
			If table.Namespace <> table.DataSet.Namespace Then
				Me.Namespace = table.Namespace
			End If
			Me.Prefix = table.Prefix
			Me.MinimumCapacity = table.MinimumCapacity
			Me.DisplayExpression = table.DisplayExpression
		End Sub

		Public ReadOnly Property Count() As Int32
			Get
				Return Me.Rows.Count
			End Get
		End Property

		Public ReadOnly Property ProductTypeIDColumn() As DataColumn
			Get
				Return Me.columnProductTypeID
			End Get
		End Property

		Public ReadOnly Property ProductTypeColumn() As DataColumn
			Get
				Return Me.columnProductType
			End Get
		End Property

		Default Public ReadOnly Property Item(ByVal index As Int32) As ProductTypeRow
			Get
				Return CType(Me.Rows(index), ProductTypeRow)
			End Get
		End Property

		Public Event ProductTypeRowChanged As ProductTypeRowChangeEventHandler
		Public Event ProductTypeRowChanging As ProductTypeRowChangeEventHandler
		Public Event ProductTypeRowDeleted As ProductTypeRowChangeEventHandler
		Public Event ProductTypeRowDeleting As ProductTypeRowChangeEventHandler

		Public Overloads Sub AddProductTypeRow(ByVal row As ProductTypeRow)
			Me.Rows.Add(row)
		End Sub

		Public Overloads Function AddProductTypeRow(ByVal productType As String) As ProductTypeRow
			Dim row As ProductTypeRow = CType(Me.NewRow, ProductTypeRow)
			row("ProductType") = productType
			Me.Rows.Add(row)
			Return row
		End Function

		Public Function FindByProductTypeID(ByVal productTypeID As Integer) As ProductTypeRow
			Return CType(Me.Rows.Find(New Object() {productTypeID}), ProductTypeRow)
		End Function

		Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
			Return Me.Rows.GetEnumerator
		End Function

		Public Overrides Function Clone() As DataTable
			Dim cln As ProductTypeDataTable = CType(MyBase.Clone, ProductTypeDataTable)
			cln.InitVars()
			Return cln
		End Function

		Friend Sub InitVars()
			Me.columnProductTypeID = Me.Columns("ProductTypeID")
			Me.columnProductType = Me.Columns("ProductType")
		End Sub

		Public Sub InitClass()
			Me.columnProductTypeID = New DataColumn("ProductTypeID", GetType(System.Int32)	, "", System.Data.MappingType.Element	)
			columnProductTypeID.AllowDBNull = False
			columnProductTypeID.Caption = "Product Type ID"
			columnProductTypeID.Unique = True
			columnProductTypeID.AutoIncrement = True
			columnProductTypeID.AutoIncrementSeed = -1
			columnProductTypeID.AutoIncrementStep = -1

			columnProductTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			columnProductTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			columnProductTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			columnProductTypeID.ExtendedProperties.Add("AutoNumber", "true")
			columnProductTypeID.ExtendedProperties.Add("IsKey", "true")
			columnProductTypeID.ExtendedProperties.Add("ReadOnly", "false")
			columnProductTypeID.ExtendedProperties.Add("DeklaritType", "int")
			columnProductTypeID.ExtendedProperties.Add("Description", "Product Type ID")
			columnProductTypeID.ExtendedProperties.Add("Length", "5")
			columnProductTypeID.ExtendedProperties.Add("Decimals", "0")
			columnProductTypeID.ExtendedProperties.Add("IsDomainAttribute", "true")
			columnProductTypeID.ExtendedProperties.Add("DomainType", "AutoIDType")
			columnProductTypeID.ExtendedProperties.Add("AllowDBNulls", "false")
			columnProductTypeID.ExtendedProperties.Add("IsInReader", "true")
			columnProductTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
			columnProductTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			columnProductTypeID.ExtendedProperties.Add("Deklarit.InternalName", "ProductTypeID")
			Me.Columns.Add(columnProductTypeID)
			Me.columnProductType = New DataColumn("ProductType", GetType(System.String)	, "", System.Data.MappingType.Element	)
			columnProductType.AllowDBNull = False
			columnProductType.Caption = "Product Type"
			columnProductType.MaxLength = 50
			columnProductType.DefaultValue = System.Convert.DBNull

			columnProductType.ExtendedProperties.Add("Deklarit.IsDescription", "false")
			columnProductType.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
			columnProductType.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
			columnProductType.ExtendedProperties.Add("IsKey", "false")
			columnProductType.ExtendedProperties.Add("ReadOnly", "false")
			columnProductType.ExtendedProperties.Add("DeklaritType", "svchar")
			columnProductType.ExtendedProperties.Add("Description", "Product Type")
			columnProductType.ExtendedProperties.Add("Length", "50")
			columnProductType.ExtendedProperties.Add("Decimals", "0")
			columnProductType.ExtendedProperties.Add("AllowDBNulls", "false")
			columnProductType.ExtendedProperties.Add("IsInReader", "true")
			columnProductType.ExtendedProperties.Add("Deklarit.Casing", "default")
			columnProductType.ExtendedProperties.Add("Deklarit.IsPassword", "false")
			columnProductType.ExtendedProperties.Add("Deklarit.InternalName", "ProductType")
			Me.Columns.Add(columnProductType)
			Me.PrimaryKey = New DataColumn() {columnProductTypeID}

			ExtendedProperties.Add("ParentLvl", "")
			ExtendedProperties.Add("LevelName", "ProductType")
			ExtendedProperties.Add("Description", "ProductType")
			ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
		End Sub

		Public Function NewProductTypeRow() As ProductTypeRow
			Dim row As ProductTypeRow = CType(Me.NewRow, ProductTypeRow)
			Return row
		End Function

		Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
			Return New ProductTypeRow(builder)
		End Function

		Protected Overrides Function GetRowType() As System.Type
			Return GetType(ProductTypeRow)
		End Function

		Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			RaiseEvent ProductTypeRowChanged(Me, New ProductTypeRowChangeEvent(CType(e.Row, ProductTypeRow), e.Action))
		End Sub

		Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			RaiseEvent ProductTypeRowChanging(Me, New ProductTypeRowChangeEvent(CType(e.Row, ProductTypeRow), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			RaiseEvent ProductTypeRowDeleted(Me, New ProductTypeRowChangeEvent(CType(e.Row, ProductTypeRow), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			RaiseEvent ProductTypeRowDeleting(Me, New ProductTypeRowChangeEvent(CType(e.Row, ProductTypeRow), e.Action))
		End Sub

		Public Sub RemoveProductTypeRow(ByVal row As ProductTypeRow)
			Me.Rows.Remove(row)
		End Sub

	End Class

	Public Class ProductTypeRow
		Inherits DataRow

		Public tableProductType As ProductTypeDataTable

		Friend Sub New(ByVal rb As DataRowBuilder)
			MyBase.New(rb)
			Me.tableProductType = CType(Me.Table, ProductTypeDataTable)
		End Sub

		Public Property ProductTypeID() As Integer
			Get
				Return CType(Me(Me.tableProductType.ProductTypeIDColumn), Int32)
			End Get
			Set(ByVal Value As Integer)
				Me(Me.tableProductType.ProductTypeIDColumn) = Value
			End Set
		End Property

		Public Function IsProductTypeIDNull() As Boolean
			Return Me.IsNull(Me.tableProductType.ProductTypeIDColumn)
		End Function

		Public Property ProductType() As String
			Get
				Try
					Return CType(Me(Me.tableProductType.ProductTypeColumn), String)
				Catch e As InvalidCastException
					Throw New StrongTypingException("Cannot get value ProductType because it is DBNull.", e)
				End Try
			End Get
			Set(ByVal Value As String)
				Me(Me.tableProductType.ProductTypeColumn) = Value
			End Set
		End Property

		Public Function IsProductTypeNull() As Boolean
			Return Me.IsNull(Me.tableProductType.ProductTypeColumn)
		End Function

		Public Sub SetProductTypeNull()
			Me(Me.tableProductType.ProductTypeColumn) = System.Convert.DBNull
		End Sub

	End Class

	Public Class ProductTypeRowChangeEvent
		Inherits EventArgs

        Public eventRow As ProductTypeRow
        Public eventAction As DataRowAction

		Public Sub New(ByVal row As ProductTypeRow, ByVal action As DataRowAction)
			MyBase.New()
			Me.eventRow = row
			Me.eventAction = action
		End Sub

		Public ReadOnly Property Row() As ProductTypeRow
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


    Public Delegate Sub ProductTypeRowChangeEventHandler(ByVal sender As Object, ByVal e As ProductTypeRowChangeEvent)

End Class
