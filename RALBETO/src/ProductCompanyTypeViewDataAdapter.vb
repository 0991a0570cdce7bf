Imports System.Text
Imports Deklarit.Data
Imports Deklarit.Utils

#Region "Adapter: ProductCompanyTypeViewDataAdapter"

'''<Summary>
'''RALBETO.ProductCompanyTypeViewDataAdapter is used to fill the RALBETO.ProductCompanyTypeViewDataSet.ProductRow
'''</Summary>
Public Class ProductCompanyTypeViewDataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, IProductCompanyTypeViewDataAdapter


    ' This field holds the current DataSet being filled
    Private ProductCompanyTypeViewSet As ProductCompanyTypeViewDataSet

    ' This field holds the current transaction
    Private daCurrentTransaction As IDbTransaction

#Region "Attributes"

    ' filterConditions holds the filter condition if the user has used the accessor Filter
    Private filterCondition As String
    ' filterString is created from filterCondition
    Private filterString As String

    Private filterStringCond As String

    ''' <summary>
    ''' SQL ORDER BY clause that GetOrderString builds from orderArray. It is rebuilt at the start
    ''' of every Fill and FillPage, so edits to Order apply on the next call.
    ''' </summary>
    Private orderString As String
    ''' <summary>
    ''' OrderAttribute entries in priority order; the first entry is the primary sort key.
    ''' </summary>
    Private orderArray As ArrayList

    ' This field holds parameters
    Private fillDataParameters() As SqlClient.SqlParameter

    ''' <summary>
    ''' The row being built in executePrivate, which AddRowProduct then adds to the Product table.
    ''' </summary>
    Private rowProduct As ProductCompanyTypeViewDataSet.ProductRow

    ''' <summary>
    ''' The m_ fields hold the column values of the reader's current row. executePrivate overwrites
    ''' them for every row, and Initialize resets them.
    ''' </summary>
    Private m_CompanyTypeID As Int16
    ''' <summary>
    ''' Result of the last count query, or zero when COUNT returned NULL.
    ''' </summary>
    Private m_RecordCount As Integer
    Private m_ProductTypeID As Integer
    Private m_ProductPackagingID As Integer
    Private m_ProductEANBarcode As Int64
    Private m_ProductPrice As Decimal
    ''' <summary>
    ''' Text of the SELECT most recently composed by executePrivate.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' Each IsNull flag is set by the matching dsDefault.Db.Get call. It decides whether the
    ''' dataset column gets DBNull instead of the m_ value.
    ''' </summary>
    Private m__ProductPLUCodeIsNull As Boolean
    Private m__ProductEANBarcodeIsNull As Boolean
    Private m__ProductDescriptionIsNull As Boolean
    Private m__CyhperTypeIsNull As Boolean
    Private m__CompanyTypeDescIsNull As Boolean
    Private m__ProductTypeIsNull As Boolean
    Private m__ProductPackagingIsNull As Boolean
    Private m__ProductPriceIsNull As Boolean
    Private m__ProductWeightBasedIsNull As Boolean
    Private m_ProductWeightBased As Boolean
    Private m__ProductInactiveIsNull As Boolean
    Private m_ProductInactive As Boolean
    Private m__ProductTypeIDIsNull As Boolean
    Private m__ProductPackagingIDIsNull As Boolean
    Private m__CompanyTypeIDIsNull As Boolean
    ''' <summary>
    ''' Search text as passed to Fill or FillPage, before trimming and padding.
    ''' </summary>
    Private m_strCompanyType As String
    ''' <summary>
    ''' LIKE parameter value derived from the search text: trailing spaces removed, then padded to
    ''' 50 characters with '%'.
    ''' </summary>
    Private m_strCompanyTypePattern As String
    Private m_ProductPLUCode As String
    Private m_ProductDescription As String
    Private m_CyhperType As String
    Private m_CompanyTypeDesc As String
    Private m_ProductType As String
    Private m_ProductPackaging As String

#End Region
    ''' <summary>
    ''' One data store per adapter, opened on Configuration.ConnectionString. Cleanup disposes it at
    ''' the end of every Fill or FillPage.
    ''' </summary>
    Private dsDefault As DataStore = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)     'Data Source String
    Private resourceManager As System.Resources.ResourceManager
    ''' <summary>
    ''' Connection, command and reader used only by GetInternalRecordCount for the COUNT query.
    ''' </summary>
    Private connProductSelect1 As ReadOnlyConnection
    Private cmProductSelect1 As ReadOnlyCommand
    Private ProductSelect1 As System.Data.IDataReader
    ''' <summary>
    ''' Connection, command and reader used by executePrivate for the row query.
    ''' </summary>
    Private connProductSelect2 As ReadOnlyConnection
    Private cmProductSelect2 As ReadOnlyCommand
    Private ProductSelect2 As System.Data.IDataReader
    ''' <summary>
    ''' SQL column expressions indexed by the Attribute enum value, so the two must stay in the same
    ''' order. For example, Attribute.ProductPrice is 7 and maps to T1.[ProductPrice].
    ''' </summary>
    Private Shared attributeNames() As String = _
            {"T1.[ProductPLUCode]", _
             "T1.[ProductEANBarcode]", _
             "T1.[ProductDescription]", _
             "T1.[CyhperType]", _
             "T4.[CompanyTypeDesc]", _
             "T2.[ProductType]", _
             "T3.[ProductPackaging]", _
             "T1.[ProductPrice]", _
             "T1.[ProductWeightBased]", _
             "T1.[ProductInactive]"}

    ''' <summary>
    ''' Sets the default sort, product description ascending, and precomputes its ORDER BY text.
    ''' </summary>
    Public Sub New()
        Call Init_order_Product()
        orderString = GetOrderString(Order)
    End Sub

    '''<Summary>
    ''' Get/set the Transaction for this Command
    ''' </Summary>
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal value As IDbTransaction)
            ' A transaction set here makes executePrivate run its query on that transaction's own
            ' connection. When it is left Nothing, Initialize looks one up from thread-local
            ' storage.
            daCurrentTransaction = value
        End Set
    End Property

    ''' <summary>
    ''' The list is returned by reference, so callers can add or remove OrderAttribute entries
    ''' directly. The change takes effect when the next Fill rebuilds orderString.
    ''' </summary>
    Public Property Order() As ArrayList Implements IProductCompanyTypeViewDataAdapter.Order
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the ORDER BY clause: the first entry is prefixed by ' ORDER BY ', later ones by ', ',
    ''' and descending entries get ' DESC'. For ProductDescription ascending then ProductPrice
    ''' descending the result is ' ORDER BY  T1.[ProductDescription],  T1.[ProductPrice] DESC'. An
    ''' empty list yields an empty string, so no sort is applied. ListOrder must not be Nothing,
    ''' because Count is read first.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim addString As String = ""
        Dim orderString As String = ""
        If ListOrder.Count > 0 Then
            orderString = " ORDER BY "
        End If

        Dim orderAttribute As OrderAttribute
        For Each orderAttribute In ListOrder
            If orderAttribute.OrderAttributeAscending Then
                addString = addString & orderString & " " & _
                                        orderAttribute.OrderAttributeString
            Else
                addString = addString & orderString & " " & _
                                        orderAttribute.OrderAttributeString & " DESC"
            End If
            ' After the first entry the separator switches from the ORDER BY keyword to a comma.
            orderString = ", "
        Next

        Return addString

    End Function

    ''' <summary>
    ''' Fixed at Passthrough; assignments are ignored.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at Ignore; assignments are ignored.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Returns a new, empty mapping collection on each read, so mappings added to it are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            TableMappings = New Data.Common.DataTableMappingCollection
        End Get
    End Property

    ''' <summary>
    ''' Returns the tables already present in the dataset without querying the database for schema;
    ''' schemaType is not consulted.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)
        Return tables
    End Function

    ''' <summary>
    ''' The adapter is read-only: every Update call throws InvalidOperationException.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        Throw New InvalidOperationException()
    End Function

