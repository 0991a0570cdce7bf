' Loads product records from SQL Server into the Product table of a ProductDataDataSet, each
' joined with its type, packaging, company type, location, area, specie and group descriptions; it
' only reads, and Update throws. Callers set Filter and Order first. Fill or FillPage then calls
' Initialize to reset the per-row buffers and pick up a thread-slot transaction. Next,
' executePrivate builds one SELECT from filterString, filterStringCond and orderString and copies
' each reader row through the m_ fields into a new table row, after which Cleanup disposes the
' data store. GetRecordCount runs a COUNT over the same joins and filter.
Option Strict Off
Option Explicit On


Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports System.Resources

''' <summary>
''' Fills share the instance's row buffers, reader fields and rowProduct, so two fills running on
''' one instance at the same time would overwrite each other's values; inheriting MarshalByRefObject
''' lets remote callers work through a proxy.
''' </summary>
Public Class ProductDataDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, IProductDataDataAdapter

    ' Private State
    Private ProductDataSet As ProductDataDataSet
    ''' <summary>
    ''' Set through Transaction or taken by Initialize from the thread slot; when present,
    ''' executePrivate reads over that transaction's connection instead of a connection of its own.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Raw text given to Filter; filterString and filterStringCond are both derived from it in the
    ''' Filter setter, so they change only through that setter.
    ''' </summary>
    Private filterCondition As String
    Private filterString As String
    ''' <summary>
    ''' Filter form spliced directly before the NOT IN test of the paging query, so it has to fit in
    ''' front of another condition there.
    ''' </summary>
    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY clause built from orderArray; rebuilt at every Fill and FillPage, so changes to
    ''' Order take effect at the next fill.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    ''' <summary>
    ''' Stays Nothing until GetFillParameters first runs, then holds an empty array.
    ''' </summary>
    Private fillDataParameters() As SqlParameter
    ''' <summary>
    ''' Row being filled; replaced by a new row for every reader record in executePrivate.
    ''' </summary>
    Private rowProduct As ProductDataDataSet.ProductRow
    Private m_CompanyTypeID As Int16
    Private m_SpecieCode As Int16
    ''' <summary>
    ''' Result of the last GetInternalRecordCount; Initialize resets it to 0.
    ''' </summary>
    Private m_RecordCount As Int32
    Private m_ProductTypeID As Int32
    Private m_ProductPackagingID As Int32
    Private m_ProductLocationID As Int32
    Private m_ProductAreaID As Int32
    Private m_ProductGroupID As Int32
    Private m_ProductEANBarcode As Int64
    Private m_ProductPrice As Decimal
    Private m_ProductWeight As Decimal
    ''' <summary>
    ''' SQL text of the last row query built by executePrivate.
    ''' </summary>
    Private scmdbuf As String

    ''' <summary>
    ''' Each IsNull flag pairs with the m_ field of the same name and is passed into the matching
    ''' Db.Get call; when it is True, executePrivate writes DBNull.Value to the row instead of the
    ''' buffer value.
    ''' </summary>
    Private m__ProductPLUCodeIsNull As Boolean
    Private m__ProductEANBarcodeIsNull As Boolean
    Private m__ProductAccountingCodeIsNull As Boolean
    Private m__ProductDescriptionIsNull As Boolean
    Private m__CompanyTypeDescIsNull As Boolean
    Private m__ProductTypeIsNull As Boolean
    Private m__ProductTypeOrderIsNull As Boolean
    Private m__ProductPackagingIsNull As Boolean
    Private m__ProductLocationDescriptionIsNull As Boolean
    Private m__ProductAreaDescriptionIsNull As Boolean
    Private m__ProductGroupDescriptionIsNull As Boolean
    Private m__SpecieDescriptionIsNull As Boolean
    Private m__ProductCustomText1IsNull As Boolean
    Private m__ProductCustomText2IsNull As Boolean
    Private m__ProductCustomText3IsNull As Boolean
    Private m__ProductCustomText4IsNull As Boolean
    Private m__ProductCustomText5IsNull As Boolean
    Private m__ProductPriceIsNull As Boolean
    Private m__ProductTaxIsNull As Boolean
    Private m_ProductTax As Boolean
    Private m__ProductWeightBasedIsNull As Boolean
    Private m_ProductWeightBased As Boolean
    Private m__ProductWeightIsNull As Boolean
    Private m__ProductInactiveIsNull As Boolean
    Private m_ProductInactive As Boolean
    Private m__ProductTypeIDIsNull As Boolean
    Private m__ProductPackagingIDIsNull As Boolean
    Private m__CompanyTypeIDIsNull As Boolean
    Private m__ProductLocationIDIsNull As Boolean
    Private m__ProductAreaIDIsNull As Boolean
    Private m__SpecieCodeIsNull As Boolean
    Private m__ProductGroupIDIsNull As Boolean
    Private m_ProductPLUCode As String
    Private m_ProductAccountingCode As String
    Private m_ProductDescription As String
    Private m_CompanyTypeDesc As String
    Private m_ProductType As String
    Private m_ProductTypeOrder As String
    Private m_ProductPackaging As String
    Private m_ProductLocationDescription As String
    Private m_ProductAreaDescription As String
    Private m_ProductGroupDescription As String
    Private m_SpecieDescription As String
    Private m_ProductCustomText1 As String
    Private m_ProductCustomText2 As String
    Private m_ProductCustomText3 As String
    Private m_ProductCustomText4 As String
    Private m_ProductCustomText5 As String

    ''' <summary>
    ''' One data store per adapter, built at construction with the configured connection string;
    ''' both queries get their connections from it and Cleanup disposes it.
    ''' </summary>
    Private dsDefault As New DataStore(New SqlServerHandler, Configuration.ConnectionString)
    Private resourceManager As ResourceManager

    ' Database Views
    Private connProductSelect1 As ReadOnlyConnection
    ''' <summary>
    ''' Connection, command and reader for the COUNT query in GetInternalRecordCount; the Select2
    ''' trio below serves the row query in executePrivate.
    ''' </summary>
    Private cmProductSelect1 As ReadOnlyCommand
    Private ProductSelect1 As IDataReader
    Private connProductSelect2 As ReadOnlyConnection
    Private cmProductSelect2 As ReadOnlyCommand
    Private ProductSelect2 As IDataReader

    ''' <summary>
    ''' Starts with an empty Order, so orderString is "" and rows come back in whatever order the
    ''' server returns until Order is filled.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init_order_Product()
        orderString = GetOrderString(Order)
    End Sub

    ''' <summary>
    ''' Set before Fill to read inside an existing transaction; if left Nothing, Initialize looks in
    ''' the thread's "_Deklarit_Transaction" data slot.
    ''' </summary>
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' The list object itself is returned, so callers can Add OrderAttribute items to it directly
    ''' and the change shows at the next fill.
    ''' </summary>
    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' The first item is preceded by " ORDER BY ", later ones by ", ", and descending items get "
    ''' DESC". Example: ProductPrice descending then ProductDescription ascending gives " ORDER BY
    ''' T1.[ProductPrice] DESC,  T1.[ProductDescription]", and an empty list gives "". Every item
    ''' must be an OrderAttribute, or the For Each conversion fails.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim oa As OrderAttribute
        Dim orderString As String = ""
        Dim initialOrderString As String = ""

        If ListOrder.Count > 0 Then
            initialOrderString = " ORDER BY "
        End If

        For Each oa In ListOrder
            If oa.OrderAttributeAscending Then
                orderString = orderString & initialOrderString & " " & oa.OrderAttributeString
            Else
                orderString = orderString & initialOrderString & " " & oa.OrderAttributeString & " DESC"
            End If
            ' Only the first item gets ORDER BY; every later item is joined with a comma.
            initialOrderString = ", "
        Next
        Return orderString
    End Function

    ''' <summary>
    ''' Fixed at Passthrough; the setter discards any value.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at Ignore; the setter discards any value.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' A new, empty collection on each call, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            Return New Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Returns the data set's current tables as an array without reading any schema from the
    ''' database; schemaType is not used. With no tables the upper bound is -1, which gives an empty
    ''' array.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim dataTables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(dataTables, 0)
        Return dataTables
    End Function

    ''' <summary>
    ''' The adapter only reads; writing back through it always throws.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function

    ''' <summary>
    ''' Lazily creates a zero-length array, so callers get an empty array rather than Nothing.
    ''' </summary>
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            ReDim fillDataParameters(-1)
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' A typed ProductDataDataSet is filled directly. Any other DataSet gets a fresh typed set that
    ''' is filled and then merged into the caller's set; the count returned is the rows loaded into
    ''' the fresh set, not what the merge changed.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IProductDataDataAdapter.Fill
        If TypeOf dataSet Is ProductDataDataSet Then Me.ProductDataSet = CType(dataSet, ProductDataDataSet) Else Me.ProductDataSet = Nothing
        If Not (Me.ProductDataSet Is Nothing) Then
            Return Fill(Me.ProductDataSet)
        Else
            Me.ProductDataSet = New ProductDataDataSet()
            Dim rowsLoaded As Integer = Fill(Me.ProductDataSet)
            dataSet.Merge(Me.ProductDataSet)

            Return rowsLoaded
        End If
    End Function

    ''' <summary>
    ''' Same dispatch as Fill, but it returns 0 in both branches, so the result says nothing about
    ''' rows loaded.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If TypeOf dataSet Is ProductDataDataSet Then Me.ProductDataSet = CType(dataSet, ProductDataDataSet) Else Me.ProductDataSet = Nothing
        If Not (Me.ProductDataSet Is Nothing) Then
            Return FillPage(Me.ProductDataSet, startRow, maxRows)

        Else
            Me.ProductDataSet = New ProductDataDataSet()
            FillPage(Me.ProductDataSet, startRow, maxRows)
            dataSet.Merge(Me.ProductDataSet)

            Return 0
        End If
    End Function

    ''' <summary>
    ''' Initialize must run before executePrivate so that buffers, IsNull flags and the transaction
    ''' are set, and orderString is rebuilt from the current Order. The result is the growth of the
    ''' Product table, so rows already present are kept and not counted.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As ProductDataDataSet) As Integer
        Me.ProductDataSet = dataSet
        rowProduct = Me.ProductDataSet.Product.NewProductRow
        Initialize()
        orderString = GetOrderString(Order)
        Dim rowsBefore As Integer = dataSet.Product.Rows.Count
        Try
            executePrivate(0, -1)
        Finally
            Cleanup()
        End Try

        Return dataSet.Product.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' startRow is the number of leading rows to skip and maxRows the page size, both applied in
    ''' executePrivate; the result is always 0.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As ProductDataDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        Me.ProductDataSet = dataSet
        rowProduct = Me.ProductDataSet.Product.NewProductRow
        Initialize()
        orderString = GetOrderString(Order)
        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function GetRecordCount() As Integer Implements IProductDataDataAdapter.GetRecordCount
        Return GetInternalRecordCount()
    End Function

    ''' <summary>
    ''' Counts the rows matching the current filter with the same joins as the row query, so it
    ''' matches what an unpaged Fill would load. It always opens its own connection, ignoring
    ''' Transaction, and does not call Initialize. A DBNull count is taken as 0.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer
        connProductSelect1 = dsDefault.GetReadOnlyConnection()
        cmProductSelect1 = connProductSelect1.GetCommand("SELECT COUNT(*) FROM ((((((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductLocation] T5 ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [Specie] T7 ON T7.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [ProductGroup] T8 ON T8.[ProductGroupID] = T1.[ProductGroupID]) " & filterString, False)
        cmProductSelect1.ErrorMask = ErrorMask.RecordValid
        ProductSelect1 = Nothing
        Try
        ProductSelect1 = cmProductSelect1.FetchData()
        ' Reads the single COUNT value from the first column of the reader.
        If ProductSelect1.IsDBNull(0) Then
            m_RecordCount = 0
        Else
            m_RecordCount = ProductSelect1.GetInt32(0)
        End If
        Finally
        ' The reader is still Nothing if FetchData threw, hence the check; the connection is
        ' handed back either way.
        If Not ProductSelect1 Is Nothing Then ProductSelect1.Close()
        dsDefault.CloseConnection(connProductSelect1)
        End Try
        Return m_RecordCount
    End Function

    ''' <summary>
    ''' Builds one of three query shapes. With maxRows below 0 (Fill passes -1), every matching row
    ''' is read. With startRow 0, TOP maxRows is added. Otherwise a page is picked by ProductID: the
    ''' first maxRows IDs that are not among the first startRow IDs, both taken in orderString
    ''' order. For example, startRow 20 and maxRows 10 yield the 21st through 30th matching
    ''' products.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        Dim readRows As Integer
        If Not (daCurrentTransaction Is Nothing) Then
            ' Reuses the caller's transaction connection so that the read runs inside that
            ' transaction.
            connProductSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connProductSelect2 = dsDefault.GetReadOnlyConnection()
        End If
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' INNER JOINs drop products with no matching ProductType or ProductPackaging row,
                ' while the LEFT JOINs keep products and return nulls for missing descriptions.
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T4.[CompanyTypeDesc], T2.[ProductType], T1.[ProductTypeOrder], T3.[ProductPackaging], T5.[ProductLocationDescription], T6.[ProductAreaDescription], T8.[ProductGroupDescription], T7.[SpecieDescription], T1.[ProductCustomText1], T1.[ProductCustomText2], T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductPrice], T1.[ProductTax], T1.[ProductWeightBased], T1.[ProductWeight], T1.[ProductInactive], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1.[ProductLocationID], T1.[ProductAreaID], T1.[SpecieCode], T1.[ProductGroupID] FROM ((((((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductLocation] T5 ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [Specie] T7 ON T7.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [ProductGroup] T8 ON T8.[ProductGroupID] = T1.[ProductGroupID])" & filterString & " " & orderString & ""
            Else
                ' Outer query keeps the rows whose ID is in the page subquery. The inner TOP
                ' startRow subquery lists the IDs to skip, and the middle TOP maxRows subquery
                ' takes the next IDs, all under the same filter and order.
                scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T4.[CompanyTypeDesc], T2.[ProductType], T1.[ProductTypeOrder], T3.[ProductPackaging], T5.[ProductLocationDescription], T6.[ProductAreaDescription], T8.[ProductGroupDescription], T7.[SpecieDescription], T1.[ProductCustomText1], T1.[ProductCustomText2], T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductPrice], T1.[ProductTax], T1.[ProductWeightBased], T1.[ProductWeight], T1.[ProductInactive], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1.[ProductLocationID], T1.[ProductAreaID], T1.[SpecieCode], T1.[ProductGroupID] FROM ((((((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductLocation] T5 ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [Specie] T7 ON T7.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [ProductGroup] T8 ON T8.[ProductGroupID] = T1.[ProductGroupID]) WHERE T1.[ProductID] IN ( SELECT TOP " & maxRows.ToString()
                scmdbuf = scmdbuf & " T1.[ProductID]  FROM ((((((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductLocation] T5 ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [Specie] T7 ON T7.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [ProductGroup] T8 ON T8.[ProductGroupID] = T1.[ProductGroupID]) WHERE " & filterStringCond & " T1.[ProductID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[ProductID]  FROM ((((((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductLocation] T5 ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [Specie] T7 ON T7.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [ProductGroup] T8 ON T8.[ProductGroupID] = T1.[ProductGroupID])" & filterString & " " & orderString & ")" & orderString & ")" & orderString & ""
            End If
        Else
            ' Unlimited case: filter and order only, no TOP.
            scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T4.[CompanyTypeDesc], T2.[ProductType], T1.[ProductTypeOrder], T3.[ProductPackaging], T5.[ProductLocationDescription], T6.[ProductAreaDescription], T8.[ProductGroupDescription], T7.[SpecieDescription], T1.[ProductCustomText1], T1.[ProductCustomText2], T1.[ProductCustomText3], T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductPrice], T1.[ProductTax], T1.[ProductWeightBased], T1.[ProductWeight], T1.[ProductInactive], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1.[ProductLocationID], T1.[ProductAreaID], T1.[SpecieCode], T1.[ProductGroupID] FROM ((((((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductLocation] T5 ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [Specie] T7 ON T7.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [ProductGroup] T8 ON T8.[ProductGroupID] = T1.[ProductGroupID])" & filterString & " " & orderString & " "
        End If

        cmProductSelect2 = connProductSelect2.GetCommand(scmdbuf, False)
        cmProductSelect2.ErrorMask = ErrorMask.RecordValid
        ' The loop tests HasMoreRows before using the reader and advances with Read at the end of
        ' each pass.
        ProductSelect2 = cmProductSelect2.FetchData()
        readRows = 0
        ' Stops when rows run out or readRows reaches maxRows. With maxRows -1, readRows never
        ' equals it, so every row is read. With maxRows 0 the body never runs.
        While (cmProductSelect2.HasMoreRows AndAlso (readRows <> maxRows))
            ' Ordinals follow the SELECT list: 0 is ProductID, 1 through 22 are the attribute
            ' columns in Attribute order, and 23 through 29 are the key columns.
            m_ProductPLUCode = dsDefault.Db.GetString(ProductSelect2, 1, m__ProductPLUCodeIsNull)
            m_ProductEANBarcode = dsDefault.Db.GetInt64(ProductSelect2, 2, m__ProductEANBarcodeIsNull)
            m_ProductAccountingCode = dsDefault.Db.GetString(ProductSelect2, 3, m__ProductAccountingCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(ProductSelect2, 4, m__ProductDescriptionIsNull)
            m_CompanyTypeDesc = dsDefault.Db.GetString(ProductSelect2, 5, m__CompanyTypeDescIsNull)
            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductTypeIsNull)
            m_ProductTypeOrder = dsDefault.Db.GetString(ProductSelect2, 7, m__ProductTypeOrderIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 8, m__ProductPackagingIsNull)
            m_ProductLocationDescription = dsDefault.Db.GetString(ProductSelect2, 9, m__ProductLocationDescriptionIsNull)
            m_ProductAreaDescription = dsDefault.Db.GetString(ProductSelect2, 10, m__ProductAreaDescriptionIsNull)
            m_ProductGroupDescription = dsDefault.Db.GetString(ProductSelect2, 11, m__ProductGroupDescriptionIsNull)
            m_SpecieDescription = dsDefault.Db.GetString(ProductSelect2, 12, m__SpecieDescriptionIsNull)
            m_ProductCustomText1 = dsDefault.Db.GetString(ProductSelect2, 13, m__ProductCustomText1IsNull)
            m_ProductCustomText2 = dsDefault.Db.GetString(ProductSelect2, 14, m__ProductCustomText2IsNull)
            m_ProductCustomText3 = dsDefault.Db.GetString(ProductSelect2, 15, m__ProductCustomText3IsNull)
            m_ProductCustomText4 = dsDefault.Db.GetString(ProductSelect2, 16, m__ProductCustomText4IsNull)
            m_ProductCustomText5 = dsDefault.Db.GetString(ProductSelect2, 17, m__ProductCustomText5IsNull)
            m_ProductPrice = dsDefault.Db.GetDecimal(ProductSelect2, 18, m__ProductPriceIsNull)
            m_ProductTax = dsDefault.Db.GetBoolean(ProductSelect2, 19, m__ProductTaxIsNull)
            m_ProductWeightBased = dsDefault.Db.GetBoolean(ProductSelect2, 20, m__ProductWeightBasedIsNull)
            m_ProductWeight = dsDefault.Db.GetDecimal(ProductSelect2, 21, m__ProductWeightIsNull)
            m_ProductInactive = dsDefault.Db.GetBoolean(ProductSelect2, 22, m__ProductInactiveIsNull)
            m_ProductTypeID = dsDefault.Db.GetInt32(ProductSelect2, 23, m__ProductTypeIDIsNull)
            m_ProductPackagingID = dsDefault.Db.GetInt32(ProductSelect2, 24, m__ProductPackagingIDIsNull)
            m_CompanyTypeID = dsDefault.Db.GetInt16(ProductSelect2, 25, m__CompanyTypeIDIsNull)
            m_ProductLocationID = dsDefault.Db.GetInt32(ProductSelect2, 26, m__ProductLocationIDIsNull)
            m_ProductAreaID = dsDefault.Db.GetInt32(ProductSelect2, 27, m__ProductAreaIDIsNull)
            m_SpecieCode = dsDefault.Db.GetInt16(ProductSelect2, 28, m__SpecieCodeIsNull)
            m_ProductGroupID = dsDefault.Db.GetInt32(ProductSelect2, 29, m__ProductGroupIDIsNull)
            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductTypeIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 8, m__ProductPackagingIsNull)
            m_CompanyTypeDesc = dsDefault.Db.GetString(ProductSelect2, 5, m__CompanyTypeDescIsNull)
            m_ProductLocationDescription = dsDefault.Db.GetString(ProductSelect2, 9, m__ProductLocationDescriptionIsNull)
            m_ProductAreaDescription = dsDefault.Db.GetString(ProductSelect2, 10, m__ProductAreaDescriptionIsNull)
            m_SpecieDescription = dsDefault.Db.GetString(ProductSelect2, 12, m__SpecieDescriptionIsNull)
            m_ProductGroupDescription = dsDefault.Db.GetString(ProductSelect2, 11, m__ProductGroupDescriptionIsNull)

            ' A fresh row per record, so each AddProductRow receives a distinct row object.
            rowProduct = Me.ProductDataSet.Product.NewProductRow()

            ' Each IIf stores DBNull.Value when the paired flag is set; IIf evaluates both
            ' branches, which only reads fields here.
            rowProduct.Item("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, DBNull.Value, m_ProductPLUCode)
            rowProduct.Item("ProductEANBarcode") = IIf(m__ProductEANBarcodeIsNull, DBNull.Value, m_ProductEANBarcode)
            rowProduct.Item("ProductAccountingCode") = IIf(m__ProductAccountingCodeIsNull, DBNull.Value, m_ProductAccountingCode)
            rowProduct.Item("ProductDescription") = IIf(m__ProductDescriptionIsNull, DBNull.Value, m_ProductDescription)
            rowProduct.Item("CompanyTypeDesc") = IIf(m__CompanyTypeDescIsNull, DBNull.Value, m_CompanyTypeDesc)
            rowProduct.Item("ProductType") = IIf(m__ProductTypeIsNull, DBNull.Value, m_ProductType)
            rowProduct.Item("ProductTypeOrder") = IIf(m__ProductTypeOrderIsNull, DBNull.Value, m_ProductTypeOrder)
            rowProduct.Item("ProductPackaging") = IIf(m__ProductPackagingIsNull, DBNull.Value, m_ProductPackaging)
            rowProduct.Item("ProductLocationDescription") = IIf(m__ProductLocationDescriptionIsNull, DBNull.Value, m_ProductLocationDescription)
            rowProduct.Item("ProductAreaDescription") = IIf(m__ProductAreaDescriptionIsNull, DBNull.Value, m_ProductAreaDescription)
            rowProduct.Item("ProductGroupDescription") = IIf(m__ProductGroupDescriptionIsNull, DBNull.Value, m_ProductGroupDescription)
            rowProduct.Item("SpecieDescription") = IIf(m__SpecieDescriptionIsNull, DBNull.Value, m_SpecieDescription)
            rowProduct.Item("ProductCustomText1") = IIf(m__ProductCustomText1IsNull, DBNull.Value, m_ProductCustomText1)
            rowProduct.Item("ProductCustomText2") = IIf(m__ProductCustomText2IsNull, DBNull.Value, m_ProductCustomText2)
            rowProduct.Item("ProductCustomText3") = IIf(m__ProductCustomText3IsNull, DBNull.Value, m_ProductCustomText3)
            rowProduct.Item("ProductCustomText4") = IIf(m__ProductCustomText4IsNull, DBNull.Value, m_ProductCustomText4)
            rowProduct.Item("ProductCustomText5") = IIf(m__ProductCustomText5IsNull, DBNull.Value, m_ProductCustomText5)
            rowProduct.Item("ProductPrice") = IIf(m__ProductPriceIsNull, DBNull.Value, m_ProductPrice)
            rowProduct.Item("ProductTax") = IIf(m__ProductTaxIsNull, DBNull.Value, m_ProductTax)
            rowProduct.Item("ProductWeightBased") = IIf(m__ProductWeightBasedIsNull, DBNull.Value, m_ProductWeightBased)
            rowProduct.Item("ProductWeight") = IIf(m__ProductWeightIsNull, DBNull.Value, m_ProductWeight)
            rowProduct.Item("ProductInactive") = IIf(m__ProductInactiveIsNull, DBNull.Value, m_ProductInactive)
            AddRowProduct()
            readRows = readRows + 1
            ' Advances the reader, and its result feeds the loop test.
            cmProductSelect2.HasMoreRows = ProductSelect2.Read
        End While

        ProductSelect2.Close()
        dsDefault.CloseConnection(connProductSelect2)
        ' Disposes the data store here, and the calling Fill or FillPage calls Cleanup again in
        ' its Finally.
        Cleanup()
    End Sub

    ''' <summary>
    ''' Disposes the adapter's single data store; it is reached both at the end of executePrivate
    ''' and in the Finally of Fill and FillPage.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' AcceptChanges marks the new row Unchanged, so loaded rows do not appear as pending inserts
    ''' to later change tracking.
    ''' </summary>
    Private Sub AddRowProduct()
        Me.ProductDataSet.Product.AddProductRow(rowProduct)
        rowProduct.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Setting the filter rebuilds both derived forms together; the new filter applies to the next
    ''' fill or record count.
    ''' </summary>
    Public Property Filter() As String Implements IProductDataDataAdapter.Filter
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            filterString = QueryHelper.GetFilterString(filterCondition)
            filterStringCond = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    ''' <summary>
    ''' Starts a new empty list, dropping any earlier sort keys.
    ''' </summary>
    Private Sub Init_order_Product()
        Order = New System.Collections.ArrayList()
    End Sub

    ''' <summary>
    ''' Indexed by Attribute value, so its order must match the enum below item for item. Each entry
    ''' is the column as the row query qualifies it; for example, Attribute.ProductPrice (17) gives
    ''' "T1.[ProductPrice]".
    ''' </summary>
    Private Shared attributeNames() As String = New String() {"T1.[ProductPLUCode]","T1.[ProductEANBarcode]","T1.[ProductAccountingCode]","T1.[ProductDescription]","T4.[CompanyTypeDesc]","T2.[ProductType]","T1.[ProductTypeOrder]","T3.[ProductPackaging]","T5.[ProductLocationDescription]","T6.[ProductAreaDescription]","T8.[ProductGroupDescription]","T7.[SpecieDescription]","T1.[ProductCustomText1]","T1.[ProductCustomText2]","T1.[ProductCustomText3]","T1.[ProductCustomText4]","T1.[ProductCustomText5]","T1.[ProductPrice]","T1.[ProductTax]","T1.[ProductWeightBased]","T1.[ProductWeight]","T1.[ProductInactive]"}

    ''' <summary>
    ''' A value outside the enum's 0 to 21 range throws IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return attributeNames(attribute)
    End Function

    ''' <summary>
    ''' One sort key for Order; its column text is looked up once at construction, so GetOrderString
    ''' only joins the stored strings.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = ProductDataDataAdapter.attributeNames(Me.OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Defaults to ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = ProductDataDataAdapter.attributeNames(Me.OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Member order sets the index into attributeNames, so adding or moving a member needs the same
    ''' change there.
    ''' </summary>
    Public Enum Attribute
        ProductPLUCode
        ProductEANBarcode
        ProductAccountingCode
        ProductDescription
        CompanyTypeDesc
        ProductType
        ProductTypeOrder
        ProductPackaging
        ProductLocationDescription
        ProductAreaDescription
        ProductGroupDescription
        SpecieDescription
        ProductCustomText1
        ProductCustomText2
        ProductCustomText3
        ProductCustomText4
        ProductCustomText5
        ProductPrice
        ProductTax
        ProductWeightBased
        ProductWeight
        ProductInactive
    End Enum

    ''' <summary>
    ''' Clears every buffer and IsNull flag before a fill. When no Transaction was set, it takes one
    ''' from the thread's named data slot, so a fill can join work started earlier on the same
    ''' thread. A transaction picked up this way stays in Transaction for later fills on this
    ''' instance, and an empty slot leaves Transaction as Nothing.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_RecordCount = 0
        scmdbuf = ""
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductEANBarcodeIsNull = False
        m_ProductEANBarcode = 0
        m__ProductAccountingCodeIsNull = False
        m_ProductAccountingCode = ""
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__CompanyTypeDescIsNull = False
        m_CompanyTypeDesc = ""
        m__ProductTypeIsNull = False
        m_ProductType = ""
        m__ProductTypeOrderIsNull = False
        m_ProductTypeOrder = ""
        m__ProductPackagingIsNull = False
        m_ProductPackaging = ""
        m__ProductLocationDescriptionIsNull = False
        m_ProductLocationDescription = ""
        m__ProductAreaDescriptionIsNull = False
        m_ProductAreaDescription = ""
        m__ProductGroupDescriptionIsNull = False
        m_ProductGroupDescription = ""
        m__SpecieDescriptionIsNull = False
        m_SpecieDescription = ""
        m__ProductCustomText1IsNull = False
        m_ProductCustomText1 = ""
        m__ProductCustomText2IsNull = False
        m_ProductCustomText2 = ""
        m__ProductCustomText3IsNull = False
        m_ProductCustomText3 = ""
        m__ProductCustomText4IsNull = False
        m_ProductCustomText4 = ""
        m__ProductCustomText5IsNull = False
        m_ProductCustomText5 = ""
        m__ProductPriceIsNull = False
        m_ProductPrice = 0
        m__ProductTaxIsNull = False
        m_ProductTax = False
        m__ProductWeightBasedIsNull = False
        m_ProductWeightBased = False
        m__ProductWeightIsNull = False
        m_ProductWeight = 0
        m__ProductInactiveIsNull = False
        m_ProductInactive = False
        m__ProductTypeIDIsNull = False
        m_ProductTypeID = 0
        m__ProductPackagingIDIsNull = False
        m_ProductPackagingID = 0
        m__CompanyTypeIDIsNull = False
        m_CompanyTypeID = 0
        m__ProductLocationIDIsNull = False
        m_ProductLocationID = 0
        m__ProductAreaIDIsNull = False
        m_ProductAreaID = 0
        m__SpecieCodeIsNull = False
        m_SpecieCode = 0
        m__ProductGroupIDIsNull = False
        m_ProductGroupID = 0

        If Transaction Is Nothing Then
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub

End Class

''' <summary>
''' What callers reach on ProductDataDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IProductDataDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Typed data sets are filled directly; any other DataSet is filled through a merge, as the
  ''' adapter does.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  ''' <summary>
  ''' Number of rows matching the current Filter, independent of Order and paging.
  ''' </summary>
  Function GetRecordCount() As Integer
  ''' <summary>
  ''' Set before Fill or GetRecordCount, since both build their SQL from it.
  ''' </summary>
  Property Filter() As String
#End Region
End Interface
