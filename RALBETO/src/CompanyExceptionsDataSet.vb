Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml


''' <summary>
''' Typed data set holding one table of product price exceptions. The field tableProductException
''' caches that table so typed access skips a name lookup. Every path that builds or rebuilds the
''' set ends by calling InitClass or InitVars: the two constructors, Clone and ReadXmlSerializable.
''' That keeps the cached field, and the table's own column fields, pointing at the objects actually
''' held in Tables.
''' </summary>
<Serializable(), _
 System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Maintainability", "CA1053")> _
Public Class CompanyExceptionsDataSet
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the table named "ProductException" in Tables. It is Nothing after the
    ''' set was rebuilt from XML or a schema with no such table, so callers of ProductException must
    ''' allow for that.
    ''' </summary>
    Private tableProductException As ProductExceptionDataTable

  ''' <summary>
  ''' InitClass builds the table and its full column schema, so a set made here is ready for rows at
  ''' once.
  ''' </summary>
  Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

  ''' <summary>
  ''' Content visibility makes the designer serializer write the table's contents instead of
  ''' assigning a new table object to this read-only property.
  ''' </summary>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
  Public ReadOnly Property ProductException() As ProductExceptionDataTable
    Get
      ' Returns the cached field, not a lookup in Tables, so it is only as current as the last
      ' InitClass or InitVars call.
      Return Me.tableProductException
    End Get
  End Property

#Region "ClearMethodsRegion"
  ''' <summary>
  ''' With False here and for relations, the designer does not persist these collections itself; the
  ''' schema comes from InitClass when the set is constructed.
  ''' </summary>
  Protected Overrides Function ShouldSerializeTables() As Boolean
    Return False
  End Function

  Protected Overrides Function ShouldSerializeRelations() As Boolean
    Return False
  End Function

