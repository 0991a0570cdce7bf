Option Strict Off
Option Explicit On

''' <summary>
''' Typed DataSet with three tables: Specials is the parent, and SpecialsProducts and
''' SpecialsCompany are its children, joined on SpecialID. Every way of building an instance ends by
''' setting the three table fields. A new instance, binary deserialization without a stored schema,
''' and the schema the constructor produces get them from InitClass, which builds the schema in
''' code. The XML read path and Clone get them from InitVars, which finds the tables by name. Code
''' that reads a table property before either step sees Nothing.
''' </summary>
<System.Serializable(), _
 System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class SpecialsDataSet
		Inherits System.Data.DataSet

#Region " Class Member Declarations "
        ''' <summary>
        ''' Cached reference to the SpecialsProducts table held in Tables. InitClass or InitVars
        ''' sets it; it stays Nothing when a deserialized source had no table of that name.
        ''' </summary>
        Public tableSpecialsProducts As SpecialsProductsDataTable
        ''' <summary>
        ''' Cached reference to the SpecialsCompany table, set and cleared under the same rules as
        ''' the product table field.
        ''' </summary>
        Public tableSpecialsCompany As SpecialsCompanyDataTable
        ''' <summary>
        ''' Cached reference to the parent Specials table, whose SpecialID column is the parent key
        ''' of both relations.
        ''' </summary>
        Public tableSpecials As SpecialsDataTable
#End Region