#Region "Fill"

    '''<Summary>
    ''' Used for parameterized queries
    ''' </Summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        ' Creates the single strCompanyType parameter once and caches it. A caller sets its Value
        ' and then uses the parameterless Fill or FillPage, which read it back.
        If fillDataParameters Is Nothing Then

            Dim __sqlparam0 As New SqlClient.SqlParameter("strCompanyType", SqlDbType.VarChar)
            fillDataParameters = New SqlClient.SqlParameter() _
                    {__sqlparam0}
        End If
        Return fillDataParameters
    End Function

    '''<Summary>
    '''  FIll: Fill
    ''' </Summary>
    Public Overridable Function Fill(ByVal dataSet As ProductCompanyTypeViewDataSet, _
                                    ByVal strCompanyType As String) As Integer Implements IProductCompanyTypeViewDataAdapter.Fill
        ' Initialize runs before the search text is stored because Initialize clears m_strCompanyType;
        ' it also resets per-row state and picks up an ambient transaction.
        Me.ProductCompanyTypeViewSet = dataSet
        Dim rowsBefore As Integer = dataSet.Product.Rows.Count
        Initialize()
        m_strCompanyType = strCompanyType
        ' Rebuilt here so that changes made to Order since construction take effect.
        orderString = GetOrderString(Order)
        Try
            ' Start row 0 with maxRows -1 selects the branch without TOP and reads every matching
            ' row.
            executePrivate(0, -1)
        Finally
            ' Runs in Finally so the data store is disposed even if the query throws.
            Cleanup()
        End Try
        ' Returns the number of rows loaded; GetRecordCount gives the total.
        Return dataSet.Product.Rows.Count - rowsBefore
    End Function

    '''<Summary>
    '''  FillPage: Fill Page
    ''' </Summary>
    Public Overridable Function FillPage(ByVal dataSet As ProductCompanyTypeViewDataSet, _
                                    ByVal strCompanyType As String, _
                                 ByVal startRow As Integer, _
                                 ByVal maxRows As Integer) As Integer Implements IProductCompanyTypeViewDataAdapter.FillPage
        ' Same sequence as Fill, but passes the page window through. startRow is the number of
        ' rows to skip in the current sort order.
        Me.ProductCompanyTypeViewSet = dataSet
        Initialize()
        m_strCompanyType = strCompanyType
        orderString = GetOrderString(Order)
        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

    '''<Summary>
    '''  Returns number of records: Fill
    ''' </Summary>
    Public Overridable Function GetRecordCount(ByVal strCompanyType As String) _
                               As Integer

        GetRecordCount = GetInternalRecordCount(strCompanyType)

    End Function


    ''' <summary>
    ''' Counts matching active products with the same joins and conditions as the row query, but
    ''' without the Filter text or sort. It always opens its own read-only connection and neither
    ''' uses Transaction nor calls Initialize.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal strCompanyType As String) _
                               As Integer

        connProductSelect1 = dsDefault.GetReadOnlyConnection()
        ProductSelect1 = Nothing
        Try

        cmProductSelect1 = connProductSelect1.GetCommand("SELECT COUNT(*) " & _
           "FROM ((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) WHERE " & filterString & " (T4.[CompanyTypeDesc] like '%' + @strCompanyType + '%') AND (T1.[ProductInactive] = 0) ", False)

        ' The parameter is added only when the command does not already carry one, so a reused
        ' command is not given a duplicate.
        If cmProductSelect1.IDbCommand.Parameters.Count = 0 Then
            cmProductSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strCompanyType", SqlDbType.VarChar, 50))
        End If
        ' Example: ' Retail  ' becomes 'Retail' followed by 44 '%' characters. With the
        ' surrounding wildcards the pattern still matches any description containing 'Retail',
        ' since '%' also matches an empty run. An empty search text becomes 50 '%' and matches
        ' every non-null description. Products with no CompanyType row are never counted, because
        ' the LEFT JOIN leaves CompanyTypeDesc NULL and NULL LIKE is not true.
        m_strCompanyTypePattern = StringUtil.PadRight(StringUtil.RTrim(strCompanyType), 50, "%")
        cmProductSelect1.SetParameter(0, m_strCompanyTypePattern)
        ' Keeps an empty result from being reported as an error.
        cmProductSelect1.ErrorMask = ErrorMask.DoNotReportErrorOnNoRowsProcessed

        ProductSelect1 = cmProductSelect1.FetchData()
        ' A NULL count is treated as zero.
        If (ProductSelect1.IsDBNull(0)) Then m_RecordCount = 0 Else m_RecordCount = ProductSelect1.GetInt32(0)
        Finally
            If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
            dsDefault.CloseConnection(connProductSelect1)
        End Try

        Return m_RecordCount

    End Function

    '''<Summary>
    '''  FIll: DataSet
    ''' </Summary>
    Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IProductCompanyTypeViewDataAdapter.Fill
        ' Casts to the typed dataset and delegates to the parameterized Fill, which takes the
        ' search text from the cached fill parameter.
        ProductCompanyTypeViewSet = TryCast(dataSet, ProductCompanyTypeViewDataSet)
        If Not ProductCompanyTypeViewSet Is Nothing Then
            Return Fill(ProductCompanyTypeViewSet)
        Else
            ProductCompanyTypeViewSet = New ProductCompanyTypeViewDataSet()
            Dim rowsLoaded As Integer = Fill(ProductCompanyTypeViewSet)
            dataSet.Merge(ProductCompanyTypeViewSet)
            Return rowsLoaded
        End If

    End Function

    '''<Summary>
    '''  FillPage: DataSet
    ''' </Summary>
    Public Overridable Function FillPage(ByVal dataSet As DataSet, _
                               ByVal startRow As Integer, _
                               ByVal maxRows As Integer) As Integer

        ' Same cast and delegation as Fill(DataSet), forwarding the page window.
        ProductCompanyTypeViewSet = TryCast(dataSet, ProductCompanyTypeViewDataSet)
        If Not ProductCompanyTypeViewSet Is Nothing Then
            Return FillPage(ProductCompanyTypeViewSet, startRow, maxRows)
        Else
            ProductCompanyTypeViewSet = New ProductCompanyTypeViewDataSet()
            FillPage(ProductCompanyTypeViewSet, startRow, maxRows)
            dataSet.Merge(ProductCompanyTypeViewSet)
            Return 0
        End If

    End Function

    '''<Summary>
    '''  Fill: for parameterized queries
    ''' </Summary>
    Public Overridable Function Fill(ByVal dataSet As ProductCompanyTypeViewDataSet) As Integer

        ' Requires GetFillParameters to have been called first; otherwise ArgumentException is
        ' thrown. The parameter's Value is converted to text and used as the search text.
        If (Not Me.fillDataParameters Is Nothing) Then
            Return Fill(dataSet, _
                     Me.fillDataParameters(0).Value.ToString())
        Else
            Throw New ArgumentException()
        End If
        Return 0

    End Function

    '''<Summary>
    '''  FillPage: for parameterized queries
    ''' </Summary>
    Public Overridable Function FillPage(ByVal dataSet As ProductCompanyTypeViewDataSet, _
                               ByVal startRow As Integer, _
                               ByVal maxRows As Integer) As Integer

        ' Same precondition as the parameterized Fill: the cached parameter must already exist.
        If (Not Me.fillDataParameters Is Nothing) Then
            Call FillPage(dataSet, _
                         Me.fillDataParameters(0).Value.ToString(), _
                         startRow, maxRows)
        Else
            Throw New ArgumentException()
        End If
        Return 0

    End Function

    '''<Summary>
    ''' Fills from scmdbuf
    ''' </Summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        Dim rowsAdded As Integer

        ' With a transaction present, the query runs through an external connection bound to that
        ' transaction's connection. Otherwise a fresh read-only connection is opened.
        If daCurrentTransaction IsNot Nothing Then
            connProductSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connProductSelect2 = dsDefault.GetReadOnlyConnection()
        End If

        ' There are three query shapes: a negative maxRows loads everything, startRow 0 uses a
        ' plain TOP, and any other startRow builds a nested page query. In every shape
        ' filterString is placed verbatim right after WHERE, ahead of the fixed conditions. When
        ' Filter was never set it is Nothing and adds no text.
        If maxRows >= 0 Then
            If startRow = 0 Then
                ' First page: the sort order decides which maxRows rows TOP keeps.
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[ProductID], T1.[ProductPLUCode], " & _
                          "T1.[ProductEANBarcode], " & _
                          "T1.[ProductDescription], T1.[CyhperType], " & _
                          "T4.[CompanyTypeDesc], " & _
                          "T2.[ProductType], " & _
                          "T3.[ProductPackaging], " & _
                          "T1.[ProductPrice], " & _
                          "T1.[ProductWeightBased], " & _
                          "T1.[ProductInactive], " & _
                          "T1.[ProductTypeID], " & _
                          "T1.[ProductPackagingID], " & _
                          "T1.[CompanyTypeID] FROM ((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) WHERE " & filterString & " (T4.[CompanyTypeDesc] like '%' + @strCompanyType + '%') AND (T1.[ProductInactive] = 0)" & orderString & ""
            Else
                ' Later pages: the innermost query takes the first startRow ids in sort order, and
                ' the middle query takes the next maxRows ids not among them. The outer query then
                ' returns those products sorted. For startRow 20 and maxRows 10 that yields
                ' matches 21 to 30. The sort and Filter text appear at every level, so each
                ' subquery sees the same rows in the same order.
                scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], " & _
                             "T1.[ProductEANBarcode], " & _
                             "T1.[ProductDescription], T1.[CyhperType], " & _
                             "T4.[CompanyTypeDesc], " & _
                             "T2.[ProductType], " & _
                             "T3.[ProductPackaging], " & _
                             "T1.[ProductPrice], " & _
                             "T1.[ProductWeightBased], " & _
                             "T1.[ProductInactive], " & _
                             "T1.[ProductTypeID], " & _
                             "T1.[ProductPackagingID], " & _
                             "T1.[CompanyTypeID] FROM ((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) WHERE T1.[ProductID] IN ( " & _
                                         "SELECT TOP " & maxRows.ToString() & " T1.[ProductID]  FROM ((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) WHERE " & filterString & " (T4.[CompanyTypeDesc] like '%' + @strCompanyType + '%') AND (T1.[ProductInactive] = 0) AND T1.[ProductID] NOT IN ( " & _
                                             "SELECT TOP " & startRow.ToString() & " T1.[ProductID]  " & _
                                             "FROM ((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) " & _
                                                 "WHERE " & filterString & " (T4.[CompanyTypeDesc] like '%' + @strCompanyType + '%') AND (T1.[ProductInactive] = 0)" & orderString & ")" & orderString & "" & _
                                          ")" & orderString & ""
            End If
        Else
            ' No paging: every matching active product, sorted by orderString.
            scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], " & _
                         "T1.[ProductEANBarcode], " & _
                         "T1.[ProductDescription], T1.[CyhperType], " & _
                         "T4.[CompanyTypeDesc], " & _
                         "T2.[ProductType], " & _
                         "T3.[ProductPackaging], " & _
                         "T1.[ProductPrice], " & _
                         "T1.[ProductWeightBased], " & _
                         "T1.[ProductInactive], " & _
                         "T1.[ProductTypeID], " & _
                         "T1.[ProductPackagingID], " & _
                         "T1.[CompanyTypeID] FROM ((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) WHERE " & filterString & " (T4.[CompanyTypeDesc] like '%' + @strCompanyType + '%') AND (T1.[ProductInactive] = 0)" & orderString & " "
        End If
        ' The composed text is used as-is; only the search text travels as a parameter.
        cmProductSelect2 = connProductSelect2.GetCommand(scmdbuf, False)

        If cmProductSelect2.IDbCommand.Parameters.Count = 0 Then
            cmProductSelect2.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strCompanyType", SqlDbType.VarChar, 50))
        End If
        ' Same trim-and-pad as the count query, so both match the same rows.
        m_strCompanyTypePattern = StringUtil.PadRight(StringUtil.RTrim(m_strCompanyType), 50, "%")
        cmProductSelect2.SetParameter(0, m_strCompanyTypePattern)
        cmProductSelect2.ErrorMask = ErrorMask.DoNotReportErrorOnNoRowsProcessed

        ' The loop reads the current row before advancing. It relies on FetchData having
        ' positioned the reader on the first row and set HasMoreRows.
        ProductSelect2 = cmProductSelect2.FetchData()
        rowsAdded = 0
        ' rowsAdded counts the rows copied. With maxRows -1 the comparison never becomes false, so all
        ' rows are read. With a non-negative maxRows at most that many rows are added, even if the
        ' query returns more.
        While cmProductSelect2.HasMoreRows AndAlso rowsAdded <> maxRows
            ' Column indexes follow the SELECT list. Index 0 is ProductID, which is selected for
            ' the paging subqueries but not copied into the dataset. Reordering the SELECT columns
            ' requires renumbering these reads.
            m_ProductPLUCode = dsDefault.Db.GetString(ProductSelect2, 1, m__ProductPLUCodeIsNull)
            m_ProductEANBarcode = dsDefault.Db.GetInt64(ProductSelect2, 2, m__ProductEANBarcodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(ProductSelect2, 3, m__ProductDescriptionIsNull)
            m_CyhperType = dsDefault.Db.GetString(ProductSelect2, 4, m__CyhperTypeIsNull)
            m_CompanyTypeDesc = dsDefault.Db.GetString(ProductSelect2, 5, m__CompanyTypeDescIsNull)
            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductTypeIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 7, m__ProductPackagingIsNull)
            m_ProductPrice = dsDefault.Db.GetDecimal(ProductSelect2, 8, m__ProductPriceIsNull)
            m_ProductWeightBased = dsDefault.Db.GetBoolean(ProductSelect2, 9, m__ProductWeightBasedIsNull)
            m_ProductInactive = dsDefault.Db.GetBoolean(ProductSelect2, 10, m__ProductInactiveIsNull)
            ' The id columns are read into fields but not written to the dataset row.
            m_ProductTypeID = dsDefault.Db.GetInt32(ProductSelect2, 11, m__ProductTypeIDIsNull)
            m_ProductPackagingID = dsDefault.Db.GetInt32(ProductSelect2, 12, m__ProductPackagingIDIsNull)
            m_CompanyTypeID = dsDefault.Db.GetInt16(ProductSelect2, 13, m__CompanyTypeIDIsNull)
            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductTypeIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 7, m__ProductPackagingIsNull)
            m_CompanyTypeDesc = dsDefault.Db.GetString(ProductSelect2, 5, m__CompanyTypeDescIsNull)

            ' Each column receives DBNull when its IsNull flag is set, otherwise the value just
            ' read.
            rowProduct = ProductCompanyTypeViewSet.Product.NewProductRow
            rowProduct("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, DBNull.Value, m_ProductPLUCode)
            rowProduct("ProductEANBarcode") = IIf(m__ProductEANBarcodeIsNull, DBNull.Value, m_ProductEANBarcode)
            rowProduct("ProductDescription") = IIf(m__ProductDescriptionIsNull, DBNull.Value, m_ProductDescription)
            rowProduct("CyhperType") = IIf(m__CyhperTypeIsNull, DBNull.Value, m_CyhperType)
            rowProduct("CompanyTypeDesc") = IIf(m__CompanyTypeDescIsNull, DBNull.Value, m_CompanyTypeDesc)
            rowProduct("ProductType") = IIf(m__ProductTypeIsNull, DBNull.Value, m_ProductType)
            rowProduct("ProductPackaging") = IIf(m__ProductPackagingIsNull, DBNull.Value, m_ProductPackaging)
            rowProduct("ProductPrice") = IIf(m__ProductPriceIsNull, DBNull.Value, m_ProductPrice)
            rowProduct("ProductWeightBased") = IIf(m__ProductWeightBasedIsNull, DBNull.Value, m_ProductWeightBased)
            rowProduct("ProductInactive") = IIf(m__ProductInactiveIsNull, DBNull.Value, m_ProductInactive)
            AddRowProduct()
            rowsAdded += 1
            ' Advances the reader and records whether another row exists, which ends the loop
            ' after the last row.
            cmProductSelect2.HasMoreRows = ProductSelect2.Read()

        End While
        ' The reader and connection are closed before the data store is released.
        ProductSelect2.Close()
        dsDefault.CloseConnection(connProductSelect2)
        Cleanup()

    End Sub

    ''' <summary>
    ''' Releases the data store
    ''' </summary>
    Protected Sub Cleanup()
        ' Called at the end of executePrivate and again from the Finally blocks in Fill and
        ' FillPage.
        dsDefault.Dispose()
    End Sub

