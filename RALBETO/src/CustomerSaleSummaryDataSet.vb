Imports System.Runtime.Serialization
Imports System.Xml

''' <summary>
''' Typed DataSet with one table, Orders. The field tableOrders caches that table, and InitVars
''' must re-point it whenever the Tables collection is rebuilt. That happens after XML reading,
''' deserialization and Clone; otherwise the Orders property would return a table no longer in
''' the set.
''' </summary>
<Serializable()> _
Public Class CustomerSaleSummaryDataSet
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the Orders table. It is Nothing when the loaded schema had no table
    ''' named Orders, so callers of Orders must allow for that after ReadXmlSerializable or
    ''' deserialization.
    ''' </summary>
    Private tableOrders As OrdersDataTable

    ''' <summary>
    ''' Builds the schema in code through InitClass, so a new instance always holds an empty
    ''' Orders table with all six columns.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    ''' <summary>
    ''' Writes this data set's schema into a memory stream and parses it back as an XmlSchema
    ''' for XML serialization.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream
        WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' Rewinds before reading, because the writer leaves the position at the end, where the
        ' reader would find no schema.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Rebuilds the set from XML. Reset drops the current tables, the XML is read into a plain
    ''' DataSet, and its contents are then copied into typed tables here.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        Reset()
        Dim ds As New DataSet

        ' Reading into a plain DataSet first lets the XML supply its own schema, which is then
        ' mapped onto the typed table below.
        ds.ReadXml(reader)
        ' Only a table named exactly Orders becomes an OrdersDataTable. Any other table in the
        ' XML still arrives through Merge below, but as a plain DataTable.
        If (Not (ds.Tables("Orders")) Is Nothing) Then
            ' The typed table is added empty, carrying only table-level settings. It must be
            ' in Tables before Merge, so that Merge fills this instance by name instead of
            ' creating a plain table called Orders, which InitVars could not cast.
            Tables.Add(New OrdersDataTable(ds.Tables("Orders")))
        End If
        ' Data-set-level settings come from the XML and replace those that InitClass would
        ' have set.
        DataSetName = ds.DataSetName
        Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Locale = ds.Locale
        CaseSensitive = ds.CaseSensitive
        EnforceConstraints = ds.EnforceConstraints
        ' With preserveChanges False and MissingSchemaAction.Add, columns missing from the
        ' empty typed table are added from the read schema, and then the rows are copied in.
        Merge(ds, False, System.Data.MissingSchemaAction.Add)
        ' Rebinds tableOrders and the table's column fields to the objects now in Tables;
        ' without this they would still refer to objects that Reset removed.
        InitVars()
    End Sub

    ''' <summary>
    ''' Deserialization constructor. The schema travels as an XML string under the key
    ''' XmlSchema, and GetSerializationData restores the data afterwards.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        Dim s As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' When the schema string is present, the same steps as ReadXmlSerializable apply, but
        ' only the schema is read, so the Orders table gets columns and no rows. When it is
        ' absent, the schema is built in code.
        If s IsNot Nothing Then
            Dim ds As New DataSet
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(s)))
            If (Not ds.Tables("Orders") Is Nothing) Then
                Tables.Add(New OrdersDataTable(ds.Tables("Orders")))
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
        ' Runs last because the rows it restores need the tables and columns created above.
        GetSerializationData(info, context)
    End Sub

    ''' <summary>
    ''' Defines the schema in code. Call it only once per instance: a second Tables.Add of
    ''' Orders, or a repeated ExtendedProperties key, would throw.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "CustomerSaleSummaryDataSet"
        Me.Namespace = "http://www.tempuri.org/CustomerSaleSummary"

        ' The Friend parameterless constructor names this table Orders, the name that InitVars
        ' and both XML paths look up.
        Me.tableOrders = New OrdersDataTable
        Tables.Add(tableOrders)

        ' These entries are plain string metadata stored with the set; nothing in this class
        ' reads them back.
        Me.ExtendedProperties.Add("DataAdapterName", "CustomerSaleSummaryDataAdapter")
        Me.ExtendedProperties.Add("Deklarit.PermissionBaseId", "2054")
        Me.ExtendedProperties.Add("DataSetName", "CustomerSaleSummaryDataSet")
        Me.ExtendedProperties.Add("DataAdapterInterfaceName", "ICustomerSaleSummaryDataAdapter")
        Me.ExtendedProperties.Add("ObjectName", "CustomerSaleSummary")
        Me.ExtendedProperties.Add("ObjectDescription", "CustomerSaleSummary")
        Me.ExtendedProperties.Add("ObjectType", "DataProvider")
        Me.ExtendedProperties.Add("ObjectPath", "\DataProviders")
        Me.ExtendedProperties.Add("NameSpace", "SMS")
        Me.ExtendedProperties.Add("DataChangeFrequency", "PrettyOften")
        Me.ExtendedProperties.Add("CachePriority", "Medium")
        Me.ExtendedProperties.Add("DefaultBusinessComponent", "Orders")
    End Sub

    ''' <summary>
    ''' Base Clone copies the schema but not the rows into a new instance. InitVars then reads
    ''' the Orders table from the copy's own Tables collection, so the copy's cached field
    ''' matches what the copy holds.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As CustomerSaleSummaryDataSet = CType(MyBase.Clone, CustomerSaleSummaryDataSet)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' The lookup is by name. CType yields Nothing when there is no Orders table, and throws
    ''' InvalidCastException if a table named Orders exists but is a plain DataTable.
    ''' </summary>
    Friend Overloads Sub InitVars()
        tableOrders = CType(Tables("Orders"), OrdersDataTable)
        If Not tableOrders Is Nothing Then
            tableOrders.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Returning False here and below keeps designer serialization from writing Tables and
    ''' Relations; the Orders property is covered by its own ShouldSerializeOrders.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Found through the component-model naming convention ShouldSerialize plus a property
    ''' name; returning False keeps the designer from persisting the Orders property.
    ''' </summary>
    Private Function ShouldSerializeOrders() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returns the cached field rather than doing a fresh lookup, so it reflects the last run
    ''' of InitClass or InitVars.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Orders() As OrdersDataTable
        Get
            Return Me.tableOrders
        End Get
    End Property
    ''' <summary>
    ''' Typed table for the order summary rows. InitClass binds its column fields when the
    ''' schema is built in code, and InitVars binds them when the schema is loaded from XML or a
    ''' serialization stream. NewRowFromBuilder makes every row an OrdersRow.
    ''' </summary>
    <Serializable()> _
    Public Class OrdersDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Column references used by the accessors here and by OrdersRow. They are Nothing
        ''' until InitClass or InitVars runs, and stay Nothing for any column the loaded schema
        ''' lacks.
        ''' </summary>
        Private columnOrderID As DataColumn
        Private columnOrderNo As DataColumn
        Private columnCompanyName As DataColumn
        Private columnOrderedDate As DataColumn
        Private columnOrderTotalWeight As DataColumn
        Private columnOrderTotalCost As DataColumn

        ''' <summary>
        ''' Orders is the table name that the data set's lookups expect.
        ''' </summary>
        Friend Sub New()
            MyBase.New("Orders")
            InitClass()
        End Sub

        ''' <summary>
        ''' The base constructor restores columns and rows from the stream, and InitVars then
        ''' binds the fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            InitVars()
        End Sub

        ''' <summary>
        ''' Copies table-level settings only; columns and rows arrive later through the data
        ''' set's Merge. The source table must belong to a DataSet, because table.DataSet is
        ''' read directly.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' CaseSensitive, Locale and Namespace are set only when they differ from the
            ' source data set's values; otherwise the new table takes them from the data set
            ' it joins.
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name. For example, en-US against fr-FR copies
            ' the table's own locale, while equal names leave it unset.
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
        ''' Counts every row in Rows, including rows marked Deleted whose deletion has not yet
        ''' been accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public ReadOnly Property OrderIDColumn() As DataColumn
            Get
                Return Me.columnOrderID
            End Get
        End Property

        Public ReadOnly Property OrderNoColumn() As DataColumn
            Get
                Return Me.columnOrderNo
            End Get
        End Property

        Public ReadOnly Property CompanyNameColumn() As DataColumn
            Get
                Return Me.columnCompanyName
            End Get
        End Property

        Public ReadOnly Property OrderedDateColumn() As DataColumn
            Get
                Return Me.columnOrderedDate
            End Get
        End Property

        Public ReadOnly Property OrderTotalWeightColumn() As DataColumn
            Get
                Return Me.columnOrderTotalWeight
            End Get
        End Property

        Public ReadOnly Property OrderTotalCostColumn() As DataColumn
            Get
                Return Me.columnOrderTotalCost
            End Get
        End Property

        ''' <summary>
        ''' Indexes the Rows collection by position, so an index outside 0 to Count minus 1
        ''' throws. The cast holds because NewRowFromBuilder creates only OrdersRow instances.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As OrdersRow
            Get
                Return CType(Me.Rows(index), OrdersRow)
            End Get
        End Property

        ''' <summary>
        ''' Typed counterparts of the base row events. The overrides below raise them after the
        ''' base handlers have run.
        ''' </summary>
        Public Event OrdersRowChanged As OrdersRowChangeEventHandler

        Public Event OrdersRowChanging As OrdersRowChangeEventHandler

        Public Event OrdersRowDeleted As OrdersRowChangeEventHandler

        Public Event OrdersRowDeleting As OrdersRowChangeEventHandler

        ''' <summary>
        ''' The row must come from NewOrdersRow on this table and must not already be added;
        ''' Rows.Add rejects a row from another table or one already in the collection.
        ''' </summary>
        Public Overloads Sub AddOrdersRow(ByVal row As OrdersRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one step. The ItemArray order must match the column
        ''' order InitClass creates: for AddOrdersRow(7, "SO-7", ...), 7 goes to OrderID and
        ''' "SO-7" to OrderNo. MaxLength rejects an orderNo over 24 characters or a companyName
        ''' over 50.
        ''' </summary>
        Public Overloads Function AddOrdersRow(ByVal orderID As Integer, ByVal orderNo As String, ByVal companyName As String, ByVal orderedDate As Date, ByVal orderTotalWeight As Decimal, ByVal orderTotalCost As Decimal) As OrdersRow
            Dim rowOrdersRow As OrdersRow = CType(Me.NewRow, OrdersRow)
            rowOrdersRow.ItemArray = New Object() {orderID, orderNo, companyName, orderedDate, orderTotalWeight, orderTotalCost}
            Me.Rows.Add(rowOrdersRow)
            Return rowOrdersRow
        End Function

        ''' <summary>
        ''' Returns the base Rows enumerator, so For Each over the table yields DataRow
        ''' instances typed as Object that need a cast to OrdersRow.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Base Clone copies the structure but not the rows, and InitVars then binds the copy's
        ''' column fields to its own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As OrdersDataTable = CType(MyBase.Clone, OrdersDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Binds the fields by column name. A name missing from Columns leaves that field
        ''' Nothing, and the OrdersRow accessors for that column would then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnOrderID = Columns("OrderID")
            Me.columnOrderNo = Columns("OrderNo")
            Me.columnCompanyName = Columns("CompanyName")
            Me.columnOrderedDate = Columns("OrderedDate")
            Me.columnOrderTotalWeight = Columns("OrderTotalWeight")
            Me.columnOrderTotalCost = Columns("OrderTotalCost")
        End Sub

        ''' <summary>
        ''' This method is Public but adds columns unconditionally, so a second call on the same
        ''' table throws because the column names are already taken.
        ''' </summary>
        Public Sub InitClass()
            ' OrderID is Int32 with a DBNull default, so a new row has no ID until one is set.
            ' The AutoNumber, ReadOnly and AllowDBNulls entries below are string metadata
            ' only. AutoIncrement, ReadOnly and AllowDBNull on the DataColumn keep their
            ' defaults, so IDs are not generated and the column accepts writes and nulls.
            Me.columnOrderID = New DataColumn("OrderID", GetType(System.Int32), "", System.Data.MappingType.Element)
            Me.columnOrderID.Caption = "Order ID"
            Me.columnOrderID.DefaultValue = System.Convert.DBNull
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderID.ExtendedProperties.Add("AutoNumber", "true")
            Me.columnOrderID.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderID.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderID.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderID.ExtendedProperties.Add("Description", "Order ID")
            Me.columnOrderID.ExtendedProperties.Add("Length", "5")
            Me.columnOrderID.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderID.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderID.ExtendedProperties.Add("DomainType", "AutoIDType")
            Me.columnOrderID.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderID.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderID.ExtendedProperties.Add("Deklarit.InternalName", "OrderID")
            Columns.Add(Me.columnOrderID)

            Me.columnOrderNo = New DataColumn("OrderNo", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnOrderNo.Caption = "Order No"
            ' MaxLength 24 makes the column reject longer strings with an exception; the
            ' Length entry below records the same limit as metadata only.
            Me.columnOrderNo.MaxLength = 24
            Me.columnOrderNo.DefaultValue = System.Convert.DBNull
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderNo.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderNo.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderNo.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnOrderNo.ExtendedProperties.Add("Description", "Order No")
            Me.columnOrderNo.ExtendedProperties.Add("Length", "24")
            Me.columnOrderNo.ExtendedProperties.Add("Decimals", "0")
            Me.columnOrderNo.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderNo.ExtendedProperties.Add("DomainType", "OrderNoType")
            Me.columnOrderNo.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderNo.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderNo.ExtendedProperties.Add("Deklarit.InternalName", "OrderNo")
            Columns.Add(Me.columnOrderNo)

            Me.columnCompanyName = New DataColumn("CompanyName", GetType(System.String), "", System.Data.MappingType.Element)
            Me.columnCompanyName.Caption = "Company Name"
            ' MaxLength caps company names at 50 characters.
            Me.columnCompanyName.MaxLength = 50
            Me.columnCompanyName.DefaultValue = System.Convert.DBNull
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnCompanyName.ExtendedProperties.Add("IsKey", "false")
            Me.columnCompanyName.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnCompanyName.ExtendedProperties.Add("DeklaritType", "svchar")
            Me.columnCompanyName.ExtendedProperties.Add("Description", "Company Name")
            Me.columnCompanyName.ExtendedProperties.Add("Length", "50")
            Me.columnCompanyName.ExtendedProperties.Add("Decimals", "0")
            Me.columnCompanyName.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnCompanyName.ExtendedProperties.Add("IsInReader", "true")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnCompanyName.ExtendedProperties.Add("Deklarit.InternalName", "CompanyName")
            Columns.Add(Me.columnCompanyName)

            ' Dates are stored as DateTime with a DBNull default.
            Me.columnOrderedDate = New DataColumn("OrderedDate", GetType(System.DateTime), "", System.Data.MappingType.Element)
            Me.columnOrderedDate.Caption = "Ordered Date"
            Me.columnOrderedDate.DefaultValue = System.Convert.DBNull
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderedDate.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("DeklaritType", "dtime")
            Me.columnOrderedDate.ExtendedProperties.Add("Description", "Ordered Date")
            Me.columnOrderedDate.ExtendedProperties.Add("Length", "7")
            Me.columnOrderedDate.ExtendedProperties.Add("Decimals", "5")
            Me.columnOrderedDate.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("DomainType", "DateType")
            Me.columnOrderedDate.ExtendedProperties.Add("AllowDBNulls", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("IsInReader", "true")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderedDate.ExtendedProperties.Add("Deklarit.InternalName", "OrderedDate")
            Columns.Add(Me.columnOrderedDate)

            ' Weight is held as Decimal, so 12.75 keeps both decimal places. The Length and
            ' Decimals entries are metadata and neither round nor limit the stored value.
            Me.columnOrderTotalWeight = New DataColumn("OrderTotalWeight", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderTotalWeight.Caption = "Order Total Weight"
            Me.columnOrderTotalWeight.DefaultValue = System.Convert.DBNull
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Description", "Order Total Weight")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("DomainType", "WeightType")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalWeight.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalWeight")
            Columns.Add(Me.columnOrderTotalWeight)

            ' Cost uses the same Decimal storage and DBNull default as weight.
            Me.columnOrderTotalCost = New DataColumn("OrderTotalCost", GetType(System.Decimal), "", System.Data.MappingType.Element)
            Me.columnOrderTotalCost.Caption = "Order Total Cost"
            Me.columnOrderTotalCost.DefaultValue = System.Convert.DBNull
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsDescription", "false")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnForm", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnWorkWith", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsVisibleOnProvider", "True")
            Me.columnOrderTotalCost.ExtendedProperties.Add("IsKey", "false")
            Me.columnOrderTotalCost.ExtendedProperties.Add("ReadOnly", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("DeklaritType", "int")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Description", "Order Total Cost")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Length", "5")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Decimals", "2")
            Me.columnOrderTotalCost.ExtendedProperties.Add("IsDomainAttribute", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("DomainType", "PriceType")
            Me.columnOrderTotalCost.ExtendedProperties.Add("AllowDBNulls", "true")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.Casing", "default")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.IsPassword", "false")
            Me.columnOrderTotalCost.ExtendedProperties.Add("Deklarit.InternalName", "OrderTotalCost")
            Columns.Add(Me.columnOrderTotalCost)

            Me.ExtendedProperties.Add("ParentLvl", "")
            Me.ExtendedProperties.Add("Description", "Orders")
        End Sub

        ''' <summary>
        ''' Returns a detached row with every column DBNull; the row joins the table only
        ''' through AddOrdersRow.
        ''' </summary>
        Public Function NewOrdersRow() As OrdersRow
            Return CType(Me.NewRow, OrdersRow)
        End Function

        ''' <summary>
        ''' The base class calls this whenever it makes a row, so every row in this table is an
        ''' OrdersRow and the casts elsewhere hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New OrdersRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type it builds, matching NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(OrdersRow)
        End Function

        ''' <summary>
        ''' The base handler runs first, so handlers of the generic RowChanged event run before
        ''' OrdersRowChanged; both receive the same row and action.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent OrdersRowChanged(Me, New OrdersRowChangeEvent(CType(e.Row, OrdersRow), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the change is applied. An exception thrown by a handler of either event
        ''' propagates out of the call that made the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent OrdersRowChanging(Me, New OrdersRowChangeEvent(CType(e.Row, OrdersRow), e.Action))
        End Sub

        ''' <summary>
        ''' After deletion the row is in the Deleted state, so reading its current values
        ''' through the typed properties throws.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent OrdersRowDeleted(Me, New OrdersRowChangeEvent(CType(e.Row, OrdersRow), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent OrdersRowDeleting(Me, New OrdersRowChangeEvent(CType(e.Row, OrdersRow), e.Action))
        End Sub

        ''' <summary>
        ''' Removes the row outright instead of marking it Deleted, so no deletion remains to be
        ''' tracked or reverted.
        ''' </summary>
        Public Sub RemoveOrdersRow(ByVal row As OrdersRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    ''' <summary>
    ''' Typed row. Every accessor goes through the column references held by the owning table,
    ''' so that table's InitClass or InitVars must have run first.
    ''' </summary>
    Public Class OrdersRow
        Inherits DataRow

        ''' <summary>
        ''' The owning table, fixed at construction from the builder.
        ''' </summary>
        Private tableOrders As OrdersDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableOrders = CType(Me.Table, OrdersDataTable)
        End Sub

        ''' <summary>
        ''' Reading a DBNull value makes CType throw InvalidCastException, which is rethrown as
        ''' StrongTypingException, so call IsOrderIDNull first. A new row from NewOrdersRow
        ''' fails here until OrderID is set.
        ''' </summary>
        Public Property OrderID() As Integer
            Get
                Try
                    Return CType(Me(Me.tableOrders.OrderIDColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderID because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableOrders.OrderIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True for DBNull, which includes a column never set, because the default is
        ''' DBNull.
        ''' </summary>
        Public Function IsOrderIDNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderIDColumn)
        End Function

        ''' <summary>
        ''' Writes DBNull; the column accepts it because AllowDBNull stays at its default.
        ''' </summary>
        Public Sub SetOrderIDNull()
            Me(Me.tableOrders.OrderIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Follows the same null handling as OrderID. CType of DBNull to String throws
        ''' InvalidCastException, which becomes StrongTypingException, so a null OrderNo never
        ''' comes back as Nothing.
        ''' </summary>
        Public Property OrderNo() As String
            Get
                Try
                    Return CType(Me(Me.tableOrders.OrderNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderNo because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' A value longer than 24 characters fails the MaxLength check.
                Me(Me.tableOrders.OrderNoColumn) = value
            End Set
        End Property

        Public Function IsOrderNoNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderNoColumn)
        End Function

        Public Sub SetOrderNoNull()
            Me(Me.tableOrders.OrderNoColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CompanyName follows the same pattern, so check IsCompanyNameNull before reading.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Try
                    Return CType(Me(Me.tableOrders.CompanyNameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value CompanyName because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableOrders.CompanyNameColumn) = value
            End Set
        End Property

        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableOrders.CompanyNameColumn)
        End Function

        Public Sub SetCompanyNameNull()
            Me(Me.tableOrders.CompanyNameColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Date is a value type, so a null cell can only be reported through the exception or
        ''' through IsOrderedDateNull.
        ''' </summary>
        Public Property OrderedDate() As Date
            Get
                Try
                    Return CType(Me(Me.tableOrders.OrderedDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderedDate because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableOrders.OrderedDateColumn) = value
            End Set
        End Property

        Public Function IsOrderedDateNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderedDateColumn)
        End Function

        Public Sub SetOrderedDateNull()
            Me(Me.tableOrders.OrderedDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' DBNull here means no weight was set, which is distinct from zero, a stored value.
        ''' </summary>
        Public Property OrderTotalWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrders.OrderTotalWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTotalWeight because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrders.OrderTotalWeightColumn) = value
            End Set
        End Property

        Public Function IsOrderTotalWeightNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalWeightColumn)
        End Function

        Public Sub SetOrderTotalWeightNull()
            Me(Me.tableOrders.OrderTotalWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same pattern as weight: IsOrderTotalCostNull separates a missing cost from a cost of
        ''' 0.
        ''' </summary>
        Public Property OrderTotalCost() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableOrders.OrderTotalCostColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value OrderTotalCost because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableOrders.OrderTotalCostColumn) = value
            End Set
        End Property

        Public Function IsOrderTotalCostNull() As Boolean
            Return Me.IsNull(Me.tableOrders.OrderTotalCostColumn)
        End Function

        Public Sub SetOrderTotalCostNull()
            Me(Me.tableOrders.OrderTotalCostColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event data for the typed row events; both values are fixed at construction.
    ''' </summary>
    Public Class OrdersRowChangeEvent
        Inherits EventArgs

        Private eventRow As OrdersRow
        ''' <summary>
        ''' The DataRowAction passed by the base event, such as Add, Change or Delete.
        ''' </summary>
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As OrdersRow, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As OrdersRow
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
    ''' Signature shared by the four typed row events; sender is the OrdersDataTable that raises
    ''' it.
    ''' </summary>
    Public Delegate Sub OrdersRowChangeEventHandler(ByVal sender As Object, ByVal e As OrdersRowChangeEvent)

End Class
