Imports System
Imports System.Text
Imports System.Threading
Imports System.Globalization
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter over the Product table joined to ProductType and ProductPackaging. Every
''' fill path ends in executePrivate, which builds the SQL from the stored criteria, runs it and
''' copies each row into the Product table of the typed dataset.
''' </summary>
Public Class ProductSearchView2DataAdapter
    Inherits MarshalByRefObject
    Implements System.Data.IDataAdapter, IProductSearchView2DataAdapter

#Region "Member Variables"

    ''' <summary>
    ''' Target dataset. Each Fill or FillPage sets it before executePrivate runs, and
    ''' AddRowProduct adds rows to its Product table.
    ''' </summary>
    Private ProductSearchView2Set As ProductSearchView2DataSet
    ''' <summary>
    ''' When set, executePrivate runs its query on this transaction's connection. Initialize
    ''' fills it from the thread data slot when it is Nothing.
    ''' </summary>
    Private daCurrentTransaction As System.Data.IDbTransaction
    ''' <summary>
    ''' Created on first call to GetFillParameters and kept. The parameterless Fill and FillPage
    ''' overloads read their Values by position: PLU code, description, EAN, accounting code,
    ''' inactive flag.
    ''' </summary>
    Private fillDataParameters As SqlParameter()

    ''' <summary>
    ''' Row being built inside the executePrivate loop. AddRowProduct adds it to the dataset.
    ''' </summary>
    Private rowProduct As ProductSearchView2DataSet.ProductRow

#End Region

    Public Property Transaction() As System.Data.IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As System.Data.IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Always reports Passthrough, and assignments have no effect.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore, and assignments have no effect.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Each get returns a new, empty collection, so mappings added by a caller are not kept.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New System.Data.Common.DataTableMappingCollection()
        End Get
    End Property

    ''' <summary>
    ''' Does not query the database and does not look at schemaType. It copies the dataset's
    ''' existing tables into an array. The bound Count - 1 gives an array of exactly Count
    ''' items, so an empty dataset yields a zero-length array.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema

        Dim tables As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}
        dataSet.Tables.CopyTo(tables, 0)

        Return tables
    End Function

    ''' <summary>
    ''' Always throws, so this adapter cannot write changes back.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException
    End Function

    ''' <summary>
    ''' Builds the five parameters once and returns the same array on every call. Callers set
    ''' Values in place, and the parameterless Fill and FillPage read them later, so the order
    ''' must stay as declared.
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters, RALBETO.IProductSearchView2DataAdapter.GetFillParameters

        If (fillDataParameters Is Nothing) Then
            Dim param0 As New SqlParameter("strProductPLUCode", SqlDbType.VarChar)
            Dim param1 As New SqlParameter("strProductDescription", SqlDbType.VarChar)
            Dim param2 As New SqlParameter("lngProductEANBarcode", SqlDbType.BigInt)
            Dim param3 As New SqlParameter("strProductAccountingCode", SqlDbType.VarChar)
            Dim param4 As New SqlParameter("blnInactive", SqlDbType.Bit)
            Me.fillDataParameters = New SqlParameter() {param0, param1, param2, param3, param4}
        End If
        Return Me.fillDataParameters
    End Function

    ''' <summary>
    ''' Sets the target dataset, resets state, copies the criteria into the filter fields and loads
    ''' every matching row. Returns the number of rows loaded. Cleanup in the Finally
    ''' runs even if the query throws.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As ProductSearchView2DataSet, ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean) As Integer Implements RALBETO.IProductSearchView2DataAdapter.Fill

        Me.ProductSearchView2Set = dataSet
        ' Must come before the filter assignments, because Initialize resets them to defaults.
        Initialize()

        m_strProductPLUCode = strProductPLUCode
        m_strProductDescription = strProductDescription
        m_lngProductEANBarcode = lngProductEANBarcode
        m_strProductAccountingCode = strProductAccountingCode
        m_blnInactive = blnInactive
        Dim rowsBefore As Integer = dataSet.Product.Rows.Count
        Try
            ' A negative maxRows selects the unpaged query, and the row counter never equals
            ' -1, so all matching rows are loaded.
            executePrivate(0, -1)
        Finally
            Cleanup()
        End Try
        Return dataSet.Product.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Same sequence as Fill, but loads one page of matches. Example: startRow 20 and maxRows
    ''' 10 skip the first 20 matching ProductIDs and load the next 10.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As ProductSearchView2DataSet, ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements RALBETO.IProductSearchView2DataAdapter.FillPage

        Me.ProductSearchView2Set = dataSet
        Initialize()

        m_strProductPLUCode = strProductPLUCode
        m_strProductDescription = strProductDescription
        m_lngProductEANBarcode = lngProductEANBarcode
        m_strProductAccountingCode = strProductAccountingCode
        m_blnInactive = blnInactive
        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Gives the number of rows a full Fill with the same criteria would load, because the FROM
    ''' and WHERE text matches the text executePrivate builds.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean) As Integer Implements RALBETO.IProductSearchView2DataAdapter.GetRecordCount
        Return GetInternalRecordCount(strProductPLUCode, strProductDescription, lngProductEANBarcode, strProductAccountingCode, blnInactive)
    End Function

    ''' <summary>
    ''' Does not call Initialize or use Transaction. The count always runs on a new read-only
    ''' connection from dsDefault.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean) As Integer

        scmdbuf = "SELECT COUNT(*)" _
                        & " FROM (([Product] T1 INNER JOIN" _
                        & " [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID])"
        ' The inactive filter is always applied. True matches only inactive products and False
        ' only active ones, so no value matches both.
        scmdbuf &= " WHERE (T1.[ProductInactive] = " & CStr(IIf(blnInactive, "1", "0")) & ")"

        sWhereString = ""

        ' An empty string means no filter on that column. Arguments must not be Nothing, since
        ' .Length is read directly.
        If (strProductPLUCode.Length <> 0) Then
            ' Prefix match on PLU code. Quotes are doubled, trailing spaces trimmed, and the
            ' value padded on the right with % to 16 characters. Example: "123" becomes "123"
            ' followed by thirteen %, which matches any code starting with 123.
            sWhereString &= " and (T1.[ProductPLUCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "')"
        End If
        If (strProductDescription.Length <> 0) Then
            ' Contains match. The '%' on each side lets the text appear anywhere in the
            ' description, and the value is padded with % to 500 characters.
            sWhereString &= " and (T1.[ProductDescription] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductDescription, "'", "''")), 500, "%") & "' + '%')"
        End If
        If (lngProductEANBarcode <> 0) Then
            ' Zero means no barcode filter. Any other value must equal the stored barcode
            ' exactly and is inserted as a whole number.
            sWhereString &= " and (T1.[ProductEANBarcode] = " & StringUtil.Str(lngProductEANBarcode, 12, 0) & ")"
        End If
        If (strProductAccountingCode.Length <> 0) Then
            ' Contains match on accounting code, with the value padded with % to 20
            ' characters.
            sWhereString &= " and (T1.[ProductAccountingCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "' + '%')"
        End If

        scmdbuf &= sWhereString
        scmdbuf &= ""

        connProductSelect1 = dsDefault.GetReadOnlyConnection
        ProductSelect1 = Nothing
        Try
            cmProductSelect1 = connProductSelect1.GetCommand(scmdbuf, False)
            cmProductSelect1.ErrorMask = Deklarit.Data.ErrorMask.Status

            ' The query returns a single row holding the count in column 0.
            ProductSelect1 = cmProductSelect1.FetchData

            ' A DBNull result is reported as 0.
            If ProductSelect1.IsDBNull(0) Then
                m_RecordCount = 0
            Else
                m_RecordCount = ProductSelect1.GetInt32(0)
            End If
        Finally
            ' The reader is closed before its connection is handed back to the data store.
            If ProductSelect1 IsNot Nothing Then ProductSelect1.Close()
            dsDefault.CloseConnection(connProductSelect1)
        End Try

        Return m_RecordCount

    End Function

    ''' <summary>
    ''' A typed dataset is filled using the criteria held in fillDataParameters; any other
    ''' DataSet gets the rows of a new typed set merged into it.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
        Me.ProductSearchView2Set = TryCast(dataSet, ProductSearchView2DataSet)

        If Not (Me.ProductSearchView2Set Is Nothing) Then
            Return Fill(Me.ProductSearchView2Set)
        Else
            Me.ProductSearchView2Set = New ProductSearchView2DataSet
            Dim rowsLoaded As Integer = Fill(Me.ProductSearchView2Set)
            dataSet.Merge(Me.ProductSearchView2Set)
            Return rowsLoaded
        End If

    End Function

    ''' <summary>
    ''' Explicit IDataAdapter.Fill, routed to the public DataSet overload.
    ''' </summary>
    Private Function System_Data_IDataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill
        Return Me.Fill(dataSet)
    End Function

    ''' <summary>
    ''' Explicit interface Fill, routed to the same public overload.
    ''' </summary>
    Private Function IProductSearchView2DataAdapter_Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements RALBETO.IProductSearchView2DataAdapter.Fill
        Return Me.Fill(dataSet)
    End Function

    ''' <summary>
    ''' Paged counterpart of Fill(DataSet). It casts the dataset the same way and passes
    ''' startRow and maxRows through.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements RALBETO.IProductSearchView2DataAdapter.FillPage

        Me.ProductSearchView2Set = TryCast(dataSet, ProductSearchView2DataSet)

        If Not (Me.ProductSearchView2Set Is Nothing) Then
            Return FillPage(Me.ProductSearchView2Set, startRow, maxRows)
        Else
            Me.ProductSearchView2Set = New ProductSearchView2DataSet
            FillPage(Me.ProductSearchView2Set, startRow, maxRows)
            dataSet.Merge(Me.ProductSearchView2Set)
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Reads the criteria from fillDataParameters through ToString. The EAN Value must print as
    ''' text Int64.Parse accepts, and the inactive Value as "True" or "False" for Boolean.Parse.
    ''' Throws ArgumentException if GetFillParameters was never called.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As ProductSearchView2DataSet) As Integer
        If Not (Me.fillDataParameters Is Nothing) Then
            Return Fill(dataSet, Me.fillDataParameters(0).Value.ToString, Me.fillDataParameters(1).Value.ToString, Int64.Parse(Me.fillDataParameters(2).Value.ToString), Me.fillDataParameters(3).Value.ToString, Boolean.Parse(Me.fillDataParameters(4).Value.ToString))
        Else
            Throw New ArgumentException
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Same as the typed Fill, but passes startRow and maxRows on to the criteria-based
    ''' FillPage.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As ProductSearchView2DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If Not (Me.fillDataParameters Is Nothing) Then
            FillPage(dataSet, Me.fillDataParameters(0).Value.ToString, Me.fillDataParameters(1).Value.ToString, Int64.Parse(Me.fillDataParameters(2).Value.ToString), Me.fillDataParameters(3).Value.ToString, Boolean.Parse(Me.fillDataParameters(4).Value.ToString), startRow, maxRows)
        Else
            Throw New ArgumentException
        End If
        Return 0
    End Function

#Region "Member Variables"

    ''' <summary>
    ''' SQL text being built. The count and fill methods both overwrite it on each call.
    ''' </summary>
    Private scmdbuf As String

    ''' <summary>
    ''' Optional criteria fragments. Each begins with " and " so it can follow the inactive
    ''' filter directly.
    ''' </summary>
    Private sWhereString As String
    Private m_RecordCount As Integer

    ''' <summary>
    ''' Complete WHERE clause used by executePrivate, starting with the inactive filter.
    ''' </summary>
    Private sDynWhereString As String
    ''' <summary>
    ''' Stays empty in this code, so no ORDER BY is added to any query.
    ''' </summary>
    Private sDynOrderString As String
    Private sDynRevOrderString As String
    ''' <summary>
    ''' Joins the WHERE clause to the NOT IN condition in the paged subquery.
    ''' </summary>
    Private sWhereSep As String

    ''' <summary>
    ''' Criteria copied in by Fill and FillPage and read by executePrivate.
    ''' </summary>
    Private m_strProductPLUCode As String
    Private m_strProductDescription As String
    Private m_lngProductEANBarcode As Long
    Private m_strProductAccountingCode As String
    Private m_blnInactive As Boolean

    ''' <summary>
    ''' Values and null flags for the current row. The dsDefault.Db getters fill them, and
    ''' executePrivate turns a set flag into DBNull.
    ''' </summary>
    Private m__ProductIDIsNull As Boolean
    Private m_ProductID As Integer
    Private m__ProductPLUCodeIsNull As Boolean
    Private m_ProductPLUCode As String
    Private m__ProductEANBarcodeIsNull As Boolean
    Private m_ProductEANBarcode As Int64
    Private m__ProductAccountingCodeIsNull As Boolean
    Private m_ProductAccountingCode As String
    Private m__ProductDescriptionIsNull As Boolean
    Private m_ProductDescription As String
    Private m__ProductTypeIsNull As Boolean
    Private m_ProductType As String
    Private m__ProductPackagingIsNull As Boolean
    Private m_ProductPackaging As String
    Private m__ProductWeightBasedIsNull As Boolean
    Private m_ProductWeightBased As Boolean
    Private m__ProductPriceIsNull As Boolean
    Private m_ProductPrice As Decimal
    Private m__ProductTypeIDIsNull As Boolean
    Private m_ProductTypeID As Integer
    Private m__ProductPackagingIDIsNull As Boolean
    Private m_ProductPackagingID As Integer
    Private m__ProductInactiveIsNull As Boolean
    Private m_ProductInactive As Boolean

    ''' <summary>
    ''' Created with the object, using the configured connection string. Cleanup disposes it
    ''' after each fill.
    ''' </summary>
    Private dsDefault As Deklarit.Data.DataStore = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)

    Private resourceManager As System.Resources.ResourceManager

    ''' <summary>
    ''' Objects used by the count query.
    ''' </summary>
    Private connProductSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmProductSelect1 As Deklarit.Data.ReadOnlyCommand
    Private ProductSelect1 As System.Data.IDataReader

    ''' <summary>
    ''' Objects used by the fill query.
    ''' </summary>
    Private connProductSelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmProductSelect2 As Deklarit.Data.ReadOnlyCommand
    Private ProductSelect2 As System.Data.IDataReader