#End Region

    '''<Summary>
    ''' Utility routine: AddRow<RowName>(): Adds the row to the DataSet
    ''' </Summary>
    Private Sub AddRowProduct()
        ' AcceptChanges marks the new row Unchanged, so the loaded dataset carries no pending
        ' inserts.
        ProductCompanyTypeViewSet.Product.AddProductRow(rowProduct)
        rowProduct.AcceptChanges()
    End Sub

    '''<Summary>
    ''' Expose accessor to allow MTS component to adjust applied filter
    ''' </Summary>
    Public Property Filter() As String Implements IProductCompanyTypeViewDataAdapter.Filter
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            ' Stores the raw condition and converts it with QueryHelper.AddFilterString into the
            ' text spliced into the WHERE clause on the next Fill or FillPage. The count query
            ' does not use it.
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    ''' <summary>
    ''' Replaces any existing order list with a single ascending ProductDescription entry.
    ''' </summary>
    Private Sub Init_order_Product()
        Me.Order = New ArrayList
        Me.Order.Add(New OrderAttribute(Attribute.ProductDescription, True))
    End Sub

    '''<Summary>
    ''' Utility method to get the xxxxxViewDataAdapter attribute
    ''' </Summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        ' A value outside the enum's defined range raises IndexOutOfRangeException.
        Return attributeNames(attribute)
    End Function

    ''' <summary>
    ''' Resets the search text, row values and IsNull flags to defaults so nothing from a previous
    ''' call carries over.
    ''' </summary>
    Private Sub Initialize()
        ' Get the resources
        Me.resourceManager = Deklarit.Utils.ResourceManager.Instance

        ' Init variables
        m_strCompanyType = ""
        m_strCompanyTypePattern = ""
        m_RecordCount = 0
        scmdbuf = ""
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductEANBarcodeIsNull = False
        m_ProductEANBarcode = 0
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__CyhperTypeIsNull = False
        m_CyhperType = ""
        m__CompanyTypeDescIsNull = False
        m_CompanyTypeDesc = ""
        m__ProductTypeIsNull = False
        m_ProductType = ""
        m__ProductPackagingIsNull = False
        m_ProductPackaging = ""
        m__ProductPriceIsNull = False
        m_ProductPrice = 0
        m__ProductWeightBasedIsNull = False
        m_ProductWeightBased = False
        m__ProductInactiveIsNull = False
        m_ProductInactive = False
        m__ProductTypeIDIsNull = False
        m_ProductTypeID = 0
        m__ProductPackagingIDIsNull = False
        m_ProductPackagingID = 0
        m__CompanyTypeIDIsNull = False
        m_CompanyTypeID = 0

        ' An explicitly set Transaction takes precedence. Otherwise the one stored in the
        ' '_Deklarit_Transaction' named thread data slot is used, which may be Nothing.
        If Me.Transaction Is Nothing Then
            Me.Transaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If

    End Sub