#Region " Typed Data Set Generated Functions "
		''' <summary>
		''' Builds the whole schema in code, so a fresh instance always has all three tables and
		''' both relations but no rows.
		''' </summary>
		Public Sub New()
			InitClass()
		End Sub

  ''' <summary>
  ''' Content visibility makes the designer serializer write out the table's contents rather than
  ''' assign the property, which has no setter.
  ''' </summary>
  <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public ReadOnly Property [SpecialsProducts]() As SpecialsProductsDataTable
   Get
    ' Returns Nothing only after an XML read or deserialization whose source lacked this table.
    Return Me.tableSpecialsProducts
   End Get
  End Property

  <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public ReadOnly Property [SpecialsCompany]() As SpecialsCompanyDataTable
   Get
    Return Me.tableSpecialsCompany
   End Get
  End Property

  <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public ReadOnly Property [Specials]() As SpecialsDataTable
   Get
    Return Me.tableSpecials
   End Get
  End Property

  ''' <summary>
  ''' Produces the schema used for XML serialization. It writes this set's schema into memory and
  ''' parses it back as an XmlSchema object.
  ''' </summary>
  Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
   Dim stream As New System.IO.MemoryStream()
   ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8, its default.
   Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
   ' Rewinds after writing; otherwise the reader would start at the end of the stream and find no
   ' schema.
   stream.Position = 0
   Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
  End Function

  ''' <summary>
  ''' Rebuilds this instance from XML. It clears the instance, reads the XML into an untyped
  ''' DataSet, adds an empty typed table for each known table name it finds, and copies the
  ''' set-level settings. It then merges in the columns and rows and rebinds the typed fields.
  ''' </summary>
  Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
   ' Reset drops the tables, relations and rows the constructor built, so the typed tables added
   ' below do not clash by name with existing ones.
   Me.Reset()
   ' Reading into an untyped set first lets the XML decide which tables and columns exist before
   ' any typed table is created.
   Dim ds As New System.Data.DataSet()
   ds.ReadXml(reader)
   ' Names are matched exactly. A table missing from the XML is not created, and its typed
   ' property later returns Nothing.
   If (Not (ds.Tables("SpecialsProducts")) Is Nothing) Then
    ' The copy constructor takes only the name and table-level settings, not columns or rows;
    ' those arrive with the Merge below.
    Me.Tables.Add(New SpecialsProductsDataTable(ds.Tables("SpecialsProducts")))
   End If
   If (Not (ds.Tables("SpecialsCompany")) Is Nothing) Then
    Me.Tables.Add(New SpecialsCompanyDataTable(ds.Tables("SpecialsCompany")))
   End If
   If (Not (ds.Tables("Specials")) Is Nothing) Then
    Me.Tables.Add(New SpecialsDataTable(ds.Tables("Specials")))
   End If
   ' The name, prefix, namespace, locale and case rules follow the XML source instead of the
   ' values InitClass would have set.
   Me.DataSetName = ds.DataSetName
   Me.Prefix = ds.Prefix
   Me.Namespace = ds.Namespace
   Me.Locale = ds.Locale
   Me.CaseSensitive = ds.CaseSensitive
   ' Constraint enforcement also follows the source, so rows merged below are checked only if the
   ' source enforced constraints.
   Me.EnforceConstraints = ds.EnforceConstraints
   ' MissingSchemaAction.Add creates each column in the empty typed tables before copying rows. It
   ' also adds any other table in the XML as a plain table. With preserveChanges False, incoming
   ' values overwrite.
   Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
   ' Reset left the fields pointing at the removed tables. InitVars points them at the new tables
   ' and binds each table's column fields, which exist only now that Merge has added the columns.
   Me.InitVars()
  End Sub

  ''' <summary>
  ''' Constructor used by runtime serialization. The schema arrives as XML text under the
  ''' "XmlSchema" entry, and GetSerializationData restores the rows at the end.
  ''' </summary>
  Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
   Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
   ' A Nothing value means no schema text was stored, and the schema is then built from code in
   ' the Else branch.
   If (Not (strSchema) Is Nothing) Then
    Dim ds As New System.Data.DataSet()
    ' ReadXmlSchema loads structure only, so ds holds tables and columns but no rows.
    ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
    ' Same name-by-name creation of empty typed tables as the XML read path, so a table absent
    ' from the stored schema stays absent.
    If (Not (ds.Tables("SpecialsProducts")) Is Nothing) Then
     Me.Tables.Add(New SpecialsProductsDataTable(ds.Tables("SpecialsProducts")))
    End If
    If (Not (ds.Tables("SpecialsCompany")) Is Nothing) Then
     Me.Tables.Add(New SpecialsCompanyDataTable(ds.Tables("SpecialsCompany")))
    End If
    If (Not (ds.Tables("Specials")) Is Nothing) Then
     Me.Tables.Add(New SpecialsDataTable(ds.Tables("Specials")))
    End If
    Me.DataSetName = ds.DataSetName
    Me.Prefix = ds.Prefix
    Me.Namespace = ds.Namespace
    Me.Locale = ds.Locale
    Me.CaseSensitive = ds.CaseSensitive
    Me.EnforceConstraints = ds.EnforceConstraints
    ' The merge copies column definitions into the empty typed tables; ds has no rows to bring
    ' along.
    Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
    ' Binds the table fields and their column fields to the tables now present in the collection.
    Me.InitVars()
   Else
    ' Without a stored schema, the tables and relations are built exactly as the parameterless
    ' constructor builds them.
    Me.InitClass()
   End If
   ' Runs last, once the tables and columns exist, so the serialized rows have somewhere to load.
   Me.GetSerializationData(info, context)
  End Sub

  ''' <summary>
  ''' Builds the schema in code. The order matters: the three tables must be in Tables before the
  ''' relations look them up by name. Each table's own InitClass, run by its constructor, has
  ''' already created the SpecialID columns those lookups use.
  ''' </summary>
  Private Sub InitClass()
   Me.DataSetName = "SpecialsDataSet"
   Me.Namespace = "http://www.tempuri.org/Specials"
   Me.tableSpecialsProducts = New SpecialsProductsDataTable()
   ' Adding the table to the collection makes it reachable through Me.Tables by name, which the
   ' relation lines below depend on.
   Me.Tables.Add(Me.tableSpecialsProducts)
   Me.tableSpecialsCompany = New SpecialsCompanyDataTable()
   Me.Tables.Add(Me.tableSpecialsCompany)
   Me.tableSpecials = New SpecialsDataTable()
   Me.Tables.Add(Me.tableSpecials)
   ' Adding a relation from column arrays also creates a unique constraint on Specials.SpecialID
   ' and a foreign key on the child SpecialID. The foreign key cascades deletes and key changes by
   ' default. For example, changing a Specials row's SpecialID from -1 to 42 moves its product
   ' rows to 42, and deleting that row deletes them.
   Me.Relations.Add("Specials_SpecialsProducts", New System.Data.DataColumn() {Me.Tables("Specials").Columns("SpecialID")}, New System.Data.DataColumn() {Me.Tables("SpecialsProducts").Columns("SpecialID")})
   ' A nested relation writes each product row inside its promotion's element when the set is
   ' saved as XML.
   Me.Relations("Specials_SpecialsProducts").Nested = True
   ' Same parent key, foreign key and cascade behaviour for the company rows taking part in each
   ' promotion.
   Me.Relations.Add("Specials_SpecialsCompany", New System.Data.DataColumn() {Me.Tables("Specials").Columns("SpecialID")}, New System.Data.DataColumn() {Me.Tables("SpecialsCompany").Columns("SpecialID")})
   Me.Relations("Specials_SpecialsCompany").Nested = True
   ' Extended properties are metadata for the designer and the data-access tooling. Nothing in
   ' this class reads them back or changes behaviour because of them.
   Me.ExtendedProperties.Add("DataAdapterName", "SpecialsDataAdapter")
   Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2060")
   Me.ExtendedProperties.Add("DataSetName", "SpecialsDataSet")
   Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ISpecialsDataAdapter")
   Me.ExtendedProperties.Add("ObjectName", "Specials")
   Me.ExtendedProperties.Add("ObjectDescription", "Specials")
   Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
   Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
   Me.ExtendedProperties.Add("NameSpace", "SMS")
   Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
   Me.ExtendedProperties.Add("CachePriority", "Medium")
  End Sub

  ''' <summary>
  ''' Clone copies the structure without rows. InitVars then rebinds the clone's typed fields by
  ''' name to the tables in the clone's own collection.
  ''' </summary>
  Public Overrides Function Clone() As System.Data.DataSet
   Dim cln As SpecialsDataSet = CType(MyBase.Clone(), SpecialsDataSet)
   cln.InitVars()
   Return cln
  End Function

  ''' <summary>
  ''' Rebinds the three table fields by name and asks each typed table to rebind its column fields.
  ''' A missing table leaves its field Nothing and is skipped. A table of that name that is not the
  ''' typed class makes CType throw InvalidCastException.
  ''' </summary>
  Friend Sub InitVars()
   Me.tableSpecialsProducts = CType(Me.Tables("SpecialsProducts"), SpecialsProductsDataTable)
   If (Not (Me.tableSpecialsProducts) Is Nothing) Then
    Me.tableSpecialsProducts.InitVars()
   End If
   Me.tableSpecialsCompany = CType(Me.Tables("SpecialsCompany"), SpecialsCompanyDataTable)
   If (Not (Me.tableSpecialsCompany) Is Nothing) Then
    Me.tableSpecialsCompany.InitVars()
   End If
   Me.tableSpecials = CType(Me.Tables("Specials"), SpecialsDataTable)
   If (Not (Me.tableSpecials) Is Nothing) Then
    Me.tableSpecials.InitVars()
   End If
  End Sub

  ''' <summary>
  ''' Returning False keeps the designer from writing code for the Tables collection. The
  ''' constructor recreates the tables through InitClass instead.
  ''' </summary>
  Protected Overrides Function ShouldSerializeTables() As Boolean
   Return False
  End Function

  ''' <summary>
  ''' Likewise keeps the designer from writing code for the Relations collection, which InitClass
  ''' rebuilds.
  ''' </summary>
  Protected Overrides Function ShouldSerializeRelations() As Boolean
   Return False
  End Function


  ''' <summary>
  ''' Follows the designer convention of ShouldSerialize plus a property name; False keeps the
  ''' SpecialsProducts property out of generated designer code.
  ''' </summary>
  Private Function ShouldSerializeSpecialsProducts() As Boolean
   Return False
  End Function

  ''' <summary>
  ''' Same convention for the SpecialsCompany property.
  ''' </summary>
  Private Function ShouldSerializeSpecialsCompany() As Boolean
   Return False
  End Function

  ''' <summary>
  ''' Same convention for the Specials property.
  ''' </summary>
  Private Function ShouldSerializeSpecials() As Boolean
   Return False
  End Function

#End Region

        ''' <summary>
        ''' Typed table of products on a promotion. Each row pairs a SpecialID with a ProductID and
        ''' a special price, and that pair is the primary key.
        ''' </summary>
        <System.Serializable()> _
                Public Class SpecialsProductsDataTable
                        Inherits DataTable
                        Implements System.Collections.IEnumerable

                        ''' <summary>
                        ''' The column fields are public and writable, and the typed row properties
                        ''' read through them. A field left Nothing breaks every row accessor for
                        ''' that column.
                        ''' </summary>
                        Public columnSpecialID As DataColumn
                        Public columnProductID As DataColumn
                        Public columnProductPLUCode As DataColumn
                        Public columnProductDescription As DataColumn
                        Public columnSpecialPrice As DataColumn


                        ''' <summary>
                        ''' Builds the columns, key and metadata in code through InitClass.
                        ''' </summary>
                        Friend Sub New()
                                MyBase.New("SpecialsProducts")
                                Me.InitClass()
                        End Sub

                        ''' <summary>
                        ''' Constructor used by runtime serialization. The base restores the columns
                        ''' and rows, and InitVars binds the column fields to them by name.
                        ''' </summary>
                        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
                                MyBase.New(info, context)
                                Me.InitVars()
                        End Sub

                        ''' <summary>
                        ''' Copies only the name and table-level settings from an existing table;
                        ''' columns come later through a merge. The source table must belong to a
                        ''' DataSet, because table.DataSet is read for every comparison.
                        ''' </summary>
                        Friend Sub New(ByVal table As DataTable)
                                MyBase.New(table.TableName)
                                ' Only settings that differ from the source set are copied.
                                ' Matching ones are left unset so the table inherits them from the
                                ' set it joins.
                                If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                                        Me.CaseSensitive = table.CaseSensitive
                                End If
                                ' Locales are compared by their culture name strings, not by
                                ' object identity.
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

                        ''' <summary>
                        ''' Same as Rows.Count, which still counts rows marked Deleted until their
                        ''' changes are accepted.
                        ''' </summary>
                        Public ReadOnly Property Count() As Integer
                                Get
                                        Return Me.Rows.Count
                                End Get
                        End Property

                        Public ReadOnly Property SpecialIDColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialID
                                End Get
                        End Property

                        Public ReadOnly Property ProductIDColumn() As DataColumn
                                Get
                                        Return Me.columnProductID
                                End Get
                        End Property

                        Public ReadOnly Property ProductPLUCodeColumn() As DataColumn
                                Get
                                        Return Me.columnProductPLUCode
                                End Get
                        End Property

                        Public ReadOnly Property ProductDescriptionColumn() As DataColumn
                                Get
                                        Return Me.columnProductDescription
                                End Get
                        End Property

                        Public ReadOnly Property SpecialPriceColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialPrice
                                End Get
                        End Property

                        ''' <summary>
                        ''' Indexes Rows by position; an index out of range raises the collection's
                        ''' IndexOutOfRangeException. The cast holds because NewRowFromBuilder makes
                        ''' every row a SpecialsProductsRow.
                        ''' </summary>
                        Public Default ReadOnly Property Item(ByVal index As Integer) As SpecialsProductsRow
                                Get
                                        Return CType(Me.Rows(index), SpecialsProductsRow)
                                End Get
                        End Property

  ''' <summary>
  ''' The four typed events are raised by the On... overrides below, each after the matching untyped
  ''' base event.
  ''' </summary>
  Public Event SpecialsProductsRowChanged As SpecialsProductsRowChangeEventHandler

  Public Event SpecialsProductsRowChanging As SpecialsProductsRowChangeEventHandler

  Public Event SpecialsProductsRowDeleted As SpecialsProductsRowChangeEventHandler

  Public Event SpecialsProductsRowDeleting As SpecialsProductsRowChangeEventHandler

  ''' <summary>
  ''' Adds a row created by NewSpecialsProductsRow. The primary key, null and foreign key checks all
  ''' run at this point.
  ''' </summary>
  Public Overloads Sub AddSpecialsProductsRow(ByVal row As SpecialsProductsRow)
   Me.Rows.Add(row)
  End Sub

  ''' <summary>
  ''' Sets the three required values and adds the row; PLU code and description stay DBNull.
  ''' Example: with Specials row 7 present, (7, 12, 3.99) succeeds. Repeating it as (7, 12, 2.50)
  ''' throws ConstraintException. (8, 12, 1.00) with no row 8 fails the foreign key while
  ''' constraints are enforced.
  ''' </summary>
  Public Overloads Function AddSpecialsProductsRow(ByVal specialID As Integer, ByVal productID As Integer, ByVal specialPrice As Decimal) As SpecialsProductsRow
   Dim rowSpecialsProductsRow As SpecialsProductsRow = CType(Me.NewRow, SpecialsProductsRow)
   rowSpecialsProductsRow.Item("SpecialID") = specialID
   rowSpecialsProductsRow.Item("ProductID") = productID
   rowSpecialsProductsRow.Item("SpecialPrice") = specialPrice
   Me.Rows.Add(rowSpecialsProductsRow)
   Return rowSpecialsProductsRow
  End Function

  ''' <summary>
  ''' Key values must follow the PrimaryKey order, SpecialID then ProductID. The call returns
  ''' Nothing when no row matches.
  ''' </summary>
  Public Function FindBySpecialIDProductID(ByVal specialID As Integer, ByVal productID As Integer) As SpecialsProductsRow
   Return CType(Me.Rows.Find(New Object() {specialID, productID}), SpecialsProductsRow)
  End Function

  ''' <summary>
  ''' Lets For Each walk the table directly. Items come back typed as Object and need a cast to
  ''' SpecialsProductsRow.
  ''' </summary>
  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
   Return Me.Rows.GetEnumerator()
  End Function

  ''' <summary>
  ''' The base clone copies columns and constraints but not rows. InitVars then binds the clone's
  ''' column fields to its own columns.
  ''' </summary>
  Public Overrides Function Clone() As DataTable
   Dim cln As SpecialsProductsDataTable = CType(MyBase.Clone(), SpecialsProductsDataTable)
   cln.InitVars()
   Return cln
  End Function

  ''' <summary>
  ''' Looks columns up by name. A missing column leaves its field Nothing without raising an error.
  ''' </summary>
  Friend Sub InitVars()
   Me.columnSpecialID = Me.Columns("SpecialID")
   Me.columnProductID = Me.Columns("ProductID")
   Me.columnProductPLUCode = Me.Columns("ProductPLUCode")
   Me.columnProductDescription = Me.Columns("ProductDescription")
   Me.columnSpecialPrice = Me.Columns("SpecialPrice")
  End Sub

  ''' <summary>
  ''' Builds the five columns and the composite key. The rules ADO.NET enforces here are
  ''' AllowDBNull, MaxLength and the primary key; the extended properties are tooling metadata only.
  ''' </summary>
  Public Sub InitClass()
   Me.columnSpecialID = New DataColumn("SpecialID", GetType(Int32), "", System.Data.MappingType.Element)
   ' No default value is set, so SpecialID starts as DBNull and must be assigned before the row is
   ' added.
   Me.columnSpecialID.AllowDBNull = False
   Me.columnSpecialID.Caption = "Special ID"
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialID.ExtendedProperties.Add("IsKey", "true")
   Me.columnSpecialID.ExtendedProperties.Add("ReadOnly", "true")
   Me.columnSpecialID.ExtendedProperties.Add("DeklaritType", "int")
   Me.columnSpecialID.ExtendedProperties.Add("Description", "ID")
   Me.columnSpecialID.ExtendedProperties.Add("Length", "5")
   Me.columnSpecialID.ExtendedProperties.Add("Decimals", "0")
   Me.columnSpecialID.ExtendedProperties.Add("IsDomainAttribute", "true")
   Me.columnSpecialID.ExtendedProperties.Add("DomainType", "AutoIDType")
   Me.columnSpecialID.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialID.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.InternalName", "SpecialID")
   ' Columns are added in a fixed order, so SpecialID is column 0 of this table.
   Me.Columns.Add(Me.columnSpecialID)
   Me.columnProductID = New DataColumn("ProductID", GetType(Int32), "", System.Data.MappingType.Element)
   Me.columnProductID.AllowDBNull = False
   Me.columnProductID.Caption = "Product ID"
   ' A DBNull default combined with AllowDBNull False means Rows.Add throws NoNullAllowedException
   ' if ProductID was never set.
   Me.columnProductID.DefaultValue = System.Convert.DBNull
   Me.columnProductID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnProductID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnProductID.ExtendedProperties.Add("IsKey", "true")
   Me.columnProductID.ExtendedProperties.Add("ReadOnly", "false")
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
   Me.columnProductPLUCode = New DataColumn("ProductPLUCode", GetType(String), "", System.Data.MappingType.Element)
   ' Nullable, so product rows can be added without a PLU code; readers should call
   ' IsProductPLUCodeNull first.
   Me.columnProductPLUCode.AllowDBNull = True
   Me.columnProductPLUCode.Caption = "Product PLU Code"
   ' Assigning a string longer than 16 characters throws ArgumentException.
   Me.columnProductPLUCode.MaxLength = 16
   Me.columnProductPLUCode.DefaultValue = System.Convert.DBNull
   Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnProductPLUCode.ExtendedProperties.Add("IsKey", "false")
   Me.columnProductPLUCode.ExtendedProperties.Add("ReadOnly", "true")
   Me.columnProductPLUCode.ExtendedProperties.Add("DeklaritType", "svchar")
   Me.columnProductPLUCode.ExtendedProperties.Add("Description", "Product PLU Code")
   Me.columnProductPLUCode.ExtendedProperties.Add("Length", "16")
   Me.columnProductPLUCode.ExtendedProperties.Add("Decimals", "0")
   Me.columnProductPLUCode.ExtendedProperties.Add("AllowDBNulls", "true")
   Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductPLUCode")
   Me.Columns.Add(Me.columnProductPLUCode)
   Me.columnProductDescription = New DataColumn("ProductDescription", GetType(String), "", System.Data.MappingType.Element)
   ' Also nullable. Unlike the PLU code, no MaxLength is set, so ADO.NET places no length limit on
   ' this column.
   Me.columnProductDescription.AllowDBNull = True
   Me.columnProductDescription.Caption = "Product Description"
   Me.columnProductDescription.DefaultValue = System.Convert.DBNull
   Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnProductDescription.ExtendedProperties.Add("IsKey", "false")
   Me.columnProductDescription.ExtendedProperties.Add("ReadOnly", "true")
   Me.columnProductDescription.ExtendedProperties.Add("DeklaritType", "svchar")
   Me.columnProductDescription.ExtendedProperties.Add("Description", "Product Description")
   Me.columnProductDescription.ExtendedProperties.Add("Length", "500")
   Me.columnProductDescription.ExtendedProperties.Add("Decimals", "0")
   Me.columnProductDescription.ExtendedProperties.Add("IsDomainAttribute", "true")
   Me.columnProductDescription.ExtendedProperties.Add("DomainType", "NoteType")
   Me.columnProductDescription.ExtendedProperties.Add("AllowDBNulls", "true")
   Me.columnProductDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnProductDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductDescription")
   Me.Columns.Add(Me.columnProductDescription)
   ' Decimal keeps prices exact: 3.99 is stored as 3.99, not as a binary approximation.
   Me.columnSpecialPrice = New DataColumn("SpecialPrice", GetType(Decimal), "", System.Data.MappingType.Element)
   ' Required: a product row cannot be added without a special price.
   Me.columnSpecialPrice.AllowDBNull = False
   Me.columnSpecialPrice.Caption = "Special Price"
   Me.columnSpecialPrice.DefaultValue = System.Convert.DBNull
   Me.columnSpecialPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialPrice.ExtendedProperties.Add("IsKey", "false")
   Me.columnSpecialPrice.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnSpecialPrice.ExtendedProperties.Add("DeklaritType", "int")
   Me.columnSpecialPrice.ExtendedProperties.Add("Description", "Special Price")
   Me.columnSpecialPrice.ExtendedProperties.Add("Length", "5")
   Me.columnSpecialPrice.ExtendedProperties.Add("Decimals", "2")
   Me.columnSpecialPrice.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialPrice.ExtendedProperties.Add("Deklarit.InternalName", "SpecialPrice")
   Me.Columns.Add(Me.columnSpecialPrice)
   ' Composite key: a product may appear once per promotion, but the same ProductID can appear
   ' again under a different SpecialID.
   Me.PrimaryKey = New DataColumn() {Me.columnSpecialID, Me.columnProductID}
   ' ParentLvl and LevelName place this table under Specials in the hierarchy metadata.
   Me.ExtendedProperties.Add("ParentLvl", "Specials")
   Me.ExtendedProperties.Add("LevelName", "SpecialsLevel2")
   Me.ExtendedProperties.Add("Description", "SpecialsProducts")
   Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
  End Sub

  ''' <summary>
  ''' Creates a detached typed row filled with column defaults. It joins the table only through
  ''' AddSpecialsProductsRow or Rows.Add.
  ''' </summary>
  Public Function NewSpecialsProductsRow() As SpecialsProductsRow
   Return CType(Me.NewRow, SpecialsProductsRow)
  End Function

  ''' <summary>
  ''' Called by NewRow and when rows are loaded, so every row in this table is a SpecialsProductsRow
  ''' and the casts elsewhere hold.
  ''' </summary>
  Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
   Return New SpecialsProductsRow(builder)
  End Function

  ''' <summary>
  ''' Tells the base table which element type to use for row arrays. This is what lets the
  ''' SpecialsRow child lookups cast their result to SpecialsProductsRow().
  ''' </summary>
  Protected Overrides Function GetRowType() As System.Type
   Return GetType(SpecialsProductsRow)
  End Function

  ''' <summary>
  ''' The base runs first, so untyped RowChanged handlers see each change before typed handlers do.
  ''' </summary>
  Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowChanged(e)
   RaiseEvent SpecialsProductsRowChanged(Me, New SpecialsProductsRowChangeEvent(CType(e.Row, SpecialsProductsRow), e.Action))
  End Sub

  ''' <summary>
  ''' Raised before the change is committed. An exception thrown by a typed handler here propagates
  ''' to the code making the change.
  ''' </summary>
  Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowChanging(e)
   RaiseEvent SpecialsProductsRowChanging(Me, New SpecialsProductsRowChangeEvent(CType(e.Row, SpecialsProductsRow), e.Action))
  End Sub

  ''' <summary>
  ''' After a product row is deleted, its parent promotion is marked as changed if it was unchanged,
  ''' and then the typed event is raised.
  ''' </summary>
  Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowDeleted(e)
   ' The Original version is needed because a deleted row has no current values to find its parent
   ' by.
   Dim rowParent As DataRow = e.Row.GetParentRow("Specials_SpecialsProducts", System.Data.DataRowVersion.Original)
   If Not (rowParent Is Nothing) AndAlso rowParent.RowState = DataRowState.Unchanged Then
    ' Assigning column 0 its own value changes no data but moves the parent from Unchanged to
    ' Modified. GetChanges and an update pass then include the promotion whose product list
    ' changed. Parents already Added, Modified or Deleted are left as they are.
    rowParent.Item(0) = rowParent.Item(0)
   End If
   RaiseEvent SpecialsProductsRowDeleted(Me, New SpecialsProductsRowChangeEvent(CType(e.Row, SpecialsProductsRow), e.Action))
  End Sub

  ''' <summary>
  ''' Raised before the row is marked Deleted, with the typed row and action passed through.
  ''' </summary>
  Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowDeleting(e)
   RaiseEvent SpecialsProductsRowDeleting(Me, New SpecialsProductsRowChangeEvent(CType(e.Row, SpecialsProductsRow), e.Action))
  End Sub

  ''' <summary>
  ''' Rows.Remove takes the row out of the collection instead of marking it Deleted, so no deletion
  ''' stays pending for a later update. The row's Delete method keeps that record.
  ''' </summary>
  Public Sub RemoveSpecialsProductsRow(ByVal row As SpecialsProductsRow)
   Me.Rows.Remove(row)
  End Sub

 End Class

        ''' <summary>
        ''' Typed table of companies taking part in a promotion, keyed by SpecialID plus CompanyID,
        ''' with an optional company name.
        ''' </summary>
        <System.Serializable()> _
                Public Class SpecialsCompanyDataTable
                        Inherits DataTable
                        Implements System.Collections.IEnumerable

                        ''' <summary>
                        ''' Public writable column fields bound by InitClass or InitVars; the typed
                        ''' SpecialsCompanyRow accessors read through them.
                        ''' </summary>
                        Public columnSpecialID As DataColumn
                        Public columnCompanyID As DataColumn
                        Public columnCompanyName As DataColumn


                        Friend Sub New()
                                MyBase.New("SpecialsCompany")
                                Me.InitClass()
                        End Sub

                        ''' <summary>
                        ''' Constructor used by runtime serialization. The base restores columns and
                        ''' rows, and InitVars binds the column fields by name.
                        ''' </summary>
                        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
                                MyBase.New(info, context)
                                Me.InitVars()
                        End Sub

                        ''' <summary>
                        ''' Copies name-level settings from a table that belongs to a DataSet, only
                        ''' where they differ from that set's own. Columns arrive later through a
                        ''' merge.
                        ''' </summary>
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

                        ''' <summary>
                        ''' Same as Rows.Count, including rows marked Deleted but not yet accepted.
                        ''' </summary>
                        Public ReadOnly Property Count() As Integer
                                Get
                                        Return Me.Rows.Count
                                End Get
                        End Property

                        Public ReadOnly Property SpecialIDColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialID
                                End Get
                        End Property

                        Public ReadOnly Property CompanyIDColumn() As DataColumn
                                Get
                                        Return Me.columnCompanyID
                                End Get
                        End Property

                        Public ReadOnly Property CompanyNameColumn() As DataColumn
                                Get
                                        Return Me.columnCompanyName
                                End Get
                        End Property

                        ''' <summary>
                        ''' Positional access; the cast holds because NewRowFromBuilder creates only
                        ''' SpecialsCompanyRow instances.
                        ''' </summary>
                        Public Default ReadOnly Property Item(ByVal index As Integer) As SpecialsCompanyRow
                                Get
                                        Return CType(Me.Rows(index), SpecialsCompanyRow)
                                End Get
                        End Property

  ''' <summary>
  ''' Typed events raised after the matching untyped base events by the overrides below.
  ''' </summary>
  Public Event SpecialsCompanyRowChanged As SpecialsCompanyRowChangeEventHandler

  Public Event SpecialsCompanyRowChanging As SpecialsCompanyRowChangeEventHandler

  Public Event SpecialsCompanyRowDeleted As SpecialsCompanyRowChangeEventHandler

  Public Event SpecialsCompanyRowDeleting As SpecialsCompanyRowChangeEventHandler

  Public Overloads Sub AddSpecialsCompanyRow(ByVal row As SpecialsCompanyRow)
   Me.Rows.Add(row)
  End Sub

  ''' <summary>
  ''' Sets both key values and adds the row; CompanyName stays DBNull. Example: with Specials row 3
  ''' present, (3, 10) succeeds. A second (3, 10) throws ConstraintException. (4, 10) without a
  ''' Specials row 4 fails the foreign key while constraints are enforced.
  ''' </summary>
  Public Overloads Function AddSpecialsCompanyRow(ByVal specialID As Integer, ByVal companyID As Integer) As SpecialsCompanyRow
   Dim rowSpecialsCompanyRow As SpecialsCompanyRow = CType(Me.NewRow, SpecialsCompanyRow)
   rowSpecialsCompanyRow.Item("SpecialID") = specialID
   rowSpecialsCompanyRow.Item("CompanyID") = companyID
   Me.Rows.Add(rowSpecialsCompanyRow)
   Return rowSpecialsCompanyRow
  End Function

  ''' <summary>
  ''' Key values go in PrimaryKey order, SpecialID then CompanyID. The call returns Nothing when no
  ''' row matches.
  ''' </summary>
  Public Function FindBySpecialIDCompanyID(ByVal specialID As Integer, ByVal companyID As Integer) As SpecialsCompanyRow
   Return CType(Me.Rows.Find(New Object() {specialID, companyID}), SpecialsCompanyRow)
  End Function

  ''' <summary>
  ''' Enumerates the underlying rows as Object, so For Each callers cast to SpecialsCompanyRow.
  ''' </summary>
  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
   Return Me.Rows.GetEnumerator()
  End Function

  ''' <summary>
  ''' Structure-only copy, after which InitVars binds the clone's column fields to its own columns.
  ''' </summary>
  Public Overrides Function Clone() As DataTable
   Dim cln As SpecialsCompanyDataTable = CType(MyBase.Clone(), SpecialsCompanyDataTable)
   cln.InitVars()
   Return cln
  End Function

  ''' <summary>
  ''' By-name lookup; a missing column leaves its field Nothing.
  ''' </summary>
  Friend Sub InitVars()
   Me.columnSpecialID = Me.Columns("SpecialID")
   Me.columnCompanyID = Me.Columns("CompanyID")
   Me.columnCompanyName = Me.Columns("CompanyName")
  End Sub

  ''' <summary>
  ''' Builds the three columns and the composite key. As in the product table, only AllowDBNull,
  ''' MaxLength and the key affect ADO.NET behaviour.
  ''' </summary>
  Public Sub InitClass()
   Me.columnSpecialID = New DataColumn("SpecialID", GetType(Int32), "", System.Data.MappingType.Element)
   ' No default is set, so SpecialID must be assigned before the row is added.
   Me.columnSpecialID.AllowDBNull = False
   Me.columnSpecialID.Caption = "Special ID"
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialID.ExtendedProperties.Add("IsKey", "true")
   Me.columnSpecialID.ExtendedProperties.Add("ReadOnly", "true")
   Me.columnSpecialID.ExtendedProperties.Add("DeklaritType", "int")
   Me.columnSpecialID.ExtendedProperties.Add("Description", "ID")
   Me.columnSpecialID.ExtendedProperties.Add("Length", "5")
   Me.columnSpecialID.ExtendedProperties.Add("Decimals", "0")
   Me.columnSpecialID.ExtendedProperties.Add("IsDomainAttribute", "true")
   Me.columnSpecialID.ExtendedProperties.Add("DomainType", "AutoIDType")
   Me.columnSpecialID.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialID.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.InternalName", "SpecialID")
   Me.Columns.Add(Me.columnSpecialID)
   Me.columnCompanyID = New DataColumn("CompanyID", GetType(Int32), "", System.Data.MappingType.Element)
   Me.columnCompanyID.AllowDBNull = False
   Me.columnCompanyID.Caption = "Company ID"
   ' DBNull default with AllowDBNull False: a row added without a CompanyID is rejected with
   ' NoNullAllowedException.
   Me.columnCompanyID.DefaultValue = System.Convert.DBNull
   Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnCompanyID.ExtendedProperties.Add("IsKey", "true")
   Me.columnCompanyID.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnCompanyID.ExtendedProperties.Add("DeklaritType", "int")
   Me.columnCompanyID.ExtendedProperties.Add("Description", "Company ID")
   Me.columnCompanyID.ExtendedProperties.Add("Length", "5")
   Me.columnCompanyID.ExtendedProperties.Add("Decimals", "0")
   Me.columnCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
   Me.columnCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
   Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
   Me.Columns.Add(Me.columnCompanyID)
   Me.columnCompanyName = New DataColumn("CompanyName", GetType(String), "", System.Data.MappingType.Element)
   Me.columnCompanyName.AllowDBNull = True
   Me.columnCompanyName.Caption = "Company Name"
   ' Names longer than 50 characters throw ArgumentException when assigned.
   Me.columnCompanyName.MaxLength = 50
   Me.columnCompanyName.DefaultValue = System.Convert.DBNull
   Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnCompanyName.ExtendedProperties.Add("IsKey", "false")
   Me.columnCompanyName.ExtendedProperties.Add("ReadOnly", "true")
   Me.columnCompanyName.ExtendedProperties.Add("DeklaritType", "svchar")
   Me.columnCompanyName.ExtendedProperties.Add("Description", "Company Name")
   Me.columnCompanyName.ExtendedProperties.Add("Length", "50")
   Me.columnCompanyName.ExtendedProperties.Add("Decimals", "0")
   Me.columnCompanyName.ExtendedProperties.Add("AllowDBNulls", "true")
   Me.columnCompanyName.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnCompanyName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyName")
   Me.Columns.Add(Me.columnCompanyName)
   ' A company can join a given promotion only once, but may take part in any number of
   ' promotions.
   Me.PrimaryKey = New DataColumn() {Me.columnSpecialID, Me.columnCompanyID}
   Me.ExtendedProperties.Add("ParentLvl", "Specials")
   ' This table's LevelName differs from that of SpecialsProducts; both name Specials as their
   ' ParentLvl.
   Me.ExtendedProperties.Add("LevelName", "SpecialsLevel1")
   Me.ExtendedProperties.Add("Description", "SpecialsCompany")
   Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
  End Sub

  ''' <summary>
  ''' Returns a detached typed row with defaults, not yet part of the table.
  ''' </summary>
  Public Function NewSpecialsCompanyRow() As SpecialsCompanyRow
   Return CType(Me.NewRow, SpecialsCompanyRow)
  End Function

  ''' <summary>
  ''' Makes every row created or loaded into this table a SpecialsCompanyRow.
  ''' </summary>
  Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
   Return New SpecialsCompanyRow(builder)
  End Function

  ''' <summary>
  ''' Sets the element type of row arrays, which the SpecialsRow child lookups depend on when they
  ''' cast.
  ''' </summary>
  Protected Overrides Function GetRowType() As System.Type
   Return GetType(SpecialsCompanyRow)
  End Function

  ''' <summary>
  ''' Base event first, then the typed event with the same row and action.
  ''' </summary>
  Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowChanged(e)
   RaiseEvent SpecialsCompanyRowChanged(Me, New SpecialsCompanyRowChangeEvent(CType(e.Row, SpecialsCompanyRow), e.Action))
  End Sub

  Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowChanging(e)
   RaiseEvent SpecialsCompanyRowChanging(Me, New SpecialsCompanyRowChangeEvent(CType(e.Row, SpecialsCompanyRow), e.Action))
  End Sub

  ''' <summary>
  ''' Deleting a company row marks an unchanged parent promotion as Modified, in the same way
  ''' product deletions do.
  ''' </summary>
  Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowDeleted(e)
   ' Uses the Original version because the deleted row's current values cannot be read.
   Dim rowParent As DataRow = e.Row.GetParentRow("Specials_SpecialsCompany", System.Data.DataRowVersion.Original)
   If Not (rowParent Is Nothing) AndAlso rowParent.RowState = DataRowState.Unchanged Then
    ' The self-assignment changes no data but flips the parent's RowState from Unchanged to
    ' Modified, so it shows up among pending changes.
    rowParent.Item(0) = rowParent.Item(0)
   End If
   RaiseEvent SpecialsCompanyRowDeleted(Me, New SpecialsCompanyRowChangeEvent(CType(e.Row, SpecialsCompanyRow), e.Action))
  End Sub

  Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowDeleting(e)
   RaiseEvent SpecialsCompanyRowDeleting(Me, New SpecialsCompanyRowChangeEvent(CType(e.Row, SpecialsCompanyRow), e.Action))
  End Sub

  ''' <summary>
  ''' Removes the row outright rather than marking it Deleted, so the removal is not recorded as a
  ''' pending change.
  ''' </summary>
  Public Sub RemoveSpecialsCompanyRow(ByVal row As SpecialsCompanyRow)
   Me.Rows.Remove(row)
  End Sub

 End Class

        ''' <summary>
        ''' Parent table of promotions: one row per promotion, keyed by an auto-numbered SpecialID.
        ''' </summary>
        <System.Serializable()> _
                Public Class SpecialsDataTable
                        Inherits DataTable
                        Implements System.Collections.IEnumerable

                        ''' <summary>
                        ''' Column fields read by SpecialsRow's typed properties. InitClass or
                        ''' InitVars sets them, and one left Nothing breaks the matching accessor.
                        ''' </summary>
                        Public columnSpecialID As DataColumn
                        Public columnSpecialDescription As DataColumn
                        Public columnSpecialStartDate As DataColumn
                        Public columnSpecialEndDate As DataColumn
                        Public columnSpecialAllLevels As DataColumn
                        Public columnSpecialActive As DataColumn


                        Friend Sub New()
                                MyBase.New("Specials")
                                Me.InitClass()
                        End Sub

                        ''' <summary>
                        ''' Constructor used by runtime serialization. The base restores columns and
                        ''' rows, and InitVars rebinds the column fields.
                        ''' </summary>
                        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
                                MyBase.New(info, context)
                                Me.InitVars()
                        End Sub

                        ''' <summary>
                        ''' Takes the name and any settings that differ from the source's DataSet.
                        ''' The source must belong to a set, and columns come in later through a
                        ''' merge.
                        ''' </summary>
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

                        ''' <summary>
                        ''' Counts every row in Rows, including deleted rows whose changes are not
                        ''' yet accepted.
                        ''' </summary>
                        Public ReadOnly Property Count() As Integer
                                Get
                                        Return Me.Rows.Count
                                End Get
                        End Property

                        Public ReadOnly Property SpecialIDColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialID
                                End Get
                        End Property

                        Public ReadOnly Property SpecialDescriptionColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialDescription
                                End Get
                        End Property

                        Public ReadOnly Property SpecialStartDateColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialStartDate
                                End Get
                        End Property

                        Public ReadOnly Property SpecialEndDateColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialEndDate
                                End Get
                        End Property

                        Public ReadOnly Property SpecialAllLevelsColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialAllLevels
                                End Get
                        End Property

                        Public ReadOnly Property SpecialActiveColumn() As DataColumn
                                Get
                                        Return Me.columnSpecialActive
                                End Get
                        End Property

                        ''' <summary>
                        ''' Positional access, typed as SpecialsRow because NewRowFromBuilder
                        ''' creates only that class.
                        ''' </summary>
                        Public Default ReadOnly Property Item(ByVal index As Integer) As SpecialsRow
                                Get
                                        Return CType(Me.Rows(index), SpecialsRow)
                                End Get
                        End Property

  ''' <summary>
  ''' Typed events for promotion rows, raised after the matching base events.
  ''' </summary>
  Public Event SpecialsRowChanged As SpecialsRowChangeEventHandler

  Public Event SpecialsRowChanging As SpecialsRowChangeEventHandler

  Public Event SpecialsRowDeleted As SpecialsRowChangeEventHandler

  Public Event SpecialsRowDeleting As SpecialsRowChangeEventHandler

  ''' <summary>
  ''' Adds a row from NewSpecialsRow. The unique key and non-null checks run here.
  ''' </summary>
  Public Overloads Sub AddSpecialsRow(ByVal row As SpecialsRow)
   Me.Rows.Add(row)
  End Sub

  ''' <summary>
  ''' SpecialID is not a parameter: the AutoIncrement column assigns it when the row is created. In
  ''' an empty table the first row gets -1 and the next gets -2. The other five columns all disallow
  ''' nulls, so this overload sets every one of them.
  ''' </summary>
  Public Overloads Function AddSpecialsRow(ByVal specialDescription As String, ByVal specialStartDate As Date, ByVal specialEndDate As Date, ByVal specialAllLevels As Boolean, ByVal specialActive As Boolean) As SpecialsRow
   Dim rowSpecialsRow As SpecialsRow = CType(Me.NewRow, SpecialsRow)
   rowSpecialsRow.Item("SpecialDescription") = specialDescription
   rowSpecialsRow.Item("SpecialStartDate") = specialStartDate
   rowSpecialsRow.Item("SpecialEndDate") = specialEndDate
   rowSpecialsRow.Item("SpecialAllLevels") = specialAllLevels
   rowSpecialsRow.Item("SpecialActive") = specialActive
   Me.Rows.Add(rowSpecialsRow)
   Return rowSpecialsRow
  End Function

  ''' <summary>
  ''' Looks up a promotion by key and returns Nothing when absent. Locally added rows have negative
  ''' keys, for example FindBySpecialID(-1).
  ''' </summary>
  Public Function FindBySpecialID(ByVal specialID As Integer) As SpecialsRow
   Return CType(Me.Rows.Find(New Object() {specialID}), SpecialsRow)
  End Function

  ''' <summary>
  ''' Enumerates rows as Object; For Each callers cast each item to SpecialsRow.
  ''' </summary>
  Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
   Return Me.Rows.GetEnumerator()
  End Function

  ''' <summary>
  ''' Structure-only copy with the column fields rebound to the clone's columns.
  ''' </summary>
  Public Overrides Function Clone() As DataTable
   Dim cln As SpecialsDataTable = CType(MyBase.Clone(), SpecialsDataTable)
   cln.InitVars()
   Return cln
  End Function

  ''' <summary>
  ''' By-name rebinding of the six column fields; a missing column leaves its field Nothing.
  ''' </summary>
  Friend Sub InitVars()
   Me.columnSpecialID = Me.Columns("SpecialID")
   Me.columnSpecialDescription = Me.Columns("SpecialDescription")
   Me.columnSpecialStartDate = Me.Columns("SpecialStartDate")
   Me.columnSpecialEndDate = Me.Columns("SpecialEndDate")
   Me.columnSpecialAllLevels = Me.Columns("SpecialAllLevels")
   Me.columnSpecialActive = Me.Columns("SpecialActive")
  End Sub

  ''' <summary>
  ''' Builds the six promotion columns and the single-column key. Every column disallows nulls, and
  ''' all but SpecialID start as DBNull, so each must be set before the row is added.
  ''' </summary>
  Public Sub InitClass()
   Me.columnSpecialID = New DataColumn("SpecialID", GetType(Int32), "", System.Data.MappingType.Element)
   Me.columnSpecialID.AllowDBNull = False
   Me.columnSpecialID.Caption = "Special ID"
   ' Unique adds a unique constraint on SpecialID, alongside the primary key set at the end of
   ' this method.
   Me.columnSpecialID.Unique = True
   ' With seed -1 and step -1, rows created here are numbered -1, -2, -3 and so on. Every locally
   ' created key is negative.
   Me.columnSpecialID.AutoIncrement = True
   Me.columnSpecialID.AutoIncrementSeed = -1
   Me.columnSpecialID.AutoIncrementStep = -1
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialID.ExtendedProperties.Add("AutoNumber", "true")
   Me.columnSpecialID.ExtendedProperties.Add("IsKey", "true")
   Me.columnSpecialID.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnSpecialID.ExtendedProperties.Add("DeklaritType", "int")
   Me.columnSpecialID.ExtendedProperties.Add("Description", "ID")
   Me.columnSpecialID.ExtendedProperties.Add("Length", "5")
   Me.columnSpecialID.ExtendedProperties.Add("Decimals", "0")
   Me.columnSpecialID.ExtendedProperties.Add("IsDomainAttribute", "true")
   Me.columnSpecialID.ExtendedProperties.Add("DomainType", "AutoIDType")
   Me.columnSpecialID.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialID.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.Casing", "default")
   ' SpecialID is added first, making it column 0, which the child tables' parent-touch in
   ' OnRowDeleted assigns to itself.
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialID.ExtendedProperties.Add("Deklarit.InternalName", "SpecialID")
   Me.Columns.Add(Me.columnSpecialID)
   Me.columnSpecialDescription = New DataColumn("SpecialDescription", GetType(String), "", System.Data.MappingType.Element)
   ' Description is required and limited to 50 characters; longer text throws ArgumentException on
   ' assignment.
   Me.columnSpecialDescription.AllowDBNull = False
   Me.columnSpecialDescription.Caption = "Special Description"
   Me.columnSpecialDescription.MaxLength = 50
   Me.columnSpecialDescription.DefaultValue = System.Convert.DBNull
   Me.columnSpecialDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialDescription.ExtendedProperties.Add("IsKey", "false")
   Me.columnSpecialDescription.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnSpecialDescription.ExtendedProperties.Add("DeklaritType", "svchar")
   Me.columnSpecialDescription.ExtendedProperties.Add("Description", "Description")
   Me.columnSpecialDescription.ExtendedProperties.Add("Length", "50")
   Me.columnSpecialDescription.ExtendedProperties.Add("Decimals", "0")
   Me.columnSpecialDescription.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialDescription.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialDescription.ExtendedProperties.Add("Deklarit.InternalName", "SpecialDescription")
   Me.Columns.Add(Me.columnSpecialDescription)
   Me.columnSpecialStartDate = New DataColumn("SpecialStartDate", GetType(Date), "", System.Data.MappingType.Element)
   ' Start and end dates are both required. No check here ties the end date to the start date, so
   ' any two dates are accepted.
   Me.columnSpecialStartDate.AllowDBNull = False
   Me.columnSpecialStartDate.Caption = "Special Start Date"
   Me.columnSpecialStartDate.DefaultValue = System.Convert.DBNull
   Me.columnSpecialStartDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialStartDate.ExtendedProperties.Add("IsKey", "false")
   Me.columnSpecialStartDate.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnSpecialStartDate.ExtendedProperties.Add("DeklaritType", "dtime")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Description", "Start Date")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Length", "7")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Decimals", "5")
   Me.columnSpecialStartDate.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialStartDate.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialStartDate.ExtendedProperties.Add("Deklarit.InternalName", "SpecialStartDate")
   Me.Columns.Add(Me.columnSpecialStartDate)
   Me.columnSpecialEndDate = New DataColumn("SpecialEndDate", GetType(Date), "", System.Data.MappingType.Element)
   Me.columnSpecialEndDate.AllowDBNull = False
   Me.columnSpecialEndDate.Caption = "Special End Date"
   Me.columnSpecialEndDate.DefaultValue = System.Convert.DBNull
   Me.columnSpecialEndDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialEndDate.ExtendedProperties.Add("IsKey", "false")
   Me.columnSpecialEndDate.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnSpecialEndDate.ExtendedProperties.Add("DeklaritType", "dtime")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Description", "End Date")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Length", "7")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Decimals", "5")
   Me.columnSpecialEndDate.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialEndDate.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialEndDate.ExtendedProperties.Add("Deklarit.InternalName", "SpecialEndDate")
   Me.Columns.Add(Me.columnSpecialEndDate)
   Me.columnSpecialAllLevels = New DataColumn("SpecialAllLevels", GetType(Boolean), "", System.Data.MappingType.Element)
   ' Both flags are required Booleans; with a DBNull default, a row added without them fails with
   ' NoNullAllowedException.
   Me.columnSpecialAllLevels.AllowDBNull = False
   Me.columnSpecialAllLevels.Caption = "Special All Levels"
   Me.columnSpecialAllLevels.DefaultValue = System.Convert.DBNull
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("IsKey", "false")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("DeklaritType", "boolean")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Description", "All Levels")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Length", "1")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Decimals", "0")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialAllLevels.ExtendedProperties.Add("Deklarit.InternalName", "SpecialAllLevels")
   Me.Columns.Add(Me.columnSpecialAllLevels)
   Me.columnSpecialActive = New DataColumn("SpecialActive", GetType(Boolean), "", System.Data.MappingType.Element)
   Me.columnSpecialActive.AllowDBNull = False
   Me.columnSpecialActive.Caption = "Special Active"
   Me.columnSpecialActive.DefaultValue = System.Convert.DBNull
   Me.columnSpecialActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
   Me.columnSpecialActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
   Me.columnSpecialActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
   Me.columnSpecialActive.ExtendedProperties.Add("IsKey", "false")
   Me.columnSpecialActive.ExtendedProperties.Add("ReadOnly", "false")
   Me.columnSpecialActive.ExtendedProperties.Add("DeklaritType", "boolean")
   Me.columnSpecialActive.ExtendedProperties.Add("Description", "Active")
   Me.columnSpecialActive.ExtendedProperties.Add("Length", "1")
   Me.columnSpecialActive.ExtendedProperties.Add("Decimals", "0")
   Me.columnSpecialActive.ExtendedProperties.Add("AllowDBNulls", "false")
   Me.columnSpecialActive.ExtendedProperties.Add("IsInReader", "true")
   Me.columnSpecialActive.ExtendedProperties.Add("Deklarit.Casing", "default")
   Me.columnSpecialActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
   Me.columnSpecialActive.ExtendedProperties.Add("Deklarit.InternalName", "SpecialActive")
   Me.Columns.Add(Me.columnSpecialActive)
   ' Single-column key on SpecialID, the parent side of both relations.
   Me.PrimaryKey = New DataColumn() {Me.columnSpecialID}
   ' An empty ParentLvl marks this table as the top level of the hierarchy metadata.
   Me.ExtendedProperties.Add("ParentLvl", "")
   Me.ExtendedProperties.Add("LevelName", "Specials")
   Me.ExtendedProperties.Add("Description", "Specials")
   Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
  End Sub

  ''' <summary>
  ''' Creates a detached promotion row. Its SpecialID is already filled by the auto-increment, and
  ''' the other columns are DBNull until set.
  ''' </summary>
  Public Function NewSpecialsRow() As SpecialsRow
   Return CType(Me.NewRow, SpecialsRow)
  End Function

  ''' <summary>
  ''' Makes every row created or loaded here a SpecialsRow, so the typed casts in this class and in
  ''' the child rows hold.
  ''' </summary>
  Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
   Return New SpecialsRow(builder)
  End Function

  ''' <summary>
  ''' Sets the element type for row arrays of this table, so parent and row arrays can be cast to
  ''' SpecialsRow.
  ''' </summary>
  Protected Overrides Function GetRowType() As System.Type
   Return GetType(SpecialsRow)
  End Function

  ''' <summary>
  ''' Base event first, then the typed event carrying the same row and action.
  ''' </summary>
  Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowChanged(e)
   RaiseEvent SpecialsRowChanged(Me, New SpecialsRowChangeEvent(CType(e.Row, SpecialsRow), e.Action))
  End Sub

  Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowChanging(e)
   RaiseEvent SpecialsRowChanging(Me, New SpecialsRowChangeEvent(CType(e.Row, SpecialsRow), e.Action))
  End Sub

  ''' <summary>
  ''' Unlike the child tables, there is no parent to mark here. Deleting a promotion cascades to its
  ''' product and company rows through the relations' foreign keys.
  ''' </summary>
  Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowDeleted(e)
   RaiseEvent SpecialsRowDeleted(Me, New SpecialsRowChangeEvent(CType(e.Row, SpecialsRow), e.Action))
  End Sub

  ''' <summary>
  ''' Raised before the row is marked Deleted. An exception from a handler propagates to the code
  ''' doing the delete.
  ''' </summary>
  Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
   MyBase.OnRowDeleting(e)
   RaiseEvent SpecialsRowDeleting(Me, New SpecialsRowChangeEvent(CType(e.Row, SpecialsRow), e.Action))
  End Sub

  ''' <summary>
  ''' Removes the row from the collection instead of marking it Deleted. With the cascade rules, its
  ''' child rows are affected as well.
  ''' </summary>
  Public Sub RemoveSpecialsRow(ByVal row As SpecialsRow)
   Me.Rows.Remove(row)
  End Sub

 End Class

		''' <summary>
		''' Typed row for SpecialsProducts. Every property reads and writes the cell through the
		''' owning table's column fields.
		''' </summary>
		Public Class SpecialsProductsRow
				Inherits DataRow

				''' <summary>
				''' Owning table, cast once at construction so the property accessors can reach the
				''' typed column fields.
				''' </summary>
				Public tableSpecialsProducts As SpecialsProductsDataTable


				''' <summary>
				''' Rows are built only by the table's NewRowFromBuilder, so Me.Table is always a
				''' SpecialsProductsDataTable and the cast holds.
				''' </summary>
				Friend Sub New(ByVal rb As DataRowBuilder)
						MyBase.New(rb)
						Me.tableSpecialsProducts = CType(Me.Table, SpecialsProductsDataTable)
				End Sub

				''' <summary>
				''' Follows the relation by this row's SpecialID and returns Nothing when no
				''' Specials row matches.
				''' </summary>
				Public Function GetSpecialsRow() As SpecialsRow
						Return CType(Me.GetParentRow("Specials_SpecialsProducts"), SpecialsRow)
				End Function

    ''' <summary>
    ''' No Try block here: if the cell is DBNull, CType raises a plain InvalidCastException rather
    ''' than StrongTypingException.
    ''' </summary>
    Public Property [SpecialID]() As Integer
      Get
       Return CType(Me(Me.tableSpecialsProducts.SpecialIDColumn), Integer)
      End Get
      Set(ByVal value As Integer)
       ' Changing SpecialID re-links the row to another promotion. With constraints enforced, that
       ' promotion must exist.
       Me(Me.tableSpecialsProducts.SpecialIDColumn) = value
      End Set
     End Property

     ''' <summary>
     ''' Useful on detached rows, where the key columns are still DBNull until assigned.
     ''' </summary>
     Public Function IsSpecialIDNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsProducts.SpecialIDColumn)
     End Function

    ''' <summary>
    ''' Like SpecialID, a DBNull cell makes this getter throw InvalidCastException directly.
    ''' </summary>
    Public Property [ProductID]() As Integer
      Get
       Return CType(Me(Me.tableSpecialsProducts.ProductIDColumn), Integer)
      End Get
      Set(ByVal value As Integer)
       Me(Me.tableSpecialsProducts.ProductIDColumn) = value
      End Set
     End Property

     Public Function IsProductIDNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsProducts.ProductIDColumn)
     End Function

    ''' <summary>
    ''' Nullable column, so call IsProductPLUCodeNull before reading; a DBNull cell makes this
    ''' getter throw.
    ''' </summary>
    Public Property [ProductPLUCode]() As String
      Get
       ' CType of DBNull to String raises InvalidCastException. The Catch rewraps it as
       ' StrongTypingException with the column name.
       Try 
         Return CType(Me(Me.tableSpecialsProducts.ProductPLUCodeColumn), String)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As String)
       ' Assigning Nothing is converted by ADO.NET to DBNull; text over 16 characters throws
       ' ArgumentException.
       Me(Me.tableSpecialsProducts.ProductPLUCodeColumn) = value
      End Set
     End Property

     Public Function IsProductPLUCodeNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsProducts.ProductPLUCodeColumn)
     End Function

     ''' <summary>
     ''' Stores DBNull, which this column allows.
     ''' </summary>
     Public Sub SetProductPLUCodeNull()
      Me(Me.tableSpecialsProducts.ProductPLUCodeColumn) = System.Convert.DBNull
     End Sub

    ''' <summary>
    ''' Nullable description. Reading a DBNull cell throws StrongTypingException, so test
    ''' IsProductDescriptionNull first.
    ''' </summary>
    Public Property [ProductDescription]() As String
      Get
       Try 
         Return CType(Me(Me.tableSpecialsProducts.ProductDescriptionColumn), String)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As String)
       Me(Me.tableSpecialsProducts.ProductDescriptionColumn) = value
      End Set
     End Property

     Public Function IsProductDescriptionNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsProducts.ProductDescriptionColumn)
     End Function

     ''' <summary>
     ''' Clears the description to DBNull, which the column permits.
     ''' </summary>
     Public Sub SetProductDescriptionNull()
      Me(Me.tableSpecialsProducts.ProductDescriptionColumn) = System.Convert.DBNull
     End Sub

    ''' <summary>
    ''' Getter wraps the DBNull cast failure in StrongTypingException. The column is required, so
    ''' DBNull is normally seen only on a detached row not yet filled.
    ''' </summary>
    Public Property [SpecialPrice]() As Decimal
      Get
       Try 
         Return CType(Me(Me.tableSpecialsProducts.SpecialPriceColumn), Decimal)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value SpecialPrice because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As Decimal)
       Me(Me.tableSpecialsProducts.SpecialPriceColumn) = value
      End Set
     End Property

     Public Function IsSpecialPriceNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsProducts.SpecialPriceColumn)
     End Function

     ''' <summary>
     ''' The SpecialPrice column has AllowDBNull False, so storing DBNull is rejected once the row
     ''' belongs to the table.
     ''' </summary>
     Public Sub SetSpecialPriceNull()
      Me(Me.tableSpecialsProducts.SpecialPriceColumn) = System.Convert.DBNull
     End Sub

   End Class

		''' <summary>
		''' Event arguments carrying the typed row and the DataRowAction the base table reported for
		''' it.
		''' </summary>
		Public Class SpecialsProductsRowChangeEvent
				Inherits EventArgs

				''' <summary>
				''' Public field behind the Row property, set once by the constructor.
				''' </summary>
				Public eventRow As SpecialsProductsRow
				Public eventAction As DataRowAction


				''' <summary>
				''' Stores the row and action exactly as given; the table overrides pass e.Row cast
				''' to the typed row.
				''' </summary>
				Public Sub New(ByVal row As SpecialsProductsRow, ByVal action As DataRowAction)
						MyBase.New()
						Me.eventRow = row
						Me.eventAction = action
				End Sub

				Public ReadOnly Property Row() As SpecialsProductsRow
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
		''' Typed row for SpecialsCompany, reading and writing cells through the owning table's
		''' column fields.
		''' </summary>
		Public Class SpecialsCompanyRow
				Inherits DataRow

				Public tableSpecialsCompany As SpecialsCompanyDataTable


				''' <summary>
				''' Rows come only from the table's NewRowFromBuilder, so Me.Table is always the
				''' typed company table.
				''' </summary>
				Friend Sub New(ByVal rb As DataRowBuilder)
						MyBase.New(rb)
						Me.tableSpecialsCompany = CType(Me.Table, SpecialsCompanyDataTable)
				End Sub

				''' <summary>
				''' Finds the promotion through the relation by this row's SpecialID; Nothing when
				''' no parent matches.
				''' </summary>
				Public Function GetSpecialsRow() As SpecialsRow
						Return CType(Me.GetParentRow("Specials_SpecialsCompany"), SpecialsRow)
				End Function

    ''' <summary>
    ''' No Try block: a DBNull cell raises InvalidCastException straight from CType.
    ''' </summary>
    Public Property [SpecialID]() As Integer
      Get
       Return CType(Me(Me.tableSpecialsCompany.SpecialIDColumn), Integer)
      End Get
      Set(ByVal value As Integer)
       Me(Me.tableSpecialsCompany.SpecialIDColumn) = value
      End Set
     End Property

     Public Function IsSpecialIDNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsCompany.SpecialIDColumn)
     End Function

    ''' <summary>
    ''' CompanyID is part of the key; changing it to a pair already in the table throws
    ''' ConstraintException.
    ''' </summary>
    Public Property [CompanyID]() As Integer
      Get
       Return CType(Me(Me.tableSpecialsCompany.CompanyIDColumn), Integer)
      End Get
      Set(ByVal value As Integer)
       Me(Me.tableSpecialsCompany.CompanyIDColumn) = value
      End Set
     End Property

     Public Function IsCompanyIDNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsCompany.CompanyIDColumn)
     End Function

    ''' <summary>
    ''' Nullable name: check IsCompanyNameNull before reading, since a DBNull cell throws
    ''' StrongTypingException.
    ''' </summary>
    Public Property [CompanyName]() As String
      Get
       Try 
         Return CType(Me(Me.tableSpecialsCompany.CompanyNameColumn), String)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As String)
       ' Values over 50 characters throw ArgumentException; Nothing is stored as DBNull.
       Me(Me.tableSpecialsCompany.CompanyNameColumn) = value
      End Set
     End Property

     Public Function IsCompanyNameNull() As Boolean
      Return Me.IsNull(Me.tableSpecialsCompany.CompanyNameColumn)
     End Function

     ''' <summary>
     ''' Stores DBNull, which CompanyName allows.
     ''' </summary>
     Public Sub SetCompanyNameNull()
      Me(Me.tableSpecialsCompany.CompanyNameColumn) = System.Convert.DBNull
     End Sub

   End Class

		''' <summary>
		''' Event arguments holding the typed company row and the action reported by the base table.
		''' </summary>
		Public Class SpecialsCompanyRowChangeEvent
				Inherits EventArgs

				Public eventRow As SpecialsCompanyRow
				Public eventAction As DataRowAction


				''' <summary>
				''' Keeps the row and action as passed by the table's On... overrides.
				''' </summary>
				Public Sub New(ByVal row As SpecialsCompanyRow, ByVal action As DataRowAction)
						MyBase.New()
						Me.eventRow = row
						Me.eventAction = action
				End Sub

				Public ReadOnly Property Row() As SpecialsCompanyRow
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
		''' Typed promotion row. It reads its own six columns and reaches its product and company
		''' rows through the two relations.
		''' </summary>
		Public Class SpecialsRow
				Inherits DataRow

				Public tableSpecials As SpecialsDataTable


				''' <summary>
				''' Rows come only from the table's NewRowFromBuilder, so the cast to
				''' SpecialsDataTable holds.
				''' </summary>
				Friend Sub New(ByVal rb As DataRowBuilder)
						MyBase.New(rb)
						Me.tableSpecials = CType(Me.Table, SpecialsDataTable)
				End Sub

				''' <summary>
				''' Matches child rows on SpecialID through the relation and returns an empty array
				''' when none exist. The cast works because the child table's GetRowType makes the
				''' array SpecialsCompanyRow().
				''' </summary>
				Public Function GetSpecialsCompanyRows() As SpecialsCompanyRow()
						Return CType(Me.GetChildRows("Specials_SpecialsCompany"), SpecialsCompanyRow())
				End Function

				''' <summary>
				''' Same lookup for product rows; an array of zero length means the promotion has no
				''' products yet.
				''' </summary>
				Public Function GetSpecialsProductsRows() As SpecialsProductsRow()
						Return CType(Me.GetChildRows("Specials_SpecialsProducts"), SpecialsProductsRow())
				End Function

    ''' <summary>
    ''' No Try block: DBNull would surface as InvalidCastException. The auto-increment fills this
    ''' column on creation, so it is normally set.
    ''' </summary>
    Public Property [SpecialID]() As Integer
      Get
       Return CType(Me(Me.tableSpecials.SpecialIDColumn), Integer)
      End Get
      Set(ByVal value As Integer)
       ' Assigning a new key cascades to the product and company rows through the relations'
       ' update rule.
       Me(Me.tableSpecials.SpecialIDColumn) = value
      End Set
     End Property

     Public Function IsSpecialIDNull() As Boolean
      Return Me.IsNull(Me.tableSpecials.SpecialIDColumn)
     End Function

    ''' <summary>
    ''' Required column; a DBNull cell, possible only on an unfilled detached row, makes the getter
    ''' throw StrongTypingException.
    ''' </summary>
    Public Property [SpecialDescription]() As String
      Get
       Try 
         Return CType(Me(Me.tableSpecials.SpecialDescriptionColumn), String)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value SpecialDescription because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As String)
       Me(Me.tableSpecials.SpecialDescriptionColumn) = value
      End Set
     End Property

     Public Function IsSpecialDescriptionNull() As Boolean
      Return Me.IsNull(Me.tableSpecials.SpecialDescriptionColumn)
     End Function

     ''' <summary>
     ''' Description disallows nulls, so storing DBNull is rejected once the row is in the table.
     ''' </summary>
     Public Sub SetSpecialDescriptionNull()
      Me(Me.tableSpecials.SpecialDescriptionColumn) = System.Convert.DBNull
     End Sub

    ''' <summary>
    ''' Returns the stored date unchanged, time of day included.
    ''' </summary>
    Public Property [SpecialStartDate]() As Date
      Get
       Try 
         Return CType(Me(Me.tableSpecials.SpecialStartDateColumn), Date)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value SpecialStartDate because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As Date)
       Me(Me.tableSpecials.SpecialStartDateColumn) = value
      End Set
     End Property

     Public Function IsSpecialStartDateNull() As Boolean
      Return Me.IsNull(Me.tableSpecials.SpecialStartDateColumn)
     End Function

     ''' <summary>
     ''' Start date disallows nulls, so this assignment is rejected for a row already in the table.
     ''' </summary>
     Public Sub SetSpecialStartDateNull()
      Me(Me.tableSpecials.SpecialStartDateColumn) = System.Convert.DBNull
     End Sub

    ''' <summary>
    ''' Same conversion and DBNull rewrapping as the start date.
    ''' </summary>
    Public Property [SpecialEndDate]() As Date
      Get
       Try 
         Return CType(Me(Me.tableSpecials.SpecialEndDateColumn), Date)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value SpecialEndDate because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As Date)
       Me(Me.tableSpecials.SpecialEndDateColumn) = value
      End Set
     End Property

     Public Function IsSpecialEndDateNull() As Boolean
      Return Me.IsNull(Me.tableSpecials.SpecialEndDateColumn)
     End Function

     Public Sub SetSpecialEndDateNull()
      Me(Me.tableSpecials.SpecialEndDateColumn) = System.Convert.DBNull
     End Sub

    ''' <summary>
    ''' Boolean flag; the getter rewraps a DBNull cast failure as StrongTypingException.
    ''' </summary>
    Public Property [SpecialAllLevels]() As Boolean
      Get
       Try 
         Return CType(Me(Me.tableSpecials.SpecialAllLevelsColumn), Boolean)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value SpecialAllLevels because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As Boolean)
       Me(Me.tableSpecials.SpecialAllLevelsColumn) = value
      End Set
     End Property

     Public Function IsSpecialAllLevelsNull() As Boolean
      Return Me.IsNull(Me.tableSpecials.SpecialAllLevelsColumn)
     End Function

     ''' <summary>
     ''' The column disallows nulls, so DBNull is rejected for an attached row.
     ''' </summary>
     Public Sub SetSpecialAllLevelsNull()
      Me(Me.tableSpecials.SpecialAllLevelsColumn) = System.Convert.DBNull
     End Sub

    ''' <summary>
    ''' Required Boolean read with the same DBNull handling as SpecialAllLevels.
    ''' </summary>
    Public Property [SpecialActive]() As Boolean
      Get
       Try 
         Return CType(Me(Me.tableSpecials.SpecialActiveColumn), Boolean)
       Catch e As InvalidCastException
         Throw New StrongTypingException("Cannot get value SpecialActive because it is DBNull.", e)
       End Try
      End Get
      Set(ByVal value As Boolean)
       Me(Me.tableSpecials.SpecialActiveColumn) = value
      End Set
     End Property

     Public Function IsSpecialActiveNull() As Boolean
      Return Me.IsNull(Me.tableSpecials.SpecialActiveColumn)
     End Function

     ''' <summary>
     ''' Storing DBNull conflicts with AllowDBNull False, so an attached row rejects it.
     ''' </summary>
     Public Sub SetSpecialActiveNull()
      Me(Me.tableSpecials.SpecialActiveColumn) = System.Convert.DBNull
     End Sub

   End Class

		''' <summary>
		''' Event arguments carrying the typed promotion row and the action from the base event.
		''' </summary>
		Public Class SpecialsRowChangeEvent
				Inherits EventArgs

				Public eventRow As SpecialsRow
				Public eventAction As DataRowAction


				''' <summary>
				''' Stores the row and action as given by the Specials table overrides.
				''' </summary>
				Public Sub New(ByVal row As SpecialsRow, ByVal action As DataRowAction)
						MyBase.New()
						Me.eventRow = row
						Me.eventAction = action
				End Sub

				Public ReadOnly Property Row() As SpecialsRow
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
 ''' Handler signature for the four typed product-row events; sender is the
 ''' SpecialsProductsDataTable raising them.
 ''' </summary>
 Public Delegate Sub SpecialsProductsRowChangeEventHandler(ByVal sender As Object, ByVal e As SpecialsProductsRowChangeEvent)

 ''' <summary>
 ''' Handler signature for the typed company-row events, raised by SpecialsCompanyDataTable.
 ''' </summary>
 Public Delegate Sub SpecialsCompanyRowChangeEventHandler(ByVal sender As Object, ByVal e As SpecialsCompanyRowChangeEvent)

 ''' <summary>
 ''' Handler signature for the typed promotion-row events, raised by SpecialsDataTable.
 ''' </summary>
 Public Delegate Sub SpecialsRowChangeEventHandler(ByVal sender As Object, ByVal e As SpecialsRowChangeEvent)

End Class