#End Region

  ''' <summary>
  ''' The designer finds a ShouldSerialize method for the ProductException property by name through
  ''' reflection; False tells it to skip writing that property.
  ''' </summary>
  Private Function ShouldSerializeProductException() As Boolean
    Return False
  End Function

  ''' <summary>
  ''' Produces the XSD for XML serialization by writing this set's schema to memory and parsing it
  ''' straight back.
  ''' </summary>
  Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
    Dim stream As New System.IO.MemoryStream()
    Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
    ' Writing leaves the stream positioned at its end; rewinding to zero lets the reader start at
    ' the first byte instead of seeing nothing.
    stream.Position = 0
    Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
  End Function

  ''' <summary>
  ''' Reset drops all tables, relations and settings first, so the cached field is stale until
  ''' InitVars runs at the end. The XML is read into a plain DataSet. A typed table of the same name
  ''' is then registered before Merge, so merged rows land in the typed table as ProductExceptionRow
  ''' objects, not plain DataRows.
  ''' </summary>
  Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
    Me.Reset()
    Dim ds As New DataSet()
    ds.ReadXml(reader)
    If ds.Tables("ProductException") IsNot Nothing Then
      ' The copy constructor carries over only table-level settings, not columns; the Merge below
      ' adds the columns because it uses MissingSchemaAction.Add. If the XML has no
      ' ProductException table, no typed table is added and InitVars leaves the field Nothing.
      Me.Tables.Add(New ProductExceptionDataTable(ds.Tables("ProductException")))
    End If
    ' Set-level settings come from the XML just read, so the rebuilt set keeps that name, prefix,
    ' namespace, locale, case rule and constraint setting.
    Me.DataSetName = ds.DataSetName
    Me.Prefix = ds.Prefix
    Me.Namespace = ds.Namespace
    Me.Locale = ds.Locale
    Me.CaseSensitive = ds.CaseSensitive
    Me.EnforceConstraints = ds.EnforceConstraints
    ' preserveChanges False lets incoming values win; after Reset nothing is left to preserve.
    ' MissingSchemaAction.Add keeps any table or column in the XML that this set lacks instead of
    ' dropping it.
    Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
    ' Must come after Merge, because the columns only exist now; without it the row properties
    ' would index by Nothing columns and fail.
    Me.InitVars()
  End Sub

  ''' <summary>
  ''' Deserialization constructor for binary or SOAP formatting. It reads the schema string that
  ''' DataSet serialization stores under "XmlSchema" and rebuilds the typed table from it the same
  ''' way ReadXmlSerializable does. GetSerializationData then loads the data.
  ''' </summary>
  Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
    MyBase.New()
    Dim strSchema As String = CStr(info.GetValue("XmlSchema", GetType(String)))
    ' When a schema string is present, that schema is reused; otherwise InitClass builds the
    ' default one.
    If strSchema IsNot Nothing Then
      Dim ds As New DataSet()
      ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
      If ds.Tables("ProductException") IsNot Nothing Then
        Me.Tables.Add(New ProductExceptionDataTable(ds.Tables("ProductException")))
      End If
      Me.DataSetName = ds.DataSetName
      Me.Prefix = ds.Prefix
      Me.Namespace = ds.Namespace
      Me.Locale = ds.Locale
      Me.CaseSensitive = ds.CaseSensitive
      Me.EnforceConstraints = ds.EnforceConstraints
      ' The set being merged holds schema only, so this step adds tables and columns but no rows.
      Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
      Me.InitVars()
    Else
      Me.InitClass()
    End If
    ' Data is loaded last, after the typed table and its columns exist, so rows are created
    ' through NewRowFromBuilder as ProductExceptionRow.
    Me.GetSerializationData(info, context)
  End Sub

  ''' <summary>
  ''' Builds the schema from scratch: set name and namespace, the one typed table, and descriptive
  ''' metadata. ExtendedProperties.Add throws on a duplicate key, so this must run only once per
  ''' instance; the constructors guarantee that.
  ''' </summary>
  Private Sub InitClass()
    Me.DataSetName = "CompanyExceptionsDataSet"
    ' The namespace qualifies the elements and schema that this set writes as XML.
    Me.Namespace = "http://www.tempuri.org/CompanyExceptions"
    Me.tableProductException = New ProductExceptionDataTable()
    Me.Tables.Add(Me.tableProductException)

    ' Extended properties are free-form name and value pairs that nothing in this file reads; they
    ' are carried along when the schema is written out.
    Me.ExtendedProperties.Add("DataAdapterName", "CompanyExceptionsDataAdapter")
    Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2065")
    Me.ExtendedProperties.Add("DataSetName", "CompanyExceptionsDataSet")
    Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ICompanyExceptionsDataAdapter")
    Me.ExtendedProperties.Add("ObjectName", "CompanyExceptions")
    Me.ExtendedProperties.Add("ObjectDescription", "CompanyExceptions")
    Me.ExtendedProperties.Add("ObjectType", "DataProvider")
    Me.ExtendedProperties.Add("ObjectPath", "\DataProviders")
    Me.ExtendedProperties.Add("NameSpace", "RALBETO")
    Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
    Me.ExtendedProperties.Add("CachePriority", "Medium")
    Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")
  End Sub

  ''' <summary>
  ''' Copies the schema with no rows. InitVars then binds the clone's cached field, by name, to the
  ''' table now held in the clone's own Tables.
  ''' </summary>
  Public Overrides Function Clone() As DataSet
    Dim cln As CompanyExceptionsDataSet = CType(MyBase.Clone, CompanyExceptionsDataSet)
    cln.InitVars()
    Return cln
  End Function

  ''' <summary>
  ''' Looks the table up by name. A missing table gives Nothing. A table of that name that is a
  ''' plain DataTable makes the CType throw InvalidCastException.
  ''' </summary>
  Friend Sub InitVars()
    Me.tableProductException = CType(Me.Tables("ProductException"), ProductExceptionDataTable)
    If Me.tableProductException IsNot Nothing Then
      ' Column fields must be rebound too, because every row property reads them through its
      ' table.
      Me.tableProductException.InitVars()
    End If
  End Sub

  ''' <summary>
  ''' Typed table for exception rows. Column fields are set by InitClass for a new schema, or by
  ''' InitVars when the columns already exist. The copy constructor sets neither, since its columns
  ''' arrive later through Merge, after which the set's InitVars binds them.
  ''' </summary>
  <System.Serializable(), _
   System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Maintainability", "CA1053")> _
  Public Class ProductExceptionDataTable
    Inherits DataTable
    Implements System.Collections.IEnumerable


    ''' <summary>
    ''' Cached columns; Nothing until InitClass or InitVars runs, or when InitVars finds no column
    ''' of that name.
    ''' </summary>
    Private columnCompanyID As System.Data.DataColumn
    Private columnProductID As System.Data.DataColumn
    Private columnProductPLUCode As System.Data.DataColumn
    Private columnProductDescription As System.Data.DataColumn
    Private columnExceptionPrice As System.Data.DataColumn
    Private columnExceptionStartDate As System.Data.DataColumn
    Private columnExceptionEndDate As System.Data.DataColumn
    Private columnExceptionDateRequired As System.Data.DataColumn
    Private columnExceptionActive As System.Data.DataColumn

    ''' <summary>
    ''' Creates the table under the name the data set looks up, with all nine columns.
    ''' </summary>
    Friend Sub New()
      MyBase.New("ProductException")
      Me.InitClass()
    End Sub

    ''' <summary>
    ''' Used when a table is serialized on its own: the base restores columns and rows, then
    ''' InitVars binds the fields by column name.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
      MyBase.New(info, context)
      Me.InitVars()
    End Sub

    ''' <summary>
    ''' Takes only table-level settings from a table read from XML or a schema; no columns and no
    ''' rows. The source table must belong to a DataSet. Case rule, locale and namespace are copied
    ''' only when they differ from that set's values, so a value that was merely inherited stays
    ''' inherited.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
      MyBase.New(table.TableName)
      If table.CaseSensitive <> table.DataSet.CaseSensitive Then
        Me.CaseSensitive = table.CaseSensitive
      End If
      ' Locales are compared by name, so two distinct CultureInfo objects for the same culture
      ' count as equal and nothing is copied.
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
    ''' Same as Rows.Count, so rows marked Deleted but not yet accepted are still counted.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        Return Me.Rows.Count
      End Get
    End Property

    ''' <summary>
    ''' The column accessors below hand back the cached fields, which callers can use for indexing,
    ''' Select filters or binding.
    ''' </summary>
    Public ReadOnly Property CompanyIDColumn() As DataColumn
      Get
        Return Me.columnCompanyID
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

    Public ReadOnly Property ExceptionPriceColumn() As DataColumn
      Get
        Return Me.columnExceptionPrice
      End Get
    End Property

    Public ReadOnly Property ExceptionStartDateColumn() As DataColumn
      Get
        Return Me.columnExceptionStartDate
      End Get
    End Property

    Public ReadOnly Property ExceptionEndDateColumn() As DataColumn
      Get
        Return Me.columnExceptionEndDate
      End Get
    End Property

    Public ReadOnly Property ExceptionDateRequiredColumn() As DataColumn
      Get
        Return Me.columnExceptionDateRequired
      End Get
    End Property

    Public ReadOnly Property ExceptionActiveColumn() As DataColumn
      Get
        Return Me.columnExceptionActive
      End Get
    End Property

    ''' <summary>
    ''' Valid indexes run from 0 to Count minus 1; the base collection throws outside that range.
    ''' The cast holds because NewRowFromBuilder makes every row a ProductExceptionRow.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal index As Integer) As ProductExceptionRow
      Get
        Return CType(Me.Rows(index), ProductExceptionRow)
      End Get
    End Property

    ''' <summary>
    ''' The four typed events are raised by the overrides of OnRowChanged, OnRowChanging,
    ''' OnRowDeleted and OnRowDeleting, after the base events, with the row already cast.
    ''' </summary>
    Public Event ProductExceptionRowChanged As ProductExceptionRowChangeEventHandler

    Public Event ProductExceptionRowChanging As ProductExceptionRowChangeEventHandler

    Public Event ProductExceptionRowDeleted As ProductExceptionRowChangeEventHandler

    Public Event ProductExceptionRowDeleting As ProductExceptionRowChangeEventHandler

    ''' <summary>
    ''' Takes a row from NewProductExceptionRow that the caller has filled. Rows.Add throws if the
    ''' row already belongs to a table.
    ''' </summary>
    Public Overloads Sub AddProductExceptionRow(ByVal row As ProductExceptionRow)
      Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Values are assigned by position, so the array must follow the column order InitClass uses:
    ''' CompanyID, ProductID, ProductPLUCode, ProductDescription, ExceptionPrice,
    ''' ExceptionStartDate, ExceptionEndDate, ExceptionDateRequired, ExceptionActive. Reordering
    ''' columns would put values in the wrong columns or fail conversion. For example, a
    ''' productPLUCode of Nothing leaves that column DBNull, because ItemArray treats Nothing as the
    ''' column default.
    ''' </summary>
    Public Overloads Function AddProductExceptionRow(ByVal companyID As Integer, ByVal productID As Integer, ByVal productPLUCode As String, ByVal productDescription As String, ByVal exceptionPrice As Decimal, ByVal exceptionStartDate As Date, ByVal exceptionEndDate As Date, ByVal exceptionDateRequired As Boolean, ByVal exceptionActive As Boolean) As ProductExceptionRow
      Dim rowProductExceptionRow As ProductExceptionRow = CType(Me.NewRow(), ProductExceptionRow)
      rowProductExceptionRow.ItemArray = New Object() {companyID, productID, productPLUCode, productDescription, exceptionPrice, exceptionStartDate, exceptionEndDate, exceptionDateRequired, exceptionActive}
      Me.Rows.Add(rowProductExceptionRow)
      Return rowProductExceptionRow
    End Function

    ''' <summary>
    ''' Lets For Each run over the table itself. Items come typed as Object but are
    ''' ProductExceptionRow; rows marked Deleted are included.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
      Return Me.Rows.GetEnumerator
    End Function

    ''' <summary>
    ''' Schema-only copy; InitVars binds the clone's column fields to its own columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
      Dim cln As ProductExceptionDataTable = CType(MyBase.Clone, ProductExceptionDataTable)
      cln.InitVars()
      Return cln
    End Function

    ''' <summary>
    ''' Name lookups return Nothing for a missing column instead of throwing; the failure only shows
    ''' later, when a row property uses that column.
    ''' </summary>
    Friend Sub InitVars()
      Me.columnCompanyID = MyBase.Columns("CompanyID")
      Me.columnProductID = MyBase.Columns("ProductID")
      Me.columnProductPLUCode = MyBase.Columns("ProductPLUCode")
      Me.columnProductDescription = MyBase.Columns("ProductDescription")
      Me.columnExceptionPrice = MyBase.Columns("ExceptionPrice")
      Me.columnExceptionStartDate = MyBase.Columns("ExceptionStartDate")
      Me.columnExceptionEndDate = MyBase.Columns("ExceptionEndDate")
      Me.columnExceptionDateRequired = MyBase.Columns("ExceptionDateRequired")
      Me.columnExceptionActive = MyBase.Columns("ExceptionActive")
    End Sub

    ''' <summary>
    ''' Adds the nine columns in a fixed order, and that order sets the ItemArray positions used by
    ''' AddProductExceptionRow. Calling it again on the same table throws on the duplicate column
    ''' names.
    ''' </summary>
    Public Sub InitClass()


      ' An empty expression makes a plain stored column; MappingType.Element writes each value as
      ' a child element in XML.
      Me.columnCompanyID = New System.Data.DataColumn("CompanyID", GetType(Integer), "", MappingType.Element)
      Me.columnCompanyID.Caption = "Company ID"
      ' A DBNull default means a new row starts with no value, and the typed getter throws until
      ' the value is set.
      Me.columnCompanyID.DefaultValue = System.Convert.DBNull
      ' These properties are metadata only and do not configure the DataColumn. AllowDBNull keeps
      ' its default True and ReadOnly keeps False, so the table accepts nulls and edits whatever
      ' "AllowDBNulls" and "ReadOnly" say.
      Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnCompanyID.ExtendedProperties.Add("IsKey", "false")
      Me.columnCompanyID.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnCompanyID.ExtendedProperties.Add("DeklaritType", "int")
      Me.columnCompanyID.ExtendedProperties.Add("Description", "Company ID")
      Me.columnCompanyID.ExtendedProperties.Add("Length", "5")
      Me.columnCompanyID.ExtendedProperties.Add("Decimals", "0")
      Me.columnCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
      Me.columnCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
      Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
      Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")

      MyBase.Columns.Add(Me.columnCompanyID)

      Me.columnProductID = New System.Data.DataColumn("ProductID", GetType(Integer), "", MappingType.Element)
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
      Me.columnProductID.ExtendedProperties.Add("IsInReader", "true")
      Me.columnProductID.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnProductID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnProductID.ExtendedProperties.Add("Deklarit.InternalName", "ProductID")

      MyBase.Columns.Add(Me.columnProductID)

      Me.columnProductPLUCode = New System.Data.DataColumn("ProductPLUCode", GetType(String), "", MappingType.Element)
      Me.columnProductPLUCode.Caption = "Product PLU Code"
      ' MaxLength is enforced by the table: setting a 17-character code throws. ProductDescription
      ' sets no MaxLength, so its "Length" of 500 is never checked.
      Me.columnProductPLUCode.MaxLength = 16
      Me.columnProductPLUCode.DefaultValue = System.Convert.DBNull
      Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnProductPLUCode.ExtendedProperties.Add("IsKey", "false")
      Me.columnProductPLUCode.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnProductPLUCode.ExtendedProperties.Add("DeklaritType", "svchar")
      Me.columnProductPLUCode.ExtendedProperties.Add("Description", "Product PLU Code")
      Me.columnProductPLUCode.ExtendedProperties.Add("Length", "16")
      Me.columnProductPLUCode.ExtendedProperties.Add("Decimals", "0")
      Me.columnProductPLUCode.ExtendedProperties.Add("AllowDBNulls", "true")
      Me.columnProductPLUCode.ExtendedProperties.Add("IsInReader", "true")
      Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnProductPLUCode.ExtendedProperties.Add("Deklarit.InternalName", "ProductPLUCode")

      MyBase.Columns.Add(Me.columnProductPLUCode)

      Me.columnProductDescription = New System.Data.DataColumn("ProductDescription", GetType(String), "", MappingType.Element)
      Me.columnProductDescription.Caption = "Product Description"
      Me.columnProductDescription.DefaultValue = System.Convert.DBNull
      Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnProductDescription.ExtendedProperties.Add("IsKey", "false")
      Me.columnProductDescription.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnProductDescription.ExtendedProperties.Add("DeklaritType", "svchar")
      Me.columnProductDescription.ExtendedProperties.Add("Description", "Product Description")
      Me.columnProductDescription.ExtendedProperties.Add("Length", "500")
      Me.columnProductDescription.ExtendedProperties.Add("Decimals", "0")
      Me.columnProductDescription.ExtendedProperties.Add("IsDomainAttribute", "true")
      Me.columnProductDescription.ExtendedProperties.Add("DomainType", "NoteType")
      Me.columnProductDescription.ExtendedProperties.Add("AllowDBNulls", "true")
      Me.columnProductDescription.ExtendedProperties.Add("IsInReader", "true")
      Me.columnProductDescription.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnProductDescription.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnProductDescription.ExtendedProperties.Add("Deklarit.InternalName", "ProductDescription")

      MyBase.Columns.Add(Me.columnProductDescription)

      ' The Decimal column keeps exact values as given; the "Decimals" entry does not round, so
      ' 12.999 stays 12.999.
      Me.columnExceptionPrice = New System.Data.DataColumn("ExceptionPrice", GetType(Decimal), "", MappingType.Element)
      Me.columnExceptionPrice.Caption = "Exception Price"
      Me.columnExceptionPrice.DefaultValue = System.Convert.DBNull
      Me.columnExceptionPrice.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnExceptionPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnExceptionPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnExceptionPrice.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnExceptionPrice.ExtendedProperties.Add("IsKey", "false")
      Me.columnExceptionPrice.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnExceptionPrice.ExtendedProperties.Add("DeklaritType", "int")
      Me.columnExceptionPrice.ExtendedProperties.Add("Description", "Exception Price")
      Me.columnExceptionPrice.ExtendedProperties.Add("Length", "5")
      Me.columnExceptionPrice.ExtendedProperties.Add("Decimals", "2")
      Me.columnExceptionPrice.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnExceptionPrice.ExtendedProperties.Add("IsInReader", "true")
      Me.columnExceptionPrice.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnExceptionPrice.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnExceptionPrice.ExtendedProperties.Add("Deklarit.InternalName", "ExceptionPrice")

      MyBase.Columns.Add(Me.columnExceptionPrice)

      ' The Date columns hold date and time. Nothing here compares start with end, so an end
      ' before the start is accepted.
      Me.columnExceptionStartDate = New System.Data.DataColumn("ExceptionStartDate", GetType(Date), "", MappingType.Element)
      Me.columnExceptionStartDate.Caption = "Exception Start Date"
      Me.columnExceptionStartDate.DefaultValue = System.Convert.DBNull
      Me.columnExceptionStartDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnExceptionStartDate.ExtendedProperties.Add("IsKey", "false")
      Me.columnExceptionStartDate.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnExceptionStartDate.ExtendedProperties.Add("DeklaritType", "dtime")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Description", "Exception Start Date")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Length", "7")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Decimals", "5")
      Me.columnExceptionStartDate.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnExceptionStartDate.ExtendedProperties.Add("IsInReader", "true")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnExceptionStartDate.ExtendedProperties.Add("Deklarit.InternalName", "ExceptionStartDate")

      MyBase.Columns.Add(Me.columnExceptionStartDate)

      Me.columnExceptionEndDate = New System.Data.DataColumn("ExceptionEndDate", GetType(Date), "", MappingType.Element)
      Me.columnExceptionEndDate.Caption = "Exception End Date"
      Me.columnExceptionEndDate.DefaultValue = System.Convert.DBNull
      Me.columnExceptionEndDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnExceptionEndDate.ExtendedProperties.Add("IsKey", "false")
      Me.columnExceptionEndDate.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnExceptionEndDate.ExtendedProperties.Add("DeklaritType", "dtime")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Description", "Exception End Date")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Length", "7")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Decimals", "5")
      Me.columnExceptionEndDate.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnExceptionEndDate.ExtendedProperties.Add("IsInReader", "true")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnExceptionEndDate.ExtendedProperties.Add("Deklarit.InternalName", "ExceptionEndDate")

      MyBase.Columns.Add(Me.columnExceptionEndDate)

      ' Because the default is DBNull, this Boolean has three states, True, False or no value,
      ' until it is set.
      Me.columnExceptionDateRequired = New System.Data.DataColumn("ExceptionDateRequired", GetType(Boolean), "", MappingType.Element)
      Me.columnExceptionDateRequired.Caption = "Exception Date"
      Me.columnExceptionDateRequired.DefaultValue = System.Convert.DBNull
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("IsKey", "false")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("DeklaritType", "boolean")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Description", "Exception Date")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Length", "1")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Decimals", "0")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("IsInReader", "true")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnExceptionDateRequired.ExtendedProperties.Add("Deklarit.InternalName", "ExceptionDateRequired")

      MyBase.Columns.Add(Me.columnExceptionDateRequired)

      Me.columnExceptionActive = New System.Data.DataColumn("ExceptionActive", GetType(Boolean), "", MappingType.Element)
      Me.columnExceptionActive.Caption = "Exception Active"
      Me.columnExceptionActive.DefaultValue = System.Convert.DBNull
      Me.columnExceptionActive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
      Me.columnExceptionActive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
      Me.columnExceptionActive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
      Me.columnExceptionActive.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
      Me.columnExceptionActive.ExtendedProperties.Add("IsKey", "false")
      Me.columnExceptionActive.ExtendedProperties.Add("ReadOnly", "true")
      Me.columnExceptionActive.ExtendedProperties.Add("DeklaritType", "boolean")
      Me.columnExceptionActive.ExtendedProperties.Add("Description", "Exception Active")
      Me.columnExceptionActive.ExtendedProperties.Add("Length", "1")
      Me.columnExceptionActive.ExtendedProperties.Add("Decimals", "0")
      Me.columnExceptionActive.ExtendedProperties.Add("AllowDBNulls", "false")
      Me.columnExceptionActive.ExtendedProperties.Add("IsInReader", "true")
      Me.columnExceptionActive.ExtendedProperties.Add("Deklarit.Casing", "default")
      Me.columnExceptionActive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
      Me.columnExceptionActive.ExtendedProperties.Add("Deklarit.InternalName", "ExceptionActive")

      MyBase.Columns.Add(Me.columnExceptionActive)

      ' Table-level metadata, like that of the columns, which nothing in this file reads.
      Me.ExtendedProperties.Add("ParentLvl", "")
      Me.ExtendedProperties.Add("Description", "ProductException")
    End Sub

    ''' <summary>
    ''' NewRow returns a ProductExceptionRow through the NewRowFromBuilder override. The row is
    ''' detached, with every column DBNull, until it is added.
    ''' </summary>
    Public Function NewProductExceptionRow() As ProductExceptionRow
      Return CType(Me.NewRow, ProductExceptionRow)
    End Function

    ''' <summary>
    ''' The base NewRow calls this. That makes every row in the table a ProductExceptionRow, which
    ''' the casts in Item, the event overrides and the row constructor rely on.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
      Return New ProductExceptionRow(builder)
    End Function

    ''' <summary>
    ''' Reports the row class to the base DataTable so it knows the type of rows it holds.
    ''' </summary>
    Protected Overrides Function GetRowType() As System.Type
      Return GetType(ProductExceptionRow)
    End Function

    ''' <summary>
    ''' The base call comes first, so handlers on the plain RowChanged event run before the typed
    ''' one; e.Action tells which change occurred, such as Add, Change or Commit.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
      RaiseEvent ProductExceptionRowChanged(Me, New ProductExceptionRowChangeEvent(CType(e.Row, ProductExceptionRow), e.Action))
    End Sub

    ''' <summary>
    ''' Raised before the change is applied; an exception thrown by a handler stops the change.
    ''' </summary>
    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanging(e)
      RaiseEvent ProductExceptionRowChanging(Me, New ProductExceptionRowChangeEvent(CType(e.Row, ProductExceptionRow), e.Action))
    End Sub

    ''' <summary>
    ''' By now the row is marked Deleted, so handlers that read its current values get a
    ''' DeletedRowInaccessibleException.
    ''' </summary>
    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleted(e)
      RaiseEvent ProductExceptionRowDeleted(Me, New ProductExceptionRowChangeEvent(CType(e.Row, ProductExceptionRow), e.Action))
    End Sub

    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleting(e)
      RaiseEvent ProductExceptionRowDeleting(Me, New ProductExceptionRowChangeEvent(CType(e.Row, ProductExceptionRow), e.Action))
    End Sub

    ''' <summary>
    ''' Rows.Remove takes the row out at once with no pending delete, unlike DataRow.Delete, which
    ''' only marks it until AcceptChanges.
    ''' </summary>
    Public Sub RemoveProductExceptionRow(ByVal row As ProductExceptionRow)
      Me.Rows.Remove(row)
    End Sub

  End Class

  ''' <summary>
  ''' Typed row: each column has a typed property plus IsNull and SetNull helpers, all indexing
  ''' through the column fields of the owning table.
  ''' </summary>
  Public Class ProductExceptionRow
    Inherits DataRow
    ''' <summary>
    ''' Set once from the builder; a row stays tied to the table that created it.
    ''' </summary>
    Private tableProductException As ProductExceptionDataTable

    Friend Sub New(ByVal rb As DataRowBuilder)
      MyBase.New(rb)
      Me.tableProductException = CType(Me.Table, ProductExceptionDataTable)
    End Sub

    ''' <summary>
    ''' Reading a DBNull value makes CType throw InvalidCastException, which is rethrown as
    ''' StrongTypingException with the original as inner exception, so call IsCompanyIDNull first.
    ''' The setter writes through the indexer, so the table's Changing and Changed events fire.
    ''' </summary>
    Public Property CompanyID() As Integer
      Get
        Try
          Return CType(Me(Me.tableProductException.CompanyIDColumn), Integer)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value CompanyID because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Integer)
        Me(Me.tableProductException.CompanyIDColumn) = Value
      End Set
    End Property

    ''' <summary>
    ''' Testing with IsNull is the only way to read a nullable column without risking the exception
    ''' from the getter.
    ''' </summary>
    Public Function IsCompanyIDNull() As Boolean
      Return Me.IsNull(Me.tableProductException.CompanyIDColumn)
    End Function

    ''' <summary>
    ''' Accepted because the column's AllowDBNull stays True; the row events fire as for any other
    ''' value.
    ''' </summary>
    Public Sub SetCompanyIDNull()
      Me(Me.tableProductException.CompanyIDColumn) = System.Convert.DBNull
    End Sub

    Public Property ProductID() As Integer
      Get
        Try
          Return CType(Me(Me.tableProductException.ProductIDColumn), Integer)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ProductID because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Integer)
        Me(Me.tableProductException.ProductIDColumn) = Value
      End Set
    End Property

    Public Function IsProductIDNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ProductIDColumn)
    End Function

    Public Sub SetProductIDNull()
      Me(Me.tableProductException.ProductIDColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' The string getter also throws on DBNull instead of returning Nothing. The setter throws for
    ''' codes longer than 16 characters.
    ''' </summary>
    Public Property ProductPLUCode() As String
      Get
        Try
          Return CType(Me(Me.tableProductException.ProductPLUCodeColumn), String)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ProductPLUCode because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As String)
        Me(Me.tableProductException.ProductPLUCodeColumn) = Value
      End Set
    End Property

    Public Function IsProductPLUCodeNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ProductPLUCodeColumn)
    End Function

    Public Sub SetProductPLUCodeNull()
      Me(Me.tableProductException.ProductPLUCodeColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' The getter throws on DBNull, and the setter accepts text of any length.
    ''' </summary>
    Public Property ProductDescription() As String
      Get
        Try
          Return CType(Me(Me.tableProductException.ProductDescriptionColumn), String)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ProductDescription because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As String)
        Me(Me.tableProductException.ProductDescriptionColumn) = Value
      End Set
    End Property

    Public Function IsProductDescriptionNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ProductDescriptionColumn)
    End Function

    Public Sub SetProductDescriptionNull()
      Me(Me.tableProductException.ProductDescriptionColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' The value is stored as given; the setter does no rounding or range check.
    ''' </summary>
    Public Property ExceptionPrice() As Decimal
      Get
        Try
          Return CType(Me(Me.tableProductException.ExceptionPriceColumn), Decimal)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ExceptionPrice because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Decimal)
        Me(Me.tableProductException.ExceptionPriceColumn) = Value
      End Set
    End Property

    Public Function IsExceptionPriceNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ExceptionPriceColumn)
    End Function

    Public Sub SetExceptionPriceNull()
      Me(Me.tableProductException.ExceptionPriceColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' Start and end dates are set independently; nothing checks them against
    ''' ExceptionDateRequired.
    ''' </summary>
    Public Property ExceptionStartDate() As Date
      Get
        Try
          Return CType(Me(Me.tableProductException.ExceptionStartDateColumn), Date)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ExceptionStartDate because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Date)
        Me(Me.tableProductException.ExceptionStartDateColumn) = Value
      End Set
    End Property

    Public Function IsExceptionStartDateNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ExceptionStartDateColumn)
    End Function

    Public Sub SetExceptionStartDateNull()
      Me(Me.tableProductException.ExceptionStartDateColumn) = System.Convert.DBNull
    End Sub

    Public Property ExceptionEndDate() As Date
      Get
        Try
          Return CType(Me(Me.tableProductException.ExceptionEndDateColumn), Date)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ExceptionEndDate because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Date)
        Me(Me.tableProductException.ExceptionEndDateColumn) = Value
      End Set
    End Property

    Public Function IsExceptionEndDateNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ExceptionEndDateColumn)
    End Function

    Public Sub SetExceptionEndDateNull()
      Me(Me.tableProductException.ExceptionEndDateColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' The getter throws on DBNull, so a new row must be given True or False before this is read.
    ''' </summary>
    Public Property ExceptionDateRequired() As Boolean
      Get
        Try
          Return CType(Me(Me.tableProductException.ExceptionDateRequiredColumn), Boolean)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ExceptionDateRequired because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Boolean)
        Me(Me.tableProductException.ExceptionDateRequiredColumn) = Value
      End Set
    End Property

    Public Function IsExceptionDateRequiredNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ExceptionDateRequiredColumn)
    End Function

    Public Sub SetExceptionDateRequiredNull()
      Me(Me.tableProductException.ExceptionDateRequiredColumn) = System.Convert.DBNull
    End Sub

    ''' <summary>
    ''' Same pattern: check IsExceptionActiveNull before reading a row that may not have been
    ''' filled.
    ''' </summary>
    Public Property ExceptionActive() As Boolean
      Get
        Try
          Return CType(Me(Me.tableProductException.ExceptionActiveColumn), Boolean)
        Catch e As InvalidCastException
          Throw New StrongTypingException("Cannot get value ExceptionActive because it is DBNull.", e)
        End Try
      End Get
      Set(ByVal Value As Boolean)
        Me(Me.tableProductException.ExceptionActiveColumn) = Value
      End Set
    End Property

    Public Function IsExceptionActiveNull() As Boolean
      Return Me.IsNull(Me.tableProductException.ExceptionActiveColumn)
    End Function

    Public Sub SetExceptionActiveNull()
      Me(Me.tableProductException.ExceptionActiveColumn) = System.Convert.DBNull
    End Sub

  End Class

  ''' <summary>
  ''' Event data for the typed row events; row and action are fixed at construction and exposed
  ''' read-only.
  ''' </summary>
  Public Class ProductExceptionRowChangeEvent
    Inherits EventArgs
    Private eventRow As ProductExceptionRow
    Private eventAction As DataRowAction

    Public Sub New(ByVal row As ProductExceptionRow, ByVal action As DataRowAction)
      MyBase.New()
      Me.eventRow = row
      Me.eventAction = action
    End Sub

    Public ReadOnly Property Row() As ProductExceptionRow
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
  ''' Handler signature shared by all four typed row events of ProductExceptionDataTable.
  ''' </summary>
  Public Delegate Sub ProductExceptionRowChangeEventHandler(ByVal sender As Object, ByVal e As ProductExceptionRowChangeEvent)

End Class