#Region "Enums"

    ''' <summary>
    ''' Members are numbered 0 to 9 in the same order as attributeNames.
    ''' </summary>
    Public Enum Attribute
        ProductPLUCode
        ProductEANBarcode
        ProductDescription
        CyhperType
        CompanyTypeDesc
        ProductType
        ProductPackaging
        ProductPrice
        ProductWeightBased
        ProductInactive

    End Enum

    ''' <summary>
    ''' One sort key: the enum member, its direction, and the SQL column expression resolved from
    ''' attributeNames at construction.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal attributeName As Attribute, ByVal ascending As Boolean)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = ascending
            Me.OrderAttributeString = ProductCompanyTypeViewDataAdapter.attributeNames(OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Defaults to ascending.
        ''' </summary>
        Public Sub New(ByVal attributeName As Attribute)
            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = ProductCompanyTypeViewDataAdapter.attributeNames(OrderAttributeName)
        End Sub

    End Class
#End Region

End Class
#End Region

''' <summary>
''' What callers reach on ProductCompanyTypeViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductCompanyTypeViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Order() As ArrayList
  Overloads Function Fill(ByVal dataSet As ProductCompanyTypeViewDataSet, ByVal strCompanyType As String) As Integer
  Function FillPage(ByVal dataSet As ProductCompanyTypeViewDataSet, ByVal strCompanyType As String, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Property Filter() As String
#End Region
End Interface