#End Region

    ''' <summary>
    ''' Builds the WHERE clause from the filter fields and picks one of three query shapes from
    ''' startRow and maxRows. It then runs the query and copies rows until maxRows are loaded or
    ''' the reader runs out.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

        sDynWhereString = ""

        ' The inactive filter is always present, so this clause is never empty.
        sDynWhereString &= " WHERE (T1.[ProductInactive] = " & CStr(IIf(m_blnInactive, "1", "0")) & ")"

        sWhereString = ""

        If (m_strProductPLUCode.Length <> 0) Then
            sWhereString &= " and (T1.[ProductPLUCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strProductPLUCode, "'", "''")), 16, "%") & "')"
        End If
        If (m_strProductDescription.Length <> 0) Then
            sWhereString &= " and (T1.[ProductDescription] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strProductDescription, "'", "''")), 500, "%") & "' + '%')"
        End If
        If (m_lngProductEANBarcode <> 0) Then
            sWhereString &= " and (T1.[ProductEANBarcode] = " & StringUtil.Str(m_lngProductEANBarcode, 12, 0) & ")"
        End If
        If (m_strProductAccountingCode.Length <> 0) Then
            sWhereString &= " and (T1.[ProductAccountingCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strProductAccountingCode, "'", "''")), 20, "%") & "' + '%')"
        End If

        sDynWhereString &= sWhereString

        sDynOrderString = ""
        sDynRevOrderString = ""

        sDynOrderString &= ""
        sDynRevOrderString &= ""


        sWhereSep = ""
        ' sDynWhereString always starts with the WHERE filter, so this comparison is never
        ' equal and sWhereSep becomes " AND ".
        If (String.Compare(sDynWhereString.TrimEnd(" "c), "".TrimEnd(" "c), False, CultureInfo.CurrentCulture) <> 0) Then
            sWhereSep = " AND "
        Else
            sWhereSep = " WHERE "
        End If

        ' A value of zero or more means paging. maxRows 0 with startRow 0 produces TOP 0, and
        ' the loop then stops at once.
        If (maxRows >= 0) Then

            ' The first page needs no skipping, so a plain TOP is enough.
            If (startRow = 0) Then

                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[ProductType], T3.[ProductPackaging], T1.[ProductWeightBased], T1.[ProductPrice], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[ProductInactive]" _
                                        & " FROM (([Product] T1 INNER JOIN" _
                                        & " [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID])" _
                                        & sDynWhereString _
                                        & sDynOrderString
            Else
                ' The outer query keeps ProductIDs found by the middle query. The middle query
                ' takes the first maxRows matching IDs that are not among the first startRow
                ' matching IDs. Example: startRow 20 and maxRows 10 give matches 21 to 30.
                scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[ProductType], T3.[ProductPackaging], T1.[ProductWeightBased], T1.[ProductPrice], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[ProductInactive]" _
                                    & " FROM (([Product] T1 INNER JOIN" _
                                    & " [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID])" _
                                    & " WHERE T1.[ProductID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[ProductID] " _
                                    & " FROM (([Product] T1 INNER JOIN" _
                                    & " [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID])" _
                                    & sDynWhereString & sWhereSep _
                                    & "T1.[ProductID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[ProductID] " _
                                    & " FROM (([Product] T1 INNER JOIN" _
                                    & " [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID])" _
                                    & sDynWhereString & sDynOrderString & ")" & sDynOrderString & ")" & sDynOrderString


            End If

        Else
            ' Negative maxRows: every matching row with no TOP.
            scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[ProductType], T3.[ProductPackaging], T1.[ProductWeightBased], T1.[ProductPrice], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[ProductInactive]" _
                                    & " FROM (([Product] T1 INNER JOIN" _
                                    & " [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID])" _
                                    & sDynWhereString _
                                    & sDynOrderString

        End If


        ' With a transaction, the select runs inside it on that transaction's connection
        ' instead of a new one.
        If Not (daCurrentTransaction Is Nothing) Then
            connProductSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connProductSelect2 = dsDefault.GetReadOnlyConnection
        End If
        cmProductSelect2 = connProductSelect2.GetCommand(scmdbuf, False)
        cmProductSelect2.ErrorMask = Deklarit.Data.ErrorMask.Status

        ' The loop reads values before calling Read, so it relies on FetchData leaving the
        ' reader on the first row with HasMoreRows set.
        ProductSelect2 = cmProductSelect2.FetchData

        Dim i As Integer
        i = 0
        ' Stops after maxRows rows. With -1 the counter never matches, so only running out of
        ' rows ends the loop.
        While (cmProductSelect2.HasMoreRows AndAlso i <> maxRows)

            ' The ordinals 0 to 11 must follow the column order of the SELECT list.
            m_ProductID = dsDefault.Db.GetInt32(ProductSelect2, 0, m__ProductIDIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(ProductSelect2, 1, m__ProductPLUCodeIsNull)
            m_ProductEANBarcode = dsDefault.Db.GetInt64(ProductSelect2, 2, m__ProductEANBarcodeIsNull)
            m_ProductAccountingCode = dsDefault.Db.GetString(ProductSelect2, 3, m__ProductAccountingCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(ProductSelect2, 4, m__ProductDescriptionIsNull)
            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 5, m__ProductTypeIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductPackagingIsNull)
            m_ProductWeightBased = dsDefault.Db.GetBoolean(ProductSelect2, 7, m__ProductWeightBasedIsNull)
            m_ProductPrice = dsDefault.Db.GetDecimal(ProductSelect2, 8, m__ProductPriceIsNull)
            m_ProductTypeID = dsDefault.Db.GetInt32(ProductSelect2, 9, m__ProductTypeIDIsNull)
            m_ProductPackagingID = dsDefault.Db.GetInt32(ProductSelect2, 10, m__ProductPackagingIDIsNull)
            m_ProductInactive = dsDefault.Db.GetBoolean(ProductSelect2, 11, m__ProductInactiveIsNull)

            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 5, m__ProductTypeIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductPackagingIsNull)

            rowProduct = ProductSearchView2Set.Product.NewProductRow()
            ' A set null flag is written as DBNull, so null columns stay null in the typed
            ' row.
            rowProduct.Item("ProductID") = IIf(m__ProductIDIsNull, Convert.DBNull, m_ProductID)
            rowProduct.Item("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode)
            rowProduct.Item("ProductEANBarcode") = IIf(m__ProductEANBarcodeIsNull, Convert.DBNull, m_ProductEANBarcode)
            rowProduct.Item("ProductAccountingCode") = IIf(m__ProductAccountingCodeIsNull, Convert.DBNull, m_ProductAccountingCode)
            rowProduct.Item("ProductDescription") = IIf(m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription)
            rowProduct.Item("ProductType") = IIf(m__ProductTypeIsNull, Convert.DBNull, m_ProductType)
            rowProduct.Item("ProductPackaging") = IIf(m__ProductPackagingIsNull, Convert.DBNull, m_ProductPackaging)
            rowProduct.Item("ProductWeightBased") = IIf(m__ProductWeightBasedIsNull, Convert.DBNull, m_ProductWeightBased)
            rowProduct.Item("ProductPrice") = IIf(m__ProductPriceIsNull, Convert.DBNull, m_ProductPrice)
            AddRowProduct()

            i = i + 1
            ' Advances the reader and stores whether a row exists for the next loop test.
            cmProductSelect2.HasMoreRows = ProductSelect2.Read
        End While

        ' Reader first, then its connection.
        ProductSelect2.Close()
        dsDefault.CloseConnection(connProductSelect2)
        Cleanup()

    End Sub

    ''' <summary>
    ''' Disposes the data store. Fill and FillPage call it from Finally, so it also runs on
    ''' failure.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' AcceptChanges marks the new row Unchanged, so the loaded rows do not appear as pending
    ''' inserts in the dataset.
    ''' </summary>
    Private Sub AddRowProduct()
        ProductSearchView2Set.Product.AddProductRow(rowProduct)
        rowProduct.AcceptChanges()
    End Sub




    ''' <summary>
    ''' Resets all per-call fields, so values from an earlier fill do not leak into the next
    ''' one.
    ''' </summary>
    Private Sub Initialize()

        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_strProductPLUCode = ""
        m_strProductDescription = ""
        m_lngProductEANBarcode = 0
        m_strProductAccountingCode = ""
        m_blnInactive = False
        scmdbuf = ""
        sWhereString = ""
        m_RecordCount = 0
        sDynWhereString = ""
        sDynOrderString = ""
        sDynRevOrderString = ""
        sWhereSep = ""
        m__ProductIDIsNull = False
        m_ProductID = 0
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductEANBarcodeIsNull = False
        m_ProductEANBarcode = 0
        m__ProductAccountingCodeIsNull = False
        m_ProductAccountingCode = ""
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__ProductTypeIsNull = False
        m_ProductType = ""
        m__ProductPackagingIsNull = False
        m_ProductPackaging = ""
        m__ProductWeightBasedIsNull = False
        m_ProductWeightBased = False
        m__ProductPriceIsNull = False
        m_ProductPrice = Nothing
        m__ProductTypeIDIsNull = False
        m_ProductTypeID = 0
        m__ProductPackagingIDIsNull = False
        m_ProductPackagingID = 0
        m__ProductInactiveIsNull = False
        m_ProductInactive = False

        ' Uses the transaction stored in the thread's named data slot only when none was
        ' assigned. Once set, it stays on this instance for later calls.
        If Transaction Is Nothing Then Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
    End Sub

End Class

''' <summary>
''' What callers reach on ProductSearchView2DataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductSearchView2DataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function GetFillParameters() As IDataParameter()
  Overloads Function Fill(ByVal dataSet As ProductSearchView2DataSet, ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean) As Integer
  Overloads Function FillPage(ByVal dataSet As ProductSearchView2DataSet, ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount(ByVal strProductPLUCode As String, ByVal strProductDescription As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean) As Integer
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
