Option Explicit On 
Option Strict On

Imports System.Xml

''' <summary>
''' Typed DataSet whose schema is one table, Company, of type CompanyDataTable. It can be built
''' three ways: the parameterless constructor builds the schema in code through InitClass, while the
''' serialization constructor and ReadXmlSerializable rebuild it from XML. Every path ends with the
''' tableCompany field and the table's column fields pointing at the objects actually held in
''' Tables. Those fields are caches that nothing updates on its own, so any code that rebuilds
''' Tables must call InitVars afterwards.
''' </summary>
<Serializable(), _
 System.ComponentModel.Designer("Deklarit.Designer.BCDesigner, DKDesigner")> _
Public Class CompanyDataSet
    Inherits DataSet
    ''' <summary>
    ''' Cached reference to the Company table, set only by InitClass and InitVars. It is public and
    ''' writable and is not kept in step with the Tables collection. After Reset, or after the table
    ''' is removed, it still points at the old table until InitVars runs again.
    ''' </summary>
    Public tableCompany As CompanyDataTable

    ''' <summary>
    ''' Content visibility makes the designer persist what is inside the table rather than assign a
    ''' new instance, which is needed because the property has no setter.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Company() As CompanyDataTable
        Get
            ' Returns the cached field without looking up Tables("Company"). Right after a rebuild
            ' that has not yet called InitVars, the value can be stale or Nothing.
            Return Me.tableCompany
        End Get
    End Property

    ''' <summary>
    ''' Builds a complete, empty dataset without reading any XML. The result has one Company table
    ''' with 44 columns and CompanyID as its primary key.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' InitClass sets the dataset name and namespace before it adds the table. The new table
        ' has no namespace of its own, so it takes the dataset's namespace when written as XML.
        InitClass()
    End Sub

    ''' <summary>
    ''' Supplies the schema when the dataset is serialized as XML. It writes the schema that
    ''' WriteXmlSchema produces into memory and parses it back into an XmlSchema object, so the
    ''' published schema always matches the current tables and columns.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' Passing Nothing as the encoding makes the XmlTextWriter write UTF-8 into the in-memory
        ' stream.
        Dim stream As New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The writer leaves the stream positioned at its end. Without the rewind, the reader would
        ' start after the last byte and find no schema document.
        stream.Position = 0
        ' With no validation callback passed, XmlSchema.Read throws on a malformed schema instead
        ' of reporting the error and carrying on.
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function 'GetSchemaSerializable

    ''' <summary>
    ''' Loads the dataset from XML during XML deserialization. The data is first read into a scratch
    ''' untyped DataSet, then moved into typed objects, so rows for the Company table end up in
    ''' CompanyRow instances rather than plain DataRows.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reset empties Tables and Relations, which leaves tableCompany stale until InitVars runs
        ' at the end of this method.
        Me.Reset()
        ' The scratch DataSet takes its schema from the XML itself, either inline or inferred, so
        ' its Company table may lack columns or hold them in a different order from InitClass.
        Dim ds As New DataSet()
        ds.ReadXml(reader)
        ' A typed table is added only when the XML actually holds a Company table. Otherwise no
        ' typed table exists, and InitVars later leaves tableCompany as Nothing.
        If Not (ds.Tables("Company") Is Nothing) Then
            ' The copying constructor takes only the name and table-level settings, not the
            ' columns. The table is therefore empty of columns until the Merge below adds them.
            Me.Tables.Add(New CompanyDataTable(ds.Tables("Company")))
        End If
        ' The dataset-level settings are copied before the Merge, so the merged rows are compared
        ' and sorted under the incoming XML's locale and case rules rather than the defaults.
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        ' Merge matches tables by name, so the Company rows go into the typed table added above.
        ' MissingSchemaAction.Add creates the columns that table still lacks and brings in any
        ' other tables as plain DataTables. For example, XML holding tables Company and Extra
        ' gives a CompanyDataTable plus an untyped DataTable named Extra.
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' This re-binds tableCompany and all 44 column fields. Without it, the Company property
        ' and every CompanyRow accessor would use references from before the Reset.
        Me.InitVars()
    End Sub 'ReadXmlSerializable

    ''' <summary>
    ''' Restores the dataset from binary or SOAP serialization data. The schema is rebuilt first
    ''' from the saved XmlSchema string, and the row data is loaded into it afterwards.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New()
        ' SerializationInfo.GetValue throws when no entry named XmlSchema exists. The Nothing test
        ' below therefore covers only an entry that was stored with a null value.
        Dim schema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If Not (schema Is Nothing) Then
            Dim ds As New DataSet()
            ' ReadXmlSchema loads only the table and column definitions, so the scratch DataSet
            ' holds no rows at this point.
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(schema)))
            If Not (ds.Tables("Company") Is Nothing) Then
                ' As in ReadXmlSerializable, the typed table starts with no columns and receives
                ' them from the Merge below.
                Me.Tables.Add(New CompanyDataTable(ds.Tables("Company")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Because the scratch DataSet holds schema only, this Merge adds columns and
            ' constraints but no rows.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' With no saved schema, the code-built schema from InitClass is used instead.
            Me.InitClass()
        End If
        ' GetSerializationData reads the saved row data into the tables that now exist. It must
        ' come after both schema branches above, because rows can only be placed in tables and
        ' columns that are already defined.
        Me.GetSerializationData(info, context)
    End Sub 'New

    ''' <summary>
    ''' Sets the dataset's XML identity, creates the single typed table and records descriptive
    ''' metadata. It must run only once per instance, because adding a second table named Company
    ''' raises a duplicate name error.
    ''' </summary>
    Private Sub InitClass()
        ' XML written by this dataset uses these two values as its root element name and
        ' namespace, so any reader of that XML depends on them.
        Me.DataSetName = "CompanyDataSet"
        Me.Namespace = "http://www.tempuri.org/Company"
        Me.tableCompany = New CompanyDataTable()
        ' Adding the table to Tables is what links it to this dataset. From then on table.DataSet
        ' returns this instance and the table inherits the dataset's settings.
        Me.Tables.Add(Me.tableCompany)
        ' Extended properties are plain string pairs. DataSet writes them into its XML schema but
        ' does not act on them, and nothing in this class reads them back.
        Me.ExtendedProperties.Add("DataAdapterName", "CompanyDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2021")
        Me.ExtendedProperties.Add("DataSetName", "CompanyDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ICompanyDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "Company")
        Me.ExtendedProperties.Add("ObjectDescription", "Company")
        ' These object-level entries describe the component to the Deklarit tooling. Their values
        ' are opaque text here and have no effect on how rows are stored or checked.
        Me.ExtendedProperties.Add("ObjectType", "BusinessComponent")
        Me.ExtendedProperties.Add("ObjectPath", "\BusinessComponents")
        Me.ExtendedProperties.Add("NameSpace", "RALBETO")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("Deklarit.LowCardinality", "false")
    End Sub 'InitClass

    ''' <summary>
    ''' DataSet.Clone copies the schema but no rows, and it creates a new instance of this same
    ''' type.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As CompanyDataSet = CType(MyBase.Clone, CompanyDataSet)
        ' The clone's Tables collection holds freshly copied tables. InitVars points the clone's
        ' cached fields at those tables, not at anything left over from the clone's own
        ' construction.
        cln.InitVars()
        Return cln
    End Function 'Clone

    ''' <summary>
    ''' Re-binds the cached table field and then that table's column fields. It must be called after
    ''' any step that replaces or rebuilds the tables: ReadXmlSerializable, the serialization
    ''' constructor and Clone each do so.
    ''' </summary>
    Friend Sub InitVars()
        ' If a table named Company exists but is not a CompanyDataTable, CType throws
        ' InvalidCastException. If no such table exists, the lookup yields Nothing.
        Me.tableCompany = CType(MyBase.Tables("Company"), CompanyDataTable)
        ' When there is no Company table, tableCompany stays Nothing and the Company property
        ' returns Nothing instead of throwing.
        If Not (Me.tableCompany Is Nothing) Then
            Me.tableCompany.InitVars()
        End If
    End Sub 'InitVars

    ''' <summary>
    ''' Returning False stops the designer from persisting the Tables collection. The constructor
    ''' builds that collection in code, so persisting it would only duplicate it.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function 'ShouldSerializeTables

    ''' <summary>
    ''' The dataset defines no relations, and returning False keeps the designer from writing an
    ''' empty Relations collection.
    ''' </summary>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function 'ShouldSerializeRelations

    ''' <summary>
    ''' The designer finds this method by its name, ShouldSerialize plus a property name. Returning
    ''' False keeps the Company property's contents out of designer-written code.
    ''' </summary>
    Private Function ShouldSerializeCompany() As Boolean
        Return False
    End Function 'ShouldSerializeCompany

    ''' <summary>
    ''' Typed table for company records. It keeps one public DataColumn field per column, gives
    ''' typed lookup and row creation, and raises CompanyRowChange events around the standard
    ''' DataTable row events. Because it implements IEnumerable over Rows, For Each works on the
    ''' table directly.
    ''' </summary>
    <Serializable()> _
    Public Class CompanyDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Column fields are filled by InitClass on a fresh build or by InitVars after a clone or
        ''' deserialization. The CompanyRow accessors reach columns through these fields. If a field
        ''' is Nothing because no column has that name, the matching row property fails.
        ''' </summary>
        Public columnCompanyID As DataColumn
        Public columnCompanyName As DataColumn
        Public columnCompanyEntity As DataColumn
        Public columnCompanyAddress As DataColumn
        Public columnSuburbID As DataColumn
        Public columnSuburbName As DataColumn
        Public columnSuburbPostcode As DataColumn
        Public columnStateID As DataColumn
        Public columnStateName As DataColumn
        Public columnCompanyPostcode As DataColumn
        Public columnCompanyPostalAddress As DataColumn
        Public columnCompanyWebsite As DataColumn
        Public columnCompanyTel As DataColumn
        Public columnCompanyFax As DataColumn
        Public columnCompanyEmailAddress As DataColumn
        Public columnCompanyContact As DataColumn
        Public columnCompanyTypeID As DataColumn
        Public columnCompanyTypeDesc As DataColumn
        Public columnGroupID As DataColumn
        Public columnGroupName As DataColumn
        Public columnCompanyPricingLevel As DataColumn
        Public columnCompanyInactive As DataColumn
        Public columnCompanyTruckRunNo As DataColumn
        Public columnCompanyDeliveryPriority As DataColumn
        Public columnCompanyTerminalNo As DataColumn
        Public columnCompanyRebate As DataColumn
        Public columnCompanyDiscount As DataColumn
        Public columnCompanyCode As DataColumn
        Public columnCompanyReferenceCode As DataColumn
        Public columnCompanyEditDate As DataColumn
        Public columnCompanyStatus As DataColumn
        Public columnCompanyCreditDays As DataColumn
        Public columnCompanyNote As DataColumn
        Public columnCompanyOrderNote As DataColumn
        Public columnCompanySalesNote As DataColumn
        Public columnCompanyRequiresOrderNo As DataColumn
        Public columnCompanyStandingOrderNo As DataColumn
        Public columnCompanyStandingOrderNoDate As DataColumn
        Public columnCompanyCustomText1 As DataColumn
        Public columnCompanyCustomText2 As DataColumn
        Public columnCompanyCustomText3 As DataColumn
        Public columnCompanyCustomText4 As DataColumn
        Public columnCompanyCustomText5 As DataColumn
        Public columnHooksOnLoan As DataColumn


        ''' <summary>
        ''' The name Company must match the lookups in CompanyDataSet.InitVars and
        ''' ReadXmlSerializable. Renaming the table would make the dataset lose its typed table.
        ''' </summary>
        Friend Sub New()
            MyBase.New("Company")
            InitClass()
        End Sub

        ''' <summary>
        ''' Used when the table is serialized on its own. The base constructor restores columns and
        ''' rows, so only the cached column fields need binding.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from another table but not its columns or rows. Callers must
        ''' add the columns afterwards, as the dataset does through Merge. The source table must
        ''' belong to a DataSet, because table.DataSet is read without a Nothing check.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' A setting is copied only where the source table overrides its dataset's value. A
            ' setting the source inherits is left unset here, so this table inherits it from its
            ' own dataset in the same way.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name text. For example, en-AU on the table against
            ' en-US on its dataset counts as a difference, and the table keeps en-AU.
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix, MinimumCapacity and DisplayExpression are copied unconditionally, because
            ' they are not inherited from the dataset.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Rows.Count includes rows marked Deleted until AcceptChanges runs, but not rows taken out
        ''' with RemoveCompanyRow. For example, with three rows of which one has had Delete called,
        ''' Count is still 3.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Each Column accessor returns the cached field without looking up Columns. It is valid
        ''' only after InitClass or InitVars has run on this table instance.
        ''' </summary>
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

        Public ReadOnly Property CompanyEntityColumn() As DataColumn
            Get
                Return Me.columnCompanyEntity
            End Get
        End Property

        Public ReadOnly Property CompanyAddressColumn() As DataColumn
            Get
                Return Me.columnCompanyAddress
            End Get
        End Property

        Public ReadOnly Property SuburbIDColumn() As DataColumn
            Get
                Return Me.columnSuburbID
            End Get
        End Property

        Public ReadOnly Property SuburbNameColumn() As DataColumn
            Get
                Return Me.columnSuburbName
            End Get
        End Property

        Public ReadOnly Property SuburbPostcodeColumn() As DataColumn
            Get
                Return Me.columnSuburbPostcode
            End Get
        End Property

        Public ReadOnly Property StateIDColumn() As DataColumn
            Get
                Return Me.columnStateID
            End Get
        End Property

        Public ReadOnly Property StateNameColumn() As DataColumn
            Get
                Return Me.columnStateName
            End Get
        End Property

        Public ReadOnly Property CompanyPostcodeColumn() As DataColumn
            Get
                Return Me.columnCompanyPostcode
            End Get
        End Property

        Public ReadOnly Property CompanyPostalAddressColumn() As DataColumn
            Get
                Return Me.columnCompanyPostalAddress
            End Get
        End Property

        Public ReadOnly Property CompanyWebsiteColumn() As DataColumn
            Get
                Return Me.columnCompanyWebsite
            End Get
        End Property

        Public ReadOnly Property CompanyTelColumn() As DataColumn
            Get
                Return Me.columnCompanyTel
            End Get
        End Property

        Public ReadOnly Property CompanyFaxColumn() As DataColumn
            Get
                Return Me.columnCompanyFax
            End Get
        End Property

        Public ReadOnly Property CompanyEmailAddressColumn() As DataColumn
            Get
                Return Me.columnCompanyEmailAddress
            End Get
        End Property

        Public ReadOnly Property CompanyContactColumn() As DataColumn
            Get
                Return Me.columnCompanyContact
            End Get
        End Property

        Public ReadOnly Property CompanyTypeIDColumn() As DataColumn
            Get
                Return Me.columnCompanyTypeID
            End Get
        End Property

        Public ReadOnly Property CompanyTypeDescColumn() As DataColumn
            Get
                Return Me.columnCompanyTypeDesc
            End Get
        End Property

        Public ReadOnly Property GroupIDColumn() As DataColumn
            Get
                Return Me.columnGroupID
            End Get
        End Property

        Public ReadOnly Property GroupNameColumn() As DataColumn
            Get
                Return Me.columnGroupName
            End Get
        End Property

        Public ReadOnly Property CompanyPricingLevelColumn() As DataColumn
            Get
                Return Me.columnCompanyPricingLevel
            End Get
        End Property

        Public ReadOnly Property CompanyInactiveColumn() As DataColumn
            Get
                Return Me.columnCompanyInactive
            End Get
        End Property

        Public ReadOnly Property CompanyTruckRunNoColumn() As DataColumn
            Get
                Return Me.columnCompanyTruckRunNo
            End Get
        End Property

        Public ReadOnly Property CompanyDeliveryPriorityColumn() As DataColumn
            Get
                Return Me.columnCompanyDeliveryPriority
            End Get
        End Property

        Public ReadOnly Property CompanyTerminalNoColumn() As DataColumn
            Get
                Return Me.columnCompanyTerminalNo
            End Get
        End Property

        Public ReadOnly Property CompanyRebateColumn() As DataColumn
            Get
                Return Me.columnCompanyRebate
            End Get
        End Property

        Public ReadOnly Property CompanyDiscountColumn() As DataColumn
            Get
                Return Me.columnCompanyDiscount
            End Get
        End Property

        Public ReadOnly Property CompanyCodeColumn() As DataColumn
            Get
                Return Me.columnCompanyCode
            End Get
        End Property

        Public ReadOnly Property CompanyReferenceCodeColumn() As DataColumn
            Get
                Return Me.columnCompanyReferenceCode
            End Get
        End Property

        Public ReadOnly Property CompanyEditDateColumn() As DataColumn
            Get
                Return Me.columnCompanyEditDate
            End Get
        End Property

        Public ReadOnly Property CompanyStatusColumn() As DataColumn
            Get
                Return Me.columnCompanyStatus
            End Get
        End Property

        Public ReadOnly Property CompanyCreditDaysColumn() As DataColumn
            Get
                Return Me.columnCompanyCreditDays
            End Get
        End Property

        Public ReadOnly Property CompanyNoteColumn() As DataColumn
            Get
                Return Me.columnCompanyNote
            End Get
        End Property

        Public ReadOnly Property CompanyOrderNoteColumn() As DataColumn
            Get
                Return Me.columnCompanyOrderNote
            End Get
        End Property

        Public ReadOnly Property CompanySalesNoteColumn() As DataColumn
            Get
                Return Me.columnCompanySalesNote
            End Get
        End Property

        Public ReadOnly Property CompanyRequiresOrderNoColumn() As DataColumn
            Get
                Return Me.columnCompanyRequiresOrderNo
            End Get
        End Property

        Public ReadOnly Property CompanyStandingOrderNoColumn() As DataColumn
            Get
                Return Me.columnCompanyStandingOrderNo
            End Get
        End Property

        Public ReadOnly Property CompanyStandingOrderNoDateColumn() As DataColumn
            Get
                Return Me.columnCompanyStandingOrderNoDate
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText1Column() As DataColumn
            Get
                Return Me.columnCompanyCustomText1
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText2Column() As DataColumn
            Get
                Return Me.columnCompanyCustomText2
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText3Column() As DataColumn
            Get
                Return Me.columnCompanyCustomText3
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText4Column() As DataColumn
            Get
                Return Me.columnCompanyCustomText4
            End Get
        End Property

        Public ReadOnly Property CompanyCustomText5Column() As DataColumn
            Get
                Return Me.columnCompanyCustomText5
            End Get
        End Property

        Public ReadOnly Property HooksOnLoanColumn() As DataColumn
            Get
                Return Me.columnHooksOnLoan
            End Get
        End Property

        ''' <summary>
        ''' Indexes into Rows in insertion order. An index outside 0 to Count - 1 throws
        ''' IndexOutOfRangeException. The returned row may be marked Deleted, and reading its
        ''' current values then throws DeletedRowInaccessibleException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As CompanyRow
            Get
                Return CType(Me.Rows(index), CompanyRow)
            End Get
        End Property

        ''' <summary>
        ''' The four typed events are raised by the OnRow overrides further down, each after the
        ''' matching untyped DataTable event. Handlers receive the row already cast to CompanyRow.
        ''' </summary>
        Public Event CompanyRowChanged As CompanyRowChangeEventHandler

        Public Event CompanyRowChanging As CompanyRowChangeEventHandler

        Public Event CompanyRowDeleted As CompanyRowChangeEventHandler

        Public Event CompanyRowDeleting As CompanyRowChangeEventHandler

        ''' <summary>
        ''' The row must come from NewCompanyRow or NewRow on this same table and must not already
        ''' be added. Rows.Add rejects a row from another table or a second add. Not-null columns
        ''' without a usable default (CompanyName, SuburbID, StateID) must be filled first.
        ''' </summary>
        Public Overloads Sub AddCompanyRow(ByVal row As CompanyRow)
            Me.Rows.Add(row)
        End Sub 'AddCompanyRow

        ''' <summary>
        ''' Creates, fills and adds a row in one call. It takes 38 values, one for every column
        ''' except CompanyID and the five descriptive columns SuburbName, SuburbPostcode, StateName,
        ''' CompanyTypeDesc and GroupName. CompanyID comes from auto-increment, and the five
        ''' descriptive columns stay at their DBNull default. Value-type parameters can't be
        ''' Nothing, so this overload never leaves a numeric, Boolean or date column null.
        ''' </summary>
        Public Overloads Function AddCompanyRow(ByVal companyName As String, ByVal companyEntity As String, ByVal companyAddress As String, ByVal suburbID As Integer, ByVal stateID As Integer, ByVal companyPostcode As String, ByVal companyPostalAddress As String, ByVal companyWebsite As String, ByVal companyTel As String, ByVal companyFax As String, ByVal companyEmailAddress As String, ByVal companyContact As String, ByVal companyTypeID As System.Int16, ByVal groupID As Integer, ByVal companyPricingLevel As System.Int16, ByVal companyInactive As Boolean, ByVal companyTruckRunNo As Integer, ByVal companyDeliveryPriority As Integer, ByVal companyTerminalNo As System.Int16, ByVal companyRebate As Decimal, ByVal companyDiscount As Decimal, ByVal companyCode As String, ByVal companyReferenceCode As String, ByVal companyEditDate As Date, ByVal companyStatus As System.Int16, ByVal companyCreditDays As String, ByVal companyNote As String, ByVal companyOrderNote As String, ByVal companySalesNote As String, ByVal companyRequiresOrderNo As Boolean, ByVal companyStandingOrderNo As String, ByVal companyStandingOrderNoDate As Date, ByVal companyCustomText1 As String, ByVal companyCustomText2 As String, ByVal companyCustomText3 As String, ByVal companyCustomText4 As String, ByVal companyCustomText5 As String, ByVal hooksOnLoan As Integer) As CompanyRow
            ' NewRow goes through NewRowFromBuilder, so the cast always succeeds. The new row
            ' already carries the column defaults and the next auto-increment CompanyID.
            Dim rowCompanyRow As CompanyRow = CType(Me.NewRow, CompanyRow)
            ' Values are assigned by column name, so each string here must match a name created in
            ' InitClass. A string longer than the column's MaxLength, for example a 51-character
            ' company name, is rejected by the table.
            rowCompanyRow("CompanyName") = companyName
            rowCompanyRow("CompanyEntity") = companyEntity
            rowCompanyRow("CompanyAddress") = companyAddress
            rowCompanyRow("SuburbID") = suburbID
            rowCompanyRow("StateID") = stateID
            rowCompanyRow("CompanyPostcode") = companyPostcode
            rowCompanyRow("CompanyPostalAddress") = companyPostalAddress
            rowCompanyRow("CompanyWebsite") = companyWebsite
            rowCompanyRow("CompanyTel") = companyTel
            rowCompanyRow("CompanyFax") = companyFax
            rowCompanyRow("CompanyEmailAddress") = companyEmailAddress
            rowCompanyRow("CompanyContact") = companyContact
            ' The Short parameters (type, pricing level, terminal number and status) match the
            ' Int16 column types, so no narrowing conversion happens on assignment.
            rowCompanyRow("CompanyTypeID") = companyTypeID
            rowCompanyRow("GroupID") = groupID
            rowCompanyRow("CompanyPricingLevel") = companyPricingLevel
            rowCompanyRow("CompanyInactive") = companyInactive
            rowCompanyRow("CompanyTruckRunNo") = companyTruckRunNo
            rowCompanyRow("CompanyDeliveryPriority") = companyDeliveryPriority
            rowCompanyRow("CompanyTerminalNo") = companyTerminalNo
            ' Rebate and discount are stored as full Decimal values. The Decimals metadata on
            ' these columns does not round them, so 12.345 is kept as given.
            rowCompanyRow("CompanyRebate") = companyRebate
            rowCompanyRow("CompanyDiscount") = companyDiscount
            rowCompanyRow("CompanyCode") = companyCode
            rowCompanyRow("CompanyReferenceCode") = companyReferenceCode
            ' Passing Nothing for a Date parameter gives Date.MinValue, the first of January of
            ' year 1, not DBNull. A null edit date needs SetCompanyEditDateNull on the row
            ' afterwards.
            rowCompanyRow("CompanyEditDate") = companyEditDate
            rowCompanyRow("CompanyStatus") = companyStatus
            rowCompanyRow("CompanyCreditDays") = companyCreditDays
            rowCompanyRow("CompanyNote") = companyNote
            rowCompanyRow("CompanyOrderNote") = companyOrderNote
            rowCompanyRow("CompanySalesNote") = companySalesNote
            rowCompanyRow("CompanyRequiresOrderNo") = companyRequiresOrderNo
            rowCompanyRow("CompanyStandingOrderNo") = companyStandingOrderNo
            ' The same applies here: Nothing becomes Date.MinValue. Use
            ' SetCompanyStandingOrderNoDateNull when no standing-order date exists.
            rowCompanyRow("CompanyStandingOrderNoDate") = companyStandingOrderNoDate
            rowCompanyRow("CompanyCustomText1") = companyCustomText1
            rowCompanyRow("CompanyCustomText2") = companyCustomText2
            rowCompanyRow("CompanyCustomText3") = companyCustomText3
            rowCompanyRow("CompanyCustomText4") = companyCustomText4
            rowCompanyRow("CompanyCustomText5") = companyCustomText5
            rowCompanyRow("HooksOnLoan") = hooksOnLoan
            ' Rows.Add checks the not-null and unique constraints and raises the changing and
            ' changed events, including the typed ones. The row then has state Added. If a
            ' constraint fails, the row is not added and the exception reaches the caller.
            Me.Rows.Add(rowCompanyRow)
            ' The returned row lets the caller read the CompanyID that auto-increment assigned,
            ' for example -1 for the first row added to an empty table.
            Return rowCompanyRow
        End Function 'AddCompanyRow

        ''' <summary>
        ''' Looks up by the primary key set at the end of InitClass and returns Nothing when no row
        ''' matches. For example, after two AddCompanyRow calls on an empty table,
        ''' FindByCompanyID(-2) returns the second row and FindByCompanyID(5) returns Nothing.
        ''' </summary>
        Public Function FindByCompanyID(ByVal companyID As Integer) As CompanyRow
            Return CType(Me.Rows.Find(New Object() {companyID}), CompanyRow)
        End Function 'FindByCompanyID

        ''' <summary>
        ''' Enumerates Rows, so For Each yields each row as Object, in insertion order, including
        ''' rows marked Deleted.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator()
        End Function 'GetEnumerator

        ''' <summary>
        ''' DataTable.Clone copies columns and constraints but no rows. The clone's column fields
        ''' must then be bound to the clone's own columns, or its accessors would hand out this
        ''' table's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As CompanyDataTable = CType(MyBase.Clone, CompanyDataTable)
            cln.InitVars()
            Return cln
        End Function 'Clone

        ''' <summary>
        ''' Binds each cached field by column name. The names must match those created in InitClass,
        ''' because a missing name yields Nothing without raising any error.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnCompanyID = MyBase.Columns("CompanyID")
            Me.columnCompanyName = MyBase.Columns("CompanyName")
            Me.columnCompanyEntity = MyBase.Columns("CompanyEntity")
            Me.columnCompanyAddress = MyBase.Columns("CompanyAddress")
            Me.columnSuburbID = MyBase.Columns("SuburbID")
            Me.columnSuburbName = MyBase.Columns("SuburbName")
            Me.columnSuburbPostcode = MyBase.Columns("SuburbPostcode")
            Me.columnStateID = MyBase.Columns("StateID")
            Me.columnStateName = MyBase.Columns("StateName")
            Me.columnCompanyPostcode = MyBase.Columns("CompanyPostcode")
            Me.columnCompanyPostalAddress = MyBase.Columns("CompanyPostalAddress")
            Me.columnCompanyWebsite = MyBase.Columns("CompanyWebsite")
            Me.columnCompanyTel = MyBase.Columns("CompanyTel")
            Me.columnCompanyFax = MyBase.Columns("CompanyFax")
            Me.columnCompanyEmailAddress = MyBase.Columns("CompanyEmailAddress")
            Me.columnCompanyContact = MyBase.Columns("CompanyContact")
            Me.columnCompanyTypeID = MyBase.Columns("CompanyTypeID")
            Me.columnCompanyTypeDesc = MyBase.Columns("CompanyTypeDesc")
            Me.columnGroupID = MyBase.Columns("GroupID")
            Me.columnGroupName = MyBase.Columns("GroupName")
            Me.columnCompanyPricingLevel = MyBase.Columns("CompanyPricingLevel")
            Me.columnCompanyInactive = MyBase.Columns("CompanyInactive")
            Me.columnCompanyTruckRunNo = MyBase.Columns("CompanyTruckRunNo")
            Me.columnCompanyDeliveryPriority = MyBase.Columns("CompanyDeliveryPriority")
            Me.columnCompanyTerminalNo = MyBase.Columns("CompanyTerminalNo")
            Me.columnCompanyRebate = MyBase.Columns("CompanyRebate")
            Me.columnCompanyDiscount = MyBase.Columns("CompanyDiscount")
            Me.columnCompanyCode = MyBase.Columns("CompanyCode")
            Me.columnCompanyReferenceCode = MyBase.Columns("CompanyReferenceCode")
            Me.columnCompanyEditDate = MyBase.Columns("CompanyEditDate")
            Me.columnCompanyStatus = MyBase.Columns("CompanyStatus")
            Me.columnCompanyCreditDays = MyBase.Columns("CompanyCreditDays")
            Me.columnCompanyNote = MyBase.Columns("CompanyNote")
            Me.columnCompanyOrderNote = MyBase.Columns("CompanyOrderNote")
            Me.columnCompanySalesNote = MyBase.Columns("CompanySalesNote")
            Me.columnCompanyRequiresOrderNo = MyBase.Columns("CompanyRequiresOrderNo")
            Me.columnCompanyStandingOrderNo = MyBase.Columns("CompanyStandingOrderNo")
            Me.columnCompanyStandingOrderNoDate = MyBase.Columns("CompanyStandingOrderNoDate")
            Me.columnCompanyCustomText1 = MyBase.Columns("CompanyCustomText1")
            Me.columnCompanyCustomText2 = MyBase.Columns("CompanyCustomText2")
            Me.columnCompanyCustomText3 = MyBase.Columns("CompanyCustomText3")
            Me.columnCompanyCustomText4 = MyBase.Columns("CompanyCustomText4")
            Me.columnCompanyCustomText5 = MyBase.Columns("CompanyCustomText5")
            Me.columnHooksOnLoan = MyBase.Columns("HooksOnLoan")
        End Sub 'InitVars

        ''' <summary>
        ''' Builds the 44 columns in a fixed order, which sets their ordinals from 0 for CompanyID
        ''' to 43 for HooksOnLoan, and then sets the primary key. Run it only on a table without
        ''' these columns, since adding a column whose name already exists raises a duplicate name
        ''' error. The extended properties on each column are descriptive text for tooling; only the
        ''' DataColumn settings such as AllowDBNull, MaxLength, DefaultValue and Unique change what
        ''' the table accepts.
        ''' </summary>
        Public Sub InitClass()
            ' CompanyID is the key column: Integer, never null, unique and filled by
            ' auto-increment, so callers never need to supply it.
            Me.columnCompanyID = New DataColumn("CompanyID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCompanyID.AllowDBNull = False
            Me.columnCompanyID.Caption = "Company ID"
            ' Setting Unique creates a UniqueConstraint on the column. The PrimaryKey assignment
            ' at the end of this method reuses that constraint rather than adding a second one.
            Me.columnCompanyID.Unique = True
            Me.columnCompanyID.AutoIncrement = True
            ' With seed -1 and step -1, rows created locally get -1, -2, -3 and so on. These
            ' values stay apart from any non-negative CompanyID already held in the table.
            Me.columnCompanyID.AutoIncrementSeed = CType(-1, Long)
            Me.columnCompanyID.AutoIncrementStep = CType(-1, Long)

            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            ' AutoNumber and IsKey restate the settings above as text for other tools. Changing
            ' these strings does not change how the column behaves.
            Me.columnCompanyID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnCompanyID.ExtendedProperties.Add("IsKey", "true")
            Me.columnCompanyID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyID.ExtendedProperties.Add("Description", "Company ID")
            ' Length 5 is descriptive text only. The Integer column itself accepts any Int32
            ' value, for example 123456.
            Me.columnCompanyID.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnCompanyID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyID")
            Me.Columns.Add(Me.columnCompanyID)
            ' CompanyName may not be null and defaults to DBNull, so a new row starts in a state
            ' the table will reject. A name must be assigned before Rows.Add, or the add fails.
            Me.columnCompanyName = New DataColumn("CompanyName", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyName.AllowDBNull = False
            Me.columnCompanyName.Caption = "Company Name"
            Me.columnCompanyName.MaxLength = 50
            Me.columnCompanyName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyName.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyName.ExtendedProperties.Add("Description", "Company Name")
            Me.columnCompanyName.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyName.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyName.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyName")
            Me.Columns.Add(Me.columnCompanyName)
            ' CompanyEntity is nullable and defaults to an empty string, so a new row reads ""
            ' rather than throwing from the getter.
            Me.columnCompanyEntity = New DataColumn("CompanyEntity", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyEntity.AllowDBNull = True
            Me.columnCompanyEntity.Caption = "Company Entity"
            Me.columnCompanyEntity.MaxLength = 100
            Me.columnCompanyEntity.DefaultValue = ""
            Me.columnCompanyEntity.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyEntity.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyEntity.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyEntity.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyEntity.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyEntity.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyEntity.ExtendedProperties.Add("Description", "Company Entity")
            Me.columnCompanyEntity.ExtendedProperties.Add("Length", "100")
            Me.columnCompanyEntity.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyEntity.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyEntity.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyEntity.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyEntity.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyEntity.ExtendedProperties.Add("Deklarit.InternalName", "CompanyEntity")
            Me.Columns.Add(Me.columnCompanyEntity)
            ' CompanyAddress may not be null, but it defaults to an empty string. A row added
            ' without an address is therefore accepted with "".
            Me.columnCompanyAddress = New DataColumn("CompanyAddress", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyAddress.AllowDBNull = False
            Me.columnCompanyAddress.Caption = "Company Address"
            Me.columnCompanyAddress.MaxLength = 200
            Me.columnCompanyAddress.DefaultValue = ""
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyAddress.ExtendedProperties.Add("Description", "Company Address")
            Me.columnCompanyAddress.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyAddress.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyAddress.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyAddress.ExtendedProperties.Add("Deklarit.InternalName", "CompanyAddress")
            Me.Columns.Add(Me.columnCompanyAddress)
            ' SuburbID may not be null and has no usable default, so every row needs it set before
            ' it is added. The AddCompanyRow overload always supplies it.
            Me.columnSuburbID = New DataColumn("SuburbID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnSuburbID.AllowDBNull = False
            Me.columnSuburbID.Caption = "Suburb ID"
            Me.columnSuburbID.DefaultValue = System.Convert.DBNull
            Me.columnSuburbID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSuburbID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSuburbID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSuburbID.ExtendedProperties.Add("IsKey", "false")
            Me.columnSuburbID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnSuburbID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnSuburbID.ExtendedProperties.Add("Description", "Suburb ID")
            Me.columnSuburbID.ExtendedProperties.Add("Length", "5")
            Me.columnSuburbID.ExtendedProperties.Add("Decimals", "0")
            Me.columnSuburbID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnSuburbID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnSuburbID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnSuburbID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSuburbID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSuburbID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSuburbID.ExtendedProperties.Add("Deklarit.InternalName", "SuburbID")
            Me.Columns.Add(Me.columnSuburbID)
            ' SuburbName is marked ReadOnly only in the metadata. DataColumn.ReadOnly is not set,
            ' so the table still accepts writes through the SuburbName property. AddCompanyRow
            ' never fills it.
            Me.columnSuburbName = New DataColumn("SuburbName", GetType(String), "", System.Data.MappingType.Element)
            Me.columnSuburbName.AllowDBNull = True
            Me.columnSuburbName.Caption = "Suburb Name"
            Me.columnSuburbName.MaxLength = 50
            Me.columnSuburbName.DefaultValue = System.Convert.DBNull
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSuburbName.ExtendedProperties.Add("IsKey", "false")
            Me.columnSuburbName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnSuburbName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnSuburbName.ExtendedProperties.Add("Description", "Suburb Name")
            Me.columnSuburbName.ExtendedProperties.Add("Length", "50")
            Me.columnSuburbName.ExtendedProperties.Add("Decimals", "0")
            Me.columnSuburbName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnSuburbName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnSuburbName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSuburbName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSuburbName.ExtendedProperties.Add("Deklarit.InternalName", "SuburbName")
            Me.Columns.Add(Me.columnSuburbName)
            ' SuburbPostcode is a nullable text companion of SuburbID of up to 10 characters. New
            ' rows leave it null, so check IsSuburbPostcodeNull before reading it.
            Me.columnSuburbPostcode = New DataColumn("SuburbPostcode", GetType(String), "", System.Data.MappingType.Element)
            Me.columnSuburbPostcode.AllowDBNull = True
            Me.columnSuburbPostcode.Caption = "Suburb Postcode"
            Me.columnSuburbPostcode.MaxLength = 10
            Me.columnSuburbPostcode.DefaultValue = System.Convert.DBNull
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("IsKey", "false")
            Me.columnSuburbPostcode.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Description", "Suburb Postcode")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Length", "10")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Decimals", "0")
            Me.columnSuburbPostcode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnSuburbPostcode.ExtendedProperties.Add("Deklarit.InternalName", "SuburbPostcode")
            Me.Columns.Add(Me.columnSuburbPostcode)
            ' StateID follows the same rule as SuburbID: never null, no default, and required
            ' before Rows.Add.
            Me.columnStateID = New DataColumn("StateID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnStateID.AllowDBNull = False
            Me.columnStateID.Caption = "State ID"
            Me.columnStateID.DefaultValue = System.Convert.DBNull
            Me.columnStateID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnStateID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnStateID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnStateID.ExtendedProperties.Add("IsKey", "false")
            Me.columnStateID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnStateID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnStateID.ExtendedProperties.Add("Description", "State ID")
            Me.columnStateID.ExtendedProperties.Add("Length", "5")
            Me.columnStateID.ExtendedProperties.Add("Decimals", "0")
            Me.columnStateID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnStateID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnStateID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnStateID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnStateID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnStateID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnStateID.ExtendedProperties.Add("Deklarit.InternalName", "StateID")
            Me.Columns.Add(Me.columnStateID)
            ' StateName, like the suburb columns, is marked ReadOnly only in metadata, defaults to
            ' DBNull and is not set by AddCompanyRow.
            Me.columnStateName = New DataColumn("StateName", GetType(String), "", System.Data.MappingType.Element)
            Me.columnStateName.AllowDBNull = True
            Me.columnStateName.Caption = "State Name"
            Me.columnStateName.MaxLength = 50
            Me.columnStateName.DefaultValue = System.Convert.DBNull
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnStateName.ExtendedProperties.Add("IsKey", "false")
            Me.columnStateName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnStateName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnStateName.ExtendedProperties.Add("Description", "State Name")
            Me.columnStateName.ExtendedProperties.Add("Length", "50")
            Me.columnStateName.ExtendedProperties.Add("Decimals", "0")
            Me.columnStateName.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnStateName.ExtendedProperties.Add("DomainType", "NameType")
            Me.columnStateName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnStateName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnStateName.ExtendedProperties.Add("Deklarit.InternalName", "StateName")
            Me.Columns.Add(Me.columnStateName)
            ' Unlike CompanyAddress, CompanyPostcode defaults to DBNull, so its getter throws on a
            ' new row until a value is assigned.
            Me.columnCompanyPostcode = New DataColumn("CompanyPostcode", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyPostcode.AllowDBNull = True
            Me.columnCompanyPostcode.Caption = "Company Postcode"
            Me.columnCompanyPostcode.MaxLength = 10
            Me.columnCompanyPostcode.DefaultValue = System.Convert.DBNull
            Me.columnCompanyPostcode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyPostcode.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyPostcode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyPostcode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Description", "Company Postcode")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Length", "10")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyPostcode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyPostcode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyPostcode.ExtendedProperties.Add("Deklarit.InternalName", "CompanyPostcode")
            Me.Columns.Add(Me.columnCompanyPostcode)
            ' CompanyPostalAddress is nullable but defaults to "". A new row's postal address
            ' reads as empty text, not null.
            Me.columnCompanyPostalAddress = New DataColumn("CompanyPostalAddress", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyPostalAddress.AllowDBNull = True
            Me.columnCompanyPostalAddress.Caption = "Company Postal Address"
            Me.columnCompanyPostalAddress.MaxLength = 200
            Me.columnCompanyPostalAddress.DefaultValue = ""
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Description", "Company Postal Address")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyPostalAddress.ExtendedProperties.Add("Deklarit.InternalName", "CompanyPostalAddress")
            Me.Columns.Add(Me.columnCompanyPostalAddress)
            ' CompanyWebsite may not be null and defaults to "". A row with no website is stored
            ' with an empty string, up to 80 characters.
            Me.columnCompanyWebsite = New DataColumn("CompanyWebsite", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyWebsite.AllowDBNull = False
            Me.columnCompanyWebsite.Caption = "Company Website"
            Me.columnCompanyWebsite.MaxLength = 80
            Me.columnCompanyWebsite.DefaultValue = ""
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Description", "Company Website")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Length", "80")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyWebsite.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("DomainType", "WebsiteType")
            Me.columnCompanyWebsite.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyWebsite.ExtendedProperties.Add("Deklarit.InternalName", "CompanyWebsite")
            Me.Columns.Add(Me.columnCompanyWebsite)
            ' The caption and description say Company Phone while the column name is CompanyTel.
            ' Display code reading Caption shows the former, and code using the name must use
            ' CompanyTel.
            Me.columnCompanyTel = New DataColumn("CompanyTel", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyTel.AllowDBNull = True
            Me.columnCompanyTel.Caption = "Company Phone"
            Me.columnCompanyTel.MaxLength = 50
            Me.columnCompanyTel.DefaultValue = ""
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyTel.ExtendedProperties.Add("Description", "Company Phone")
            Me.columnCompanyTel.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyTel.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTel.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTel.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTel")
            Me.Columns.Add(Me.columnCompanyTel)
            ' CompanyFax is nullable, defaults to "", and allows up to 50 characters.
            Me.columnCompanyFax = New DataColumn("CompanyFax", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyFax.AllowDBNull = True
            Me.columnCompanyFax.Caption = "Company Fax"
            Me.columnCompanyFax.MaxLength = 50
            Me.columnCompanyFax.DefaultValue = ""
            Me.columnCompanyFax.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyFax.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyFax.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyFax.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyFax.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyFax.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyFax.ExtendedProperties.Add("Description", "Company Fax")
            Me.columnCompanyFax.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyFax.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyFax.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyFax.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyFax.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyFax.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyFax.ExtendedProperties.Add("Deklarit.InternalName", "CompanyFax")
            Me.Columns.Add(Me.columnCompanyFax)
            ' At 250 characters, CompanyEmailAddress is the longest text limit in the table. It
            ' defaults to "".
            Me.columnCompanyEmailAddress = New DataColumn("CompanyEmailAddress", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyEmailAddress.AllowDBNull = True
            Me.columnCompanyEmailAddress.Caption = "Company Email Address"
            Me.columnCompanyEmailAddress.MaxLength = 250
            Me.columnCompanyEmailAddress.DefaultValue = ""
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Description", "Company Email Address")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Length", "250")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyEmailAddress.ExtendedProperties.Add("Deklarit.InternalName", "CompanyEmailAddress")
            Me.Columns.Add(Me.columnCompanyEmailAddress)
            ' CompanyContact defaults to DBNull, so a new row's CompanyContact getter throws until
            ' a contact is set.
            Me.columnCompanyContact = New DataColumn("CompanyContact", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyContact.AllowDBNull = True
            Me.columnCompanyContact.Caption = "Company Contact"
            Me.columnCompanyContact.MaxLength = 50
            Me.columnCompanyContact.DefaultValue = System.Convert.DBNull
            Me.columnCompanyContact.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyContact.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyContact.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyContact.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyContact.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyContact.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyContact.ExtendedProperties.Add("Description", "Company Contact")
            Me.columnCompanyContact.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyContact.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyContact.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyContact.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyContact.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyContact.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyContact.ExtendedProperties.Add("Deklarit.InternalName", "CompanyContact")
            Me.Columns.Add(Me.columnCompanyContact)
            ' CompanyTypeID is Int16, so only -32768 to 32767 fit. It is nullable, defaults to
            ' DBNull, and its text companion is CompanyTypeDesc.
            Me.columnCompanyTypeID = New DataColumn("CompanyTypeID", GetType(System.Int16), "", System.Data.MappingType.Element)
            Me.columnCompanyTypeID.AllowDBNull = True
            Me.columnCompanyTypeID.Caption = "Company Type ID"
            Me.columnCompanyTypeID.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Description", "Company Type ID")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Length", "2")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTypeID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTypeID.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeID")
            Me.Columns.Add(Me.columnCompanyTypeID)
            ' CompanyTypeDesc is captioned Company Type and marked ReadOnly in metadata only. New
            ' rows leave it null.
            Me.columnCompanyTypeDesc = New DataColumn("CompanyTypeDesc", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyTypeDesc.AllowDBNull = True
            Me.columnCompanyTypeDesc.Caption = "Company Type"
            Me.columnCompanyTypeDesc.MaxLength = 50
            Me.columnCompanyTypeDesc.DefaultValue = System.Convert.DBNull
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Description", "Company Type")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTypeDesc.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTypeDesc")
            Me.Columns.Add(Me.columnCompanyTypeDesc)
            ' GroupID is nullable but defaults to 0, so a new row reads 0 and IsGroupIDNull
            ' returns False until SetGroupIDNull is called.
            Me.columnGroupID = New DataColumn("GroupID", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnGroupID.AllowDBNull = True
            Me.columnGroupID.Caption = "Group ID"
            Me.columnGroupID.DefaultValue = 0
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnGroupID.ExtendedProperties.Add("IsKey", "false")
            Me.columnGroupID.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnGroupID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnGroupID.ExtendedProperties.Add("Description", "Group ID")
            Me.columnGroupID.ExtendedProperties.Add("Length", "5")
            Me.columnGroupID.ExtendedProperties.Add("Decimals", "0")
            Me.columnGroupID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnGroupID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnGroupID.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnGroupID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnGroupID.ExtendedProperties.Add("Deklarit.InternalName", "GroupID")
            Me.Columns.Add(Me.columnGroupID)
            ' GroupName is a text companion of up to 100 characters. It defaults to DBNull and is
            ' not set by AddCompanyRow.
            Me.columnGroupName = New DataColumn("GroupName", GetType(String), "", System.Data.MappingType.Element)
            Me.columnGroupName.AllowDBNull = True
            Me.columnGroupName.Caption = "Group Name"
            Me.columnGroupName.MaxLength = 100
            Me.columnGroupName.DefaultValue = System.Convert.DBNull
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnGroupName.ExtendedProperties.Add("IsKey", "false")
            Me.columnGroupName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnGroupName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnGroupName.ExtendedProperties.Add("Description", "Group Name")
            Me.columnGroupName.ExtendedProperties.Add("Length", "100")
            Me.columnGroupName.ExtendedProperties.Add("Decimals", "0")
            Me.columnGroupName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnGroupName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnGroupName.ExtendedProperties.Add("Deklarit.InternalName", "GroupName")
            Me.Columns.Add(Me.columnGroupName)
            ' CompanyPricingLevel is an Int16 column that may not be null, so every row must hold
            ' a level in the Int16 range.
            Me.columnCompanyPricingLevel = New DataColumn("CompanyPricingLevel", GetType(System.Int16), "", System.Data.MappingType.Element)
            Me.columnCompanyPricingLevel.AllowDBNull = False
            Me.columnCompanyPricingLevel.Caption = "Company Pricing Level"
            Me.columnCompanyPricingLevel.DefaultValue = False
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Description", "Company Pricing Level")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Length", "2")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyPricingLevel.ExtendedProperties.Add("Deklarit.InternalName", "CompanyPricingLevel")
            Me.Columns.Add(Me.columnCompanyPricingLevel)
            ' CompanyInactive may not be null and defaults to False, so new rows start active
            ' unless the caller says otherwise.
            Me.columnCompanyInactive = New DataColumn("CompanyInactive", GetType(Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyInactive.AllowDBNull = False
            Me.columnCompanyInactive.Caption = "Company Inactive"
            Me.columnCompanyInactive.DefaultValue = False
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyInactive.ExtendedProperties.Add("Description", "Company Inactive")
            Me.columnCompanyInactive.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyInactive.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyInactive.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("DomainType", "BooleanType")
            Me.columnCompanyInactive.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyInactive.ExtendedProperties.Add("Deklarit.InternalName", "CompanyInactive")
            Me.Columns.Add(Me.columnCompanyInactive)
            ' CompanyTruckRunNo may not be null and defaults to 0, so a row added without a run
            ' number holds 0.
            Me.columnCompanyTruckRunNo = New DataColumn("CompanyTruckRunNo", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCompanyTruckRunNo.AllowDBNull = False
            Me.columnCompanyTruckRunNo.Caption = "Company Truck Run No"
            Me.columnCompanyTruckRunNo.DefaultValue = 0
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Description", "Company Truck Run No")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Length", "6")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTruckRunNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTruckRunNo")
            Me.Columns.Add(Me.columnCompanyTruckRunNo)
            ' CompanyDeliveryPriority is an Integer that may not be null, with default 0. New rows
            ' therefore all share priority 0 until one is set.
            Me.columnCompanyDeliveryPriority = New DataColumn("CompanyDeliveryPriority", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnCompanyDeliveryPriority.AllowDBNull = False
            Me.columnCompanyDeliveryPriority.Caption = "Company Delivery Priority"
            Me.columnCompanyDeliveryPriority.DefaultValue = 0
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Description", "Company Delivery Priority")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Length", "6")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyDeliveryPriority.ExtendedProperties.Add("Deklarit.InternalName", "CompanyDeliveryPriority")
            Me.Columns.Add(Me.columnCompanyDeliveryPriority)
            ' CompanyTerminalNo is Int16. The Integer literal 0 given as its default is stored as
            ' an Int16 zero.
            Me.columnCompanyTerminalNo = New DataColumn("CompanyTerminalNo", GetType(System.Int16), "", System.Data.MappingType.Element)
            Me.columnCompanyTerminalNo.AllowDBNull = False
            Me.columnCompanyTerminalNo.Caption = "Company Terminal No"
            Me.columnCompanyTerminalNo.DefaultValue = 0
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Description", "Company Terminal No")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Length", "2")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyTerminalNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyTerminalNo")
            Me.Columns.Add(Me.columnCompanyTerminalNo)
            ' CompanyRebate is a nullable Decimal defaulting to 0. The Length 5 and Decimals 2
            ' metadata describe a value such as 123.45, but the column does not enforce that
            ' shape.
            Me.columnCompanyRebate = New DataColumn("CompanyRebate", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnCompanyRebate.AllowDBNull = True
            Me.columnCompanyRebate.Caption = "Company Rebate"
            Me.columnCompanyRebate.DefaultValue = 0
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyRebate.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyRebate.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyRebate.ExtendedProperties.Add("Description", "Company Rebate")
            Me.columnCompanyRebate.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyRebate.ExtendedProperties.Add("Decimals", "2")
            Me.columnCompanyRebate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyRebate.ExtendedProperties.Add("Deklarit.InternalName", "CompanyRebate")
            Me.Columns.Add(Me.columnCompanyRebate)
            ' CompanyDiscount is set up like CompanyRebate: nullable Decimal, default 0, and
            ' precision described only in metadata.
            Me.columnCompanyDiscount = New DataColumn("CompanyDiscount", GetType(Decimal), "", System.Data.MappingType.Element)
            Me.columnCompanyDiscount.AllowDBNull = True
            Me.columnCompanyDiscount.Caption = "Company Discount"
            Me.columnCompanyDiscount.DefaultValue = 0
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyDiscount.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyDiscount.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Description", "Company Discount")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Length", "5")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Decimals", "2")
            Me.columnCompanyDiscount.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyDiscount.ExtendedProperties.Add("Deklarit.InternalName", "CompanyDiscount")
            Me.Columns.Add(Me.columnCompanyDiscount)
            ' CompanyCode may not be null, defaults to "", and allows up to 20 characters. The
            ' RightTrim entry is metadata only; the column itself stores "AB12  " with its
            ' trailing spaces.
            Me.columnCompanyCode = New DataColumn("CompanyCode", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyCode.AllowDBNull = False
            Me.columnCompanyCode.Caption = "Company Code"
            Me.columnCompanyCode.MaxLength = 20
            Me.columnCompanyCode.DefaultValue = ""
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCode.ExtendedProperties.Add("Description", "Company Code")
            Me.columnCompanyCode.ExtendedProperties.Add("Length", "20")
            Me.columnCompanyCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCode.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("RightTrim", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCode.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCode")
            Me.Columns.Add(Me.columnCompanyCode)
            ' CompanyReferenceCode is a nullable 20-character text column that defaults to "".
            Me.columnCompanyReferenceCode = New DataColumn("CompanyReferenceCode", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyReferenceCode.AllowDBNull = True
            Me.columnCompanyReferenceCode.Caption = "Company Reference Code"
            Me.columnCompanyReferenceCode.MaxLength = 20
            Me.columnCompanyReferenceCode.DefaultValue = ""
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Description", "Company Reference Code")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Length", "20")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyReferenceCode.ExtendedProperties.Add("Deklarit.InternalName", "CompanyReferenceCode")
            Me.Columns.Add(Me.columnCompanyReferenceCode)
            ' CompanyEditDate is a nullable Date defaulting to DBNull. Nothing in this table
            ' stamps it when a row changes, so callers must set it themselves.
            Me.columnCompanyEditDate = New DataColumn("CompanyEditDate", GetType(Date), "", System.Data.MappingType.Element)
            Me.columnCompanyEditDate.AllowDBNull = True
            Me.columnCompanyEditDate.Caption = "Company Edit Date"
            Me.columnCompanyEditDate.DefaultValue = System.Convert.DBNull
            Me.columnCompanyEditDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyEditDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyEditDate.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyEditDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Description", "Company Edit Date")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Length", "7")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnCompanyEditDate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyEditDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyEditDate.ExtendedProperties.Add("Deklarit.InternalName", "CompanyEditDate")
            Me.Columns.Add(Me.columnCompanyEditDate)
            ' The column is named CompanyStatus, but its caption and description read Company CR
            ' Hold. It is a nullable Int16 that defaults to 0.
            Me.columnCompanyStatus = New DataColumn("CompanyStatus", GetType(System.Int16), "", System.Data.MappingType.Element)
            Me.columnCompanyStatus.AllowDBNull = True
            Me.columnCompanyStatus.Caption = "Company CR Hold"
            Me.columnCompanyStatus.DefaultValue = 0
            Me.columnCompanyStatus.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyStatus.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyStatus.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyStatus.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyStatus.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyStatus.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnCompanyStatus.ExtendedProperties.Add("Description", "Company CR Hold")
            Me.columnCompanyStatus.ExtendedProperties.Add("Length", "2")
            Me.columnCompanyStatus.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyStatus.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyStatus.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyStatus.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyStatus.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyStatus.ExtendedProperties.Add("Deklarit.InternalName", "CompanyStatus")
            Me.Columns.Add(Me.columnCompanyStatus)
            ' Credit days are stored as text, with "7" as the default. Code that needs the number
            ' must parse it, and any text up to 50 characters is accepted.
            Me.columnCompanyCreditDays = New DataColumn("CompanyCreditDays", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyCreditDays.AllowDBNull = True
            Me.columnCompanyCreditDays.Caption = "Company Credit Days"
            Me.columnCompanyCreditDays.MaxLength = 50
            Me.columnCompanyCreditDays.DefaultValue = "7"
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Description", "Company Credit Days")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCreditDays.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCreditDays")
            Me.Columns.Add(Me.columnCompanyCreditDays)
            ' CompanyNote is nullable, defaults to "", and allows up to 200 characters.
            Me.columnCompanyNote = New DataColumn("CompanyNote", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyNote.AllowDBNull = True
            Me.columnCompanyNote.Caption = "Company Note"
            Me.columnCompanyNote.MaxLength = 200
            Me.columnCompanyNote.DefaultValue = ""
            Me.columnCompanyNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyNote.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyNote.ExtendedProperties.Add("Description", "Company Note")
            Me.columnCompanyNote.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyNote.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyNote.ExtendedProperties.Add("Deklarit.InternalName", "CompanyNote")
            Me.Columns.Add(Me.columnCompanyNote)
            ' CompanyOrderNote has the same limits as CompanyNote: nullable, default "", up to 200
            ' characters.
            Me.columnCompanyOrderNote = New DataColumn("CompanyOrderNote", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyOrderNote.AllowDBNull = True
            Me.columnCompanyOrderNote.Caption = "Company Order Note"
            Me.columnCompanyOrderNote.MaxLength = 200
            Me.columnCompanyOrderNote.DefaultValue = ""
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Description", "Company Order Note")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyOrderNote.ExtendedProperties.Add("Deklarit.InternalName", "CompanyOrderNote")
            Me.Columns.Add(Me.columnCompanyOrderNote)
            ' No MaxLength is set on CompanySalesNote, so the table places no length limit on it.
            ' The Length 500 entry below is descriptive text only.
            Me.columnCompanySalesNote = New DataColumn("CompanySalesNote", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanySalesNote.AllowDBNull = True
            Me.columnCompanySalesNote.Caption = "Company Sales Note"
            Me.columnCompanySalesNote.DefaultValue = ""
            Me.columnCompanySalesNote.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanySalesNote.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanySalesNote.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanySalesNote.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Description", "Company Sales Note")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Length", "500")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanySalesNote.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanySalesNote.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanySalesNote.ExtendedProperties.Add("Deklarit.InternalName", "CompanySalesNote")
            Me.Columns.Add(Me.columnCompanySalesNote)
            ' CompanyRequiresOrderNo is a nullable Boolean defaulting to False, so new rows read
            ' False rather than null.
            Me.columnCompanyRequiresOrderNo = New DataColumn("CompanyRequiresOrderNo", GetType(Boolean), "", System.Data.MappingType.Element)
            Me.columnCompanyRequiresOrderNo.AllowDBNull = True
            Me.columnCompanyRequiresOrderNo.Caption = "Company Requires Order No"
            Me.columnCompanyRequiresOrderNo.DefaultValue = False
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("DeklaritType", "boolean")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Description", "Company Requires Order No")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Length", "1")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyRequiresOrderNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyRequiresOrderNo")
            Me.Columns.Add(Me.columnCompanyRequiresOrderNo)
            ' CompanyStandingOrderNo is nullable, defaults to "", and allows up to 20 characters.
            Me.columnCompanyStandingOrderNo = New DataColumn("CompanyStandingOrderNo", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyStandingOrderNo.AllowDBNull = True
            Me.columnCompanyStandingOrderNo.Caption = "Company Standing Order No"
            Me.columnCompanyStandingOrderNo.MaxLength = 20
            Me.columnCompanyStandingOrderNo.DefaultValue = ""
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Description", "Company Standing Order No")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Length", "20")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyStandingOrderNo.ExtendedProperties.Add("Deklarit.InternalName", "CompanyStandingOrderNo")
            Me.Columns.Add(Me.columnCompanyStandingOrderNo)
            ' The metadata type is date here and dtime for CompanyEditDate, but both columns hold
            ' System.DateTime. Any time part assigned here is kept.
            Me.columnCompanyStandingOrderNoDate = New DataColumn("CompanyStandingOrderNoDate", GetType(Date), "", System.Data.MappingType.Element)
            Me.columnCompanyStandingOrderNoDate.AllowDBNull = True
            Me.columnCompanyStandingOrderNoDate.Caption = "Company Standing Order No Date"
            Me.columnCompanyStandingOrderNoDate.DefaultValue = System.Convert.DBNull
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("DeklaritType", "date")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Description", "Company Standing Order No Date")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Length", "8")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyStandingOrderNoDate.ExtendedProperties.Add("Deklarit.InternalName", "CompanyStandingOrderNoDate")
            Me.Columns.Add(Me.columnCompanyStandingOrderNoDate)
            ' CompanyCustomText1 through CompanyCustomText5 are five identical free-text slots.
            ' Each is nullable, defaults to "", and allows up to 200 characters.
            Me.columnCompanyCustomText1 = New DataColumn("CompanyCustomText1", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyCustomText1.AllowDBNull = True
            Me.columnCompanyCustomText1.Caption = "Company Custom Text1"
            Me.columnCompanyCustomText1.MaxLength = 200
            Me.columnCompanyCustomText1.DefaultValue = ""
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Description", "Company Custom Text1")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCustomText1.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCustomText1")
            Me.Columns.Add(Me.columnCompanyCustomText1)
            Me.columnCompanyCustomText2 = New DataColumn("CompanyCustomText2", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyCustomText2.AllowDBNull = True
            Me.columnCompanyCustomText2.Caption = "Company Custom Text2"
            Me.columnCompanyCustomText2.MaxLength = 200
            Me.columnCompanyCustomText2.DefaultValue = ""
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Description", "Company Custom Text2")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCustomText2.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCustomText2")
            Me.Columns.Add(Me.columnCompanyCustomText2)
            Me.columnCompanyCustomText3 = New DataColumn("CompanyCustomText3", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyCustomText3.AllowDBNull = True
            Me.columnCompanyCustomText3.Caption = "Company Custom Text3"
            Me.columnCompanyCustomText3.MaxLength = 200
            Me.columnCompanyCustomText3.DefaultValue = ""
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Description", "Company Custom Text3")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCustomText3.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCustomText3")
            Me.Columns.Add(Me.columnCompanyCustomText3)
            Me.columnCompanyCustomText4 = New DataColumn("CompanyCustomText4", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyCustomText4.AllowDBNull = True
            Me.columnCompanyCustomText4.Caption = "Company Custom Text4"
            Me.columnCompanyCustomText4.MaxLength = 200
            Me.columnCompanyCustomText4.DefaultValue = ""
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Description", "Company Custom Text4")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCustomText4.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCustomText4")
            Me.Columns.Add(Me.columnCompanyCustomText4)
            Me.columnCompanyCustomText5 = New DataColumn("CompanyCustomText5", GetType(String), "", System.Data.MappingType.Element)
            Me.columnCompanyCustomText5.AllowDBNull = True
            Me.columnCompanyCustomText5.Caption = "Company Custom Text5"
            Me.columnCompanyCustomText5.MaxLength = 200
            Me.columnCompanyCustomText5.DefaultValue = ""
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Description", "Company Custom Text5")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Length", "200")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyCustomText5.ExtendedProperties.Add("Deklarit.InternalName", "CompanyCustomText5")
            Me.Columns.Add(Me.columnCompanyCustomText5)
            ' HooksOnLoan is a nullable Integer defaulting to 0. New rows read 0, and
            ' IsHooksOnLoanNull returns False.
            Me.columnHooksOnLoan = New DataColumn("HooksOnLoan", GetType(Integer), "", System.Data.MappingType.Element)
            Me.columnHooksOnLoan.AllowDBNull = True
            Me.columnHooksOnLoan.Caption = "Hooks On Loan"
            Me.columnHooksOnLoan.DefaultValue = 0
            Me.columnHooksOnLoan.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnHooksOnLoan.ExtendedProperties.Add("IsKey", "false")
            Me.columnHooksOnLoan.ExtendedProperties.Add("ReadOnly", "false")
            Me.columnHooksOnLoan.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Description", "Hooks On Loan")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Length", "5")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Decimals", "0")
            Me.columnHooksOnLoan.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnHooksOnLoan.ExtendedProperties.Add("IsInReader", "true")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnHooksOnLoan.ExtendedProperties.Add("Deklarit.InternalName", "HooksOnLoan")
            Me.Columns.Add(Me.columnHooksOnLoan)
            ' Setting the primary key enables Rows.Find and FindByCompanyID, and it makes
            ' CompanyID reject null and duplicate values.
            Me.PrimaryKey = New DataColumn() {Me.columnCompanyID}
            ' The table-level metadata names this table as a top-level level, with an empty
            ' ParentLvl, for Deklarit tooling. DataTable itself ignores these entries.
            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("LevelName", "Company")
            Me.ExtendedProperties.Add("Description", "Company")
            Me.ExtendedProperties.Add("Deklarit.EditInDataGrid", "True")
        End Sub

        ''' <summary>
        ''' Returns a detached row that already has its defaults and an auto-increment CompanyID.
        ''' The ID is used up even if the row is never added: calling this twice and adding only the
        ''' second row gives that row -2.
        ''' </summary>
        Public Function NewCompanyRow() As CompanyRow
            Return CType(Me.NewRow, CompanyRow)
        End Function 'NewCompanyRow

        ''' <summary>
        ''' DataTable calls this for every new row, which is why NewRow, Merge and loading all
        ''' produce CompanyRow instances. The casts elsewhere in this file rely on it.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CompanyRow(builder)
        End Function 'NewRowFromBuilder

        ''' <summary>
        ''' DataTable uses this type when it builds row arrays, so arrays returned by Select can be
        ''' cast to CompanyRow().
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CompanyRow)
        End Function 'GetRowType

        ''' <summary>
        ''' The base call runs first and raises the untyped RowChanged event, so untyped handlers
        ''' run before CompanyRowChanged handlers.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent CompanyRowChanged(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub 'OnRowChanged

        ''' <summary>
        ''' An exception thrown by a CompanyRowChanging handler propagates out of the edit, so the
        ''' proposed change is not committed.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent CompanyRowChanging(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub 'OnRowChanging

        ''' <summary>
        ''' The row is already marked Deleted here, so handlers can read only its original values.
        ''' Reading a current value throws.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent CompanyRowDeleted(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub 'OnRowDeleted

        ''' <summary>
        ''' Raised before the row is marked Deleted. An exception from a handler stops the delete.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent CompanyRowDeleting(Me, New CompanyRowChangeEvent(CType(e.Row, CompanyRow), e.Action))
        End Sub 'OnRowDeleting

        ''' <summary>
        ''' Rows.Remove takes the row out entirely instead of marking it Deleted, so no pending
        ''' deletion stays in the table. Call Delete on the row instead if the deletion must be kept
        ''' for a later update.
        ''' </summary>
        Public Sub RemoveCompanyRow(ByVal row As CompanyRow)
            Me.Rows.Remove(row)
        End Sub 'RemoveCompanyRow
    End Class 'CompanyDataTable

    ''' <summary>
    ''' Typed row. Each column has a property whose getter casts the stored value and whose setter
    ''' writes through the DataRow indexer, together with an IsXNull check and, for most columns, a
    ''' SetXNull method. Writes therefore go through the table's checks and row events just as
    ''' untyped writes do.
    ''' </summary>
    Public Class CompanyRow
        Inherits DataRow
        ''' <summary>
        ''' Cached reference to the owning typed table, through which every property reaches its
        ''' column. It is set once in the constructor.
        ''' </summary>
        Public tableCompany As CompanyDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The row builder has already attached the row to its table, so Me.Table is available
            ' here. The cast always succeeds because only CompanyDataTable creates CompanyRow.
            Me.tableCompany = CType(Me.Table, CompanyDataTable)

        End Sub
        ''' <summary>
        ''' Unlike the other getters, this one has no Try block. On a row whose CompanyID is DBNull,
        ''' the cast raises InvalidCastException directly rather than StrongTypingException.
        ''' </summary>
        Public Property CompanyID() As Integer
            Get
                Return CType(Me(Me.tableCompany.CompanyIDColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Assigning an ID already used by another row in the table breaks the primary key
                ' and is rejected.
                Me(Me.tableCompany.CompanyIDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' There is no matching SetCompanyIDNull method, since the key column may not hold DBNull.
        ''' </summary>
        Public Function IsCompanyIDNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyIDColumn)
        End Function 'IsCompanyIDNull


        ''' <summary>
        ''' A getter like this one throws StrongTypingException when the value is DBNull, so check
        ''' IsCompanyNameNull first. For example, a fresh NewCompanyRow row has a DBNull name, and
        ''' reading it throws.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' Setters write through the row indexer, so a value longer than the column's
                ' MaxLength (50 here) is rejected. The typed changing and changed events fire when
                ' the row belongs to the table.
                Me(Me.tableCompany.CompanyNameColumn) = Value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyNameColumn)
        End Function 'IsCompanyNameNull

        ''' <summary>
        ''' CompanyName does not allow nulls, so the table rejects this DBNull. The method can't
        ''' leave a stored row without a name.
        ''' </summary>
        Public Sub SetCompanyNameNull()
            Me(Me.tableCompany.CompanyNameColumn) = System.Convert.DBNull
        End Sub 'SetCompanyNameNull

        ''' <summary>
        ''' CompanyEntity defaults to "", so on a new row this getter returns an empty string
        ''' instead of throwing.
        ''' </summary>
        Public Property CompanyEntity() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyEntityColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyEntity because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyEntityColumn) = Value
            End Set
        End Property

        Public Function IsCompanyEntityNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyEntityColumn)
        End Function 'IsCompanyEntityNull

        ''' <summary>
        ''' Storing DBNull here is allowed, because CompanyEntity is nullable. Afterwards the getter
        ''' throws until a value is set again.
        ''' </summary>
        Public Sub SetCompanyEntityNull()
            Me(Me.tableCompany.CompanyEntityColumn) = System.Convert.DBNull
        End Sub 'SetCompanyEntityNull

        ''' <summary>
        ''' CompanyAddress defaults to "" and may not be null, so this getter returns text on any
        ''' row where the value has not been nulled.
        ''' </summary>
        Public Property CompanyAddress() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyAddressColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyAddress because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyAddressColumn) = Value
            End Set
        End Property

        Public Function IsCompanyAddressNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyAddressColumn)
        End Function 'IsCompanyAddressNull

        ''' <summary>
        ''' CompanyAddress does not allow nulls, so the table rejects the DBNull written here.
        ''' </summary>
        Public Sub SetCompanyAddressNull()
            Me(Me.tableCompany.CompanyAddressColumn) = System.Convert.DBNull
        End Sub 'SetCompanyAddressNull

        ''' <summary>
        ''' On a new row, SuburbID is DBNull until it is set, so this getter throws
        ''' StrongTypingException before that.
        ''' </summary>
        Public Property SuburbID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.SuburbIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value SuburbID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableCompany.SuburbIDColumn) = Value
            End Set
        End Property

        Public Function IsSuburbIDNull() As Boolean
            Return Me.IsNull(Me.tableCompany.SuburbIDColumn)
        End Function 'IsSuburbIDNull

        ''' <summary>
        ''' SuburbID does not allow nulls, so the table refuses this DBNull.
        ''' </summary>
        Public Sub SetSuburbIDNull()
            Me(Me.tableCompany.SuburbIDColumn) = System.Convert.DBNull
        End Sub 'SetSuburbIDNull

        ''' <summary>
        ''' SuburbName is DBNull on rows added through AddCompanyRow, so check IsSuburbNameNull
        ''' before reading it.
        ''' </summary>
        Public Property SuburbName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.SuburbNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value SuburbName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' The table accepts this write even though the column's metadata calls it
                ' ReadOnly.
                Me(Me.tableCompany.SuburbNameColumn) = Value
            End Set
        End Property

        Public Function IsSuburbNameNull() As Boolean
            Return Me.IsNull(Me.tableCompany.SuburbNameColumn)
        End Function 'IsSuburbNameNull

        Public Sub SetSuburbNameNull()
            Me(Me.tableCompany.SuburbNameColumn) = System.Convert.DBNull
        End Sub 'SetSuburbNameNull

        ''' <summary>
        ''' SuburbPostcode stays DBNull unless something assigns it, so this getter throws on such
        ''' rows.
        ''' </summary>
        Public Property SuburbPostcode() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.SuburbPostcodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value SuburbPostcode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.SuburbPostcodeColumn) = Value
            End Set
        End Property

        Public Function IsSuburbPostcodeNull() As Boolean
            Return Me.IsNull(Me.tableCompany.SuburbPostcodeColumn)
        End Function 'IsSuburbPostcodeNull

        Public Sub SetSuburbPostcodeNull()
            Me(Me.tableCompany.SuburbPostcodeColumn) = System.Convert.DBNull
        End Sub 'SetSuburbPostcodeNull

        ''' <summary>
        ''' StateID follows the same rule as SuburbID: it has no default and may not be null.
        ''' </summary>
        Public Property StateID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.StateIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value StateID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableCompany.StateIDColumn) = Value
            End Set
        End Property

        Public Function IsStateIDNull() As Boolean
            Return Me.IsNull(Me.tableCompany.StateIDColumn)
        End Function 'IsStateIDNull

        ''' <summary>
        ''' StateID does not allow nulls, so this DBNull is refused.
        ''' </summary>
        Public Sub SetStateIDNull()
            Me(Me.tableCompany.StateIDColumn) = System.Convert.DBNull
        End Sub 'SetStateIDNull

        ''' <summary>
        ''' StateName is left DBNull by AddCompanyRow, so IsStateNameNull is True on such rows until
        ''' it is filled.
        ''' </summary>
        Public Property StateName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.StateNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value StateName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.StateNameColumn) = Value
            End Set
        End Property

        Public Function IsStateNameNull() As Boolean
            Return Me.IsNull(Me.tableCompany.StateNameColumn)
        End Function 'IsStateNameNull

        Public Sub SetStateNameNull()
            Me(Me.tableCompany.StateNameColumn) = System.Convert.DBNull
        End Sub 'SetStateNameNull

        ''' <summary>
        ''' CompanyPostcode defaults to DBNull, unlike the address columns, so this getter throws on
        ''' a new row until a postcode is assigned.
        ''' </summary>
        Public Property CompanyPostcode() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyPostcodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyPostcode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyPostcodeColumn) = Value
            End Set
        End Property

        Public Function IsCompanyPostcodeNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyPostcodeColumn)
        End Function 'IsCompanyPostcodeNull

        Public Sub SetCompanyPostcodeNull()
            Me(Me.tableCompany.CompanyPostcodeColumn) = System.Convert.DBNull
        End Sub 'SetCompanyPostcodeNull

        ''' <summary>
        ''' CompanyPostalAddress defaults to "", so the getter returns an empty string on a new row.
        ''' </summary>
        Public Property CompanyPostalAddress() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyPostalAddressColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyPostalAddress because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyPostalAddressColumn) = Value
            End Set
        End Property

        Public Function IsCompanyPostalAddressNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyPostalAddressColumn)
        End Function 'IsCompanyPostalAddressNull

        Public Sub SetCompanyPostalAddressNull()
            Me(Me.tableCompany.CompanyPostalAddressColumn) = System.Convert.DBNull
        End Sub 'SetCompanyPostalAddressNull

        ''' <summary>
        ''' CompanyWebsite may not be null and defaults to "", so this getter always returns text on
        ''' a row whose value was never nulled.
        ''' </summary>
        Public Property CompanyWebsite() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyWebsiteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyWebsite because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyWebsiteColumn) = Value
            End Set
        End Property

        Public Function IsCompanyWebsiteNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyWebsiteColumn)
        End Function 'IsCompanyWebsiteNull

        ''' <summary>
        ''' CompanyWebsite does not allow nulls, so the table refuses this DBNull.
        ''' </summary>
        Public Sub SetCompanyWebsiteNull()
            Me(Me.tableCompany.CompanyWebsiteColumn) = System.Convert.DBNull
        End Sub 'SetCompanyWebsiteNull

        ''' <summary>
        ''' CompanyTel defaults to "", so the getter returns an empty string on a new row.
        ''' </summary>
        Public Property CompanyTel() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTelColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTel because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyTelColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTelNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTelColumn)
        End Function 'IsCompanyTelNull

        Public Sub SetCompanyTelNull()
            Me(Me.tableCompany.CompanyTelColumn) = System.Convert.DBNull
        End Sub 'SetCompanyTelNull

        ''' <summary>
        ''' CompanyFax defaults to "", so the getter returns an empty string on a new row.
        ''' </summary>
        Public Property CompanyFax() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyFaxColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyFax because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyFaxColumn) = Value
            End Set
        End Property

        Public Function IsCompanyFaxNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyFaxColumn)
        End Function 'IsCompanyFaxNull

        Public Sub SetCompanyFaxNull()
            Me(Me.tableCompany.CompanyFaxColumn) = System.Convert.DBNull
        End Sub 'SetCompanyFaxNull

        ''' <summary>
        ''' CompanyEmailAddress defaults to "". Any text up to 250 characters is accepted as is,
        ''' because the table does not check the address format.
        ''' </summary>
        Public Property CompanyEmailAddress() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyEmailAddressColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyEmailAddress because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyEmailAddressColumn) = Value
            End Set
        End Property

        Public Function IsCompanyEmailAddressNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyEmailAddressColumn)
        End Function 'IsCompanyEmailAddressNull

        Public Sub SetCompanyEmailAddressNull()
            Me(Me.tableCompany.CompanyEmailAddressColumn) = System.Convert.DBNull
        End Sub 'SetCompanyEmailAddressNull

        ''' <summary>
        ''' CompanyContact defaults to DBNull, so check IsCompanyContactNull before reading it on a
        ''' new row.
        ''' </summary>
        Public Property CompanyContact() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyContactColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyContact because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyContactColumn) = Value
            End Set
        End Property

        Public Function IsCompanyContactNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyContactColumn)
        End Function 'IsCompanyContactNull

        Public Sub SetCompanyContactNull()
            Me(Me.tableCompany.CompanyContactColumn) = System.Convert.DBNull
        End Sub 'SetCompanyContactNull

        ''' <summary>
        ''' The Short parameter of the setter means out-of-range values such as 40000 fail at the
        ''' caller's conversion, before they reach the row.
        ''' </summary>
        Public Property CompanyTypeID() As System.Int16
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTypeIDColumn), System.Int16)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTypeID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As System.Int16)
                Me(Me.tableCompany.CompanyTypeIDColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTypeIDNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTypeIDColumn)
        End Function 'IsCompanyTypeIDNull

        Public Sub SetCompanyTypeIDNull()
            Me(Me.tableCompany.CompanyTypeIDColumn) = System.Convert.DBNull
        End Sub 'SetCompanyTypeIDNull

        ''' <summary>
        ''' CompanyTypeDesc stays DBNull unless assigned, so this getter throws on rows created by
        ''' AddCompanyRow.
        ''' </summary>
        Public Property CompanyTypeDesc() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTypeDescColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTypeDesc because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyTypeDescColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTypeDescNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTypeDescColumn)
        End Function 'IsCompanyTypeDescNull

        Public Sub SetCompanyTypeDescNull()
            Me(Me.tableCompany.CompanyTypeDescColumn) = System.Convert.DBNull
        End Sub 'SetCompanyTypeDescNull

        ''' <summary>
        ''' GroupID defaults to 0, so this getter returns 0 on a new row. Only an explicit
        ''' SetGroupIDNull makes it throw.
        ''' </summary>
        Public Property GroupID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.GroupIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value GroupID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableCompany.GroupIDColumn) = Value
            End Set
        End Property

        Public Function IsGroupIDNull() As Boolean
            Return Me.IsNull(Me.tableCompany.GroupIDColumn)
        End Function 'IsGroupIDNull

        Public Sub SetGroupIDNull()
            Me(Me.tableCompany.GroupIDColumn) = System.Convert.DBNull
        End Sub 'SetGroupIDNull

        ''' <summary>
        ''' GroupName defaults to DBNull and is not filled by AddCompanyRow, so check
        ''' IsGroupNameNull first.
        ''' </summary>
        Public Property GroupName() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.GroupNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value GroupName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.GroupNameColumn) = Value
            End Set
        End Property

        Public Function IsGroupNameNull() As Boolean
            Return Me.IsNull(Me.tableCompany.GroupNameColumn)
        End Function 'IsGroupNameNull

        Public Sub SetGroupNameNull()
            Me(Me.tableCompany.GroupNameColumn) = System.Convert.DBNull
        End Sub 'SetGroupNameNull

        ''' <summary>
        ''' CompanyPricingLevel may not be null, so this getter throws only on a row whose stored
        ''' value is DBNull.
        ''' </summary>
        Public Property CompanyPricingLevel() As System.Int16
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyPricingLevelColumn), System.Int16)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyPricingLevel because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As System.Int16)
                Me(Me.tableCompany.CompanyPricingLevelColumn) = Value
            End Set
        End Property

        Public Function IsCompanyPricingLevelNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyPricingLevelColumn)
        End Function 'IsCompanyPricingLevelNull

        ''' <summary>
        ''' CompanyPricingLevel does not allow nulls, so the table refuses this DBNull.
        ''' </summary>
        Public Sub SetCompanyPricingLevelNull()
            Me(Me.tableCompany.CompanyPricingLevelColumn) = System.Convert.DBNull
        End Sub 'SetCompanyPricingLevelNull

        ''' <summary>
        ''' CompanyInactive defaults to False and may not be null, so this getter returns False on a
        ''' new row.
        ''' </summary>
        Public Property CompanyInactive() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyInactiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyInactive because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableCompany.CompanyInactiveColumn) = Value
            End Set
        End Property

        Public Function IsCompanyInactiveNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyInactiveColumn)
        End Function 'IsCompanyInactiveNull

        ''' <summary>
        ''' CompanyInactive does not allow nulls, so this DBNull is rejected.
        ''' </summary>
        Public Sub SetCompanyInactiveNull()
            Me(Me.tableCompany.CompanyInactiveColumn) = System.Convert.DBNull
        End Sub 'SetCompanyInactiveNull

        ''' <summary>
        ''' CompanyTruckRunNo defaults to 0, so a row with no run assigned reads 0, not null.
        ''' </summary>
        Public Property CompanyTruckRunNo() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTruckRunNoColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTruckRunNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableCompany.CompanyTruckRunNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTruckRunNoNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTruckRunNoColumn)
        End Function 'IsCompanyTruckRunNoNull

        ''' <summary>
        ''' CompanyTruckRunNo does not allow nulls, so this DBNull is rejected.
        ''' </summary>
        Public Sub SetCompanyTruckRunNoNull()
            Me(Me.tableCompany.CompanyTruckRunNoColumn) = System.Convert.DBNull
        End Sub 'SetCompanyTruckRunNoNull

        ''' <summary>
        ''' CompanyDeliveryPriority defaults to 0 and may not be null, so this getter returns an
        ''' Integer on every live row.
        ''' </summary>
        Public Property CompanyDeliveryPriority() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyDeliveryPriorityColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyDeliveryPriority because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableCompany.CompanyDeliveryPriorityColumn) = Value
            End Set
        End Property

        Public Function IsCompanyDeliveryPriorityNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyDeliveryPriorityColumn)
        End Function 'IsCompanyDeliveryPriorityNull

        ''' <summary>
        ''' CompanyDeliveryPriority does not allow nulls, so this DBNull is rejected.
        ''' </summary>
        Public Sub SetCompanyDeliveryPriorityNull()
            Me(Me.tableCompany.CompanyDeliveryPriorityColumn) = System.Convert.DBNull
        End Sub 'SetCompanyDeliveryPriorityNull

        ''' <summary>
        ''' CompanyTerminalNo is stored as Int16 and defaults to 0.
        ''' </summary>
        Public Property CompanyTerminalNo() As System.Int16
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyTerminalNoColumn), System.Int16)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyTerminalNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As System.Int16)
                Me(Me.tableCompany.CompanyTerminalNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyTerminalNoNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyTerminalNoColumn)
        End Function 'IsCompanyTerminalNoNull

        ''' <summary>
        ''' CompanyTerminalNo does not allow nulls, so this DBNull is rejected.
        ''' </summary>
        Public Sub SetCompanyTerminalNoNull()
            Me(Me.tableCompany.CompanyTerminalNoColumn) = System.Convert.DBNull
        End Sub 'SetCompanyTerminalNoNull

        ''' <summary>
        ''' CompanyRebate defaults to 0, so this getter returns 0 on a new row. After
        ''' SetCompanyRebateNull it throws.
        ''' </summary>
        Public Property CompanyRebate() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyRebateColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyRebate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                ' The setter stores the Decimal exactly as given. Nothing here rounds it to the
                ' two decimals named in the metadata.
                Me(Me.tableCompany.CompanyRebateColumn) = Value
            End Set
        End Property

        Public Function IsCompanyRebateNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyRebateColumn)
        End Function 'IsCompanyRebateNull

        Public Sub SetCompanyRebateNull()
            Me(Me.tableCompany.CompanyRebateColumn) = System.Convert.DBNull
        End Sub 'SetCompanyRebateNull

        ''' <summary>
        ''' CompanyDiscount behaves like CompanyRebate: it defaults to 0 and is nullable.
        ''' </summary>
        Public Property CompanyDiscount() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyDiscountColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyDiscount because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.tableCompany.CompanyDiscountColumn) = Value
            End Set
        End Property

        Public Function IsCompanyDiscountNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyDiscountColumn)
        End Function 'IsCompanyDiscountNull

        Public Sub SetCompanyDiscountNull()
            Me(Me.tableCompany.CompanyDiscountColumn) = System.Convert.DBNull
        End Sub 'SetCompanyDiscountNull

        ''' <summary>
        ''' CompanyCode defaults to "" and may not be null, so a new row's code reads as an empty
        ''' string until it is assigned.
        ''' </summary>
        Public Property CompanyCode() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                ' The value is stored exactly as given, trailing spaces included, and anything
                ' over 20 characters is rejected.
                Me(Me.tableCompany.CompanyCodeColumn) = Value
            End Set
        End Property

        Public Function IsCompanyCodeNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCodeColumn)
        End Function 'IsCompanyCodeNull

        ''' <summary>
        ''' CompanyCode does not allow nulls, so this DBNull is rejected.
        ''' </summary>
        Public Sub SetCompanyCodeNull()
            Me(Me.tableCompany.CompanyCodeColumn) = System.Convert.DBNull
        End Sub 'SetCompanyCodeNull

        ''' <summary>
        ''' CompanyReferenceCode defaults to "", so this getter returns an empty string on a new
        ''' row.
        ''' </summary>
        Public Property CompanyReferenceCode() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyReferenceCodeColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyReferenceCode because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyReferenceCodeColumn) = Value
            End Set
        End Property

        Public Function IsCompanyReferenceCodeNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyReferenceCodeColumn)
        End Function 'IsCompanyReferenceCodeNull

        Public Sub SetCompanyReferenceCodeNull()
            Me(Me.tableCompany.CompanyReferenceCodeColumn) = System.Convert.DBNull
        End Sub 'SetCompanyReferenceCodeNull

        ''' <summary>
        ''' CompanyEditDate defaults to DBNull, so this getter throws on any row whose edit date was
        ''' never set.
        ''' </summary>
        Public Property CompanyEditDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyEditDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyEditDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                Me(Me.tableCompany.CompanyEditDateColumn) = Value
            End Set
        End Property

        Public Function IsCompanyEditDateNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyEditDateColumn)
        End Function 'IsCompanyEditDateNull

        Public Sub SetCompanyEditDateNull()
            Me(Me.tableCompany.CompanyEditDateColumn) = System.Convert.DBNull
        End Sub 'SetCompanyEditDateNull

        ''' <summary>
        ''' CompanyStatus defaults to 0, so a new row reads 0 through this property.
        ''' </summary>
        Public Property CompanyStatus() As System.Int16
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyStatusColumn), System.Int16)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyStatus because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As System.Int16)
                Me(Me.tableCompany.CompanyStatusColumn) = Value
            End Set
        End Property

        Public Function IsCompanyStatusNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyStatusColumn)
        End Function 'IsCompanyStatusNull

        Public Sub SetCompanyStatusNull()
            Me(Me.tableCompany.CompanyStatusColumn) = System.Convert.DBNull
        End Sub 'SetCompanyStatusNull

        ''' <summary>
        ''' CompanyCreditDays returns the stored text, "7" on a new row. Callers needing a number
        ''' must convert it, and text such as "EOM" passes through unchanged.
        ''' </summary>
        Public Property CompanyCreditDays() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyCreditDaysColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCreditDays because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyCreditDaysColumn) = Value
            End Set
        End Property

        Public Function IsCompanyCreditDaysNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCreditDaysColumn)
        End Function 'IsCompanyCreditDaysNull

        Public Sub SetCompanyCreditDaysNull()
            Me(Me.tableCompany.CompanyCreditDaysColumn) = System.Convert.DBNull
        End Sub 'SetCompanyCreditDaysNull

        ''' <summary>
        ''' CompanyNote defaults to "", so this getter returns an empty string on a new row.
        ''' </summary>
        Public Property CompanyNote() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyNoteColumn) = Value
            End Set
        End Property

        Public Function IsCompanyNoteNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyNoteColumn)
        End Function 'IsCompanyNoteNull

        Public Sub SetCompanyNoteNull()
            Me(Me.tableCompany.CompanyNoteColumn) = System.Convert.DBNull
        End Sub 'SetCompanyNoteNull

        ''' <summary>
        ''' CompanyOrderNote defaults to "", so this getter returns an empty string on a new row.
        ''' </summary>
        Public Property CompanyOrderNote() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyOrderNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyOrderNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyOrderNoteColumn) = Value
            End Set
        End Property

        Public Function IsCompanyOrderNoteNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyOrderNoteColumn)
        End Function 'IsCompanyOrderNoteNull

        Public Sub SetCompanyOrderNoteNull()
            Me(Me.tableCompany.CompanyOrderNoteColumn) = System.Convert.DBNull
        End Sub 'SetCompanyOrderNoteNull

        ''' <summary>
        ''' CompanySalesNote has no length limit in the table, so long text is returned in full.
        ''' </summary>
        Public Property CompanySalesNote() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanySalesNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanySalesNote because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanySalesNoteColumn) = Value
            End Set
        End Property

        Public Function IsCompanySalesNoteNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanySalesNoteColumn)
        End Function 'IsCompanySalesNoteNull

        Public Sub SetCompanySalesNoteNull()
            Me(Me.tableCompany.CompanySalesNoteColumn) = System.Convert.DBNull
        End Sub 'SetCompanySalesNoteNull

        ''' <summary>
        ''' CompanyRequiresOrderNo defaults to False, so a new row reads False. The getter throws
        ''' only after SetCompanyRequiresOrderNoNull.
        ''' </summary>
        Public Property CompanyRequiresOrderNo() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyRequiresOrderNoColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyRequiresOrderNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.tableCompany.CompanyRequiresOrderNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyRequiresOrderNoNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyRequiresOrderNoColumn)
        End Function 'IsCompanyRequiresOrderNoNull

        Public Sub SetCompanyRequiresOrderNoNull()
            Me(Me.tableCompany.CompanyRequiresOrderNoColumn) = System.Convert.DBNull
        End Sub 'SetCompanyRequiresOrderNoNull

        ''' <summary>
        ''' CompanyStandingOrderNo defaults to "", so this getter returns an empty string on a new
        ''' row.
        ''' </summary>
        Public Property CompanyStandingOrderNo() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyStandingOrderNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyStandingOrderNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyStandingOrderNoColumn) = Value
            End Set
        End Property

        Public Function IsCompanyStandingOrderNoNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyStandingOrderNoColumn)
        End Function 'IsCompanyStandingOrderNoNull

        Public Sub SetCompanyStandingOrderNoNull()
            Me(Me.tableCompany.CompanyStandingOrderNoColumn) = System.Convert.DBNull
        End Sub 'SetCompanyStandingOrderNoNull

        ''' <summary>
        ''' CompanyStandingOrderNoDate defaults to DBNull, so check IsCompanyStandingOrderNoDateNull
        ''' before reading it.
        ''' </summary>
        Public Property CompanyStandingOrderNoDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyStandingOrderNoDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyStandingOrderNoDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Date)
                ' The full DateTime is stored, time of day included, even though the metadata type
                ' is date.
                Me(Me.tableCompany.CompanyStandingOrderNoDateColumn) = Value
            End Set
        End Property

        Public Function IsCompanyStandingOrderNoDateNull() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyStandingOrderNoDateColumn)
        End Function 'IsCompanyStandingOrderNoDateNull

        Public Sub SetCompanyStandingOrderNoDateNull()
            Me(Me.tableCompany.CompanyStandingOrderNoDateColumn) = System.Convert.DBNull
        End Sub 'SetCompanyStandingOrderNoDateNull

        ''' <summary>
        ''' CompanyCustomText1 through CompanyCustomText5 default to "", so their getters return
        ''' empty strings on new rows.
        ''' </summary>
        Public Property CompanyCustomText1() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyCustomText1Column), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCustomText1 because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyCustomText1Column) = Value
            End Set
        End Property

        Public Function IsCompanyCustomText1Null() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCustomText1Column)
        End Function 'IsCompanyCustomText1Null

        Public Sub SetCompanyCustomText1Null()
            Me(Me.tableCompany.CompanyCustomText1Column) = System.Convert.DBNull
        End Sub 'SetCompanyCustomText1Null

        Public Property CompanyCustomText2() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyCustomText2Column), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCustomText2 because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyCustomText2Column) = Value
            End Set
        End Property

        Public Function IsCompanyCustomText2Null() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCustomText2Column)
        End Function 'IsCompanyCustomText2Null

        Public Sub SetCompanyCustomText2Null()
            Me(Me.tableCompany.CompanyCustomText2Column) = System.Convert.DBNull
        End Sub 'SetCompanyCustomText2Null

        Public Property CompanyCustomText3() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyCustomText3Column), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCustomText3 because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyCustomText3Column) = Value
            End Set
        End Property

        Public Function IsCompanyCustomText3Null() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCustomText3Column)
        End Function 'IsCompanyCustomText3Null

        Public Sub SetCompanyCustomText3Null()
            Me(Me.tableCompany.CompanyCustomText3Column) = System.Convert.DBNull
        End Sub 'SetCompanyCustomText3Null

        Public Property CompanyCustomText4() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyCustomText4Column), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCustomText4 because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyCustomText4Column) = Value
            End Set
        End Property

        Public Function IsCompanyCustomText4Null() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCustomText4Column)
        End Function 'IsCompanyCustomText4Null

        Public Sub SetCompanyCustomText4Null()
            Me(Me.tableCompany.CompanyCustomText4Column) = System.Convert.DBNull
        End Sub 'SetCompanyCustomText4Null

        Public Property CompanyCustomText5() As String
            Get
                Try
                    Return CType(Me(Me.tableCompany.CompanyCustomText5Column), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyCustomText5 because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableCompany.CompanyCustomText5Column) = Value
            End Set
        End Property

        Public Function IsCompanyCustomText5Null() As Boolean
            Return Me.IsNull(Me.tableCompany.CompanyCustomText5Column)
        End Function 'IsCompanyCustomText5Null

        Public Sub SetCompanyCustomText5Null()
            Me(Me.tableCompany.CompanyCustomText5Column) = System.Convert.DBNull
        End Sub 'SetCompanyCustomText5Null

        ''' <summary>
        ''' HooksOnLoan defaults to 0, so a new row reads 0. The getter throws only after
        ''' SetHooksOnLoanNull.
        ''' </summary>
        Public Property HooksOnLoan() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCompany.HooksOnLoanColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value HooksOnLoan because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableCompany.HooksOnLoanColumn) = Value
            End Set
        End Property

        Public Function IsHooksOnLoanNull() As Boolean
            Return Me.IsNull(Me.tableCompany.HooksOnLoanColumn)
        End Function 'IsHooksOnLoanNull

        ''' <summary>
        ''' Storing DBNull is allowed for HooksOnLoan. Afterwards IsHooksOnLoanNull returns True and
        ''' the getter throws.
        ''' </summary>
        Public Sub SetHooksOnLoanNull()
            Me(Me.tableCompany.HooksOnLoanColumn) = System.Convert.DBNull
        End Sub 'SetHooksOnLoanNull
    End Class 'CompanyRow

    ''' <summary>
    ''' Event data for the four typed row events. It carries the row already cast to CompanyRow and
    ''' the DataRowAction that the underlying DataTable event reported.
    ''' </summary>
    Public Class CompanyRowChangeEvent
        Inherits EventArgs
        ''' <summary>
        ''' Both fields are public and writable. A handler that changes them affects what later
        ''' handlers of the same event see, because they share one instance.
        ''' </summary>
        Public eventRow As CompanyRow
        Public eventAction As DataRowAction

        ''' <summary>
        ''' Built by the OnRow overrides from the untyped event's row and action. For example,
        ''' adding a row produces action Add.
        ''' </summary>
        Public Sub New(ByVal row As CompanyRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub 'New

        ''' <summary>
        ''' Returns the same CompanyRow instance as the table holds, so changes made through it
        ''' change the table's row.
        ''' </summary>
        Public ReadOnly Property Row() As CompanyRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' For deleting and deleted events this is Delete. For changes it is the action the
        ''' underlying DataTable event reported, such as Add or Change.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class 'CompanyRowChangeEvent

    ''' <summary>
    ''' Handler signature for the four typed events on CompanyDataTable. The sender is the table
    ''' that raised the event.
    ''' </summary>
    Public Delegate Sub CompanyRowChangeEventHandler(ByVal sender As Object, ByVal e As CompanyRowChangeEvent)
End Class
