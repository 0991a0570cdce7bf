Option Strict Off
Option Explicit On

Imports DeklaritLibrary
Imports System.Resources
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Validation
Imports Deklarit.Utils

''' <summary>
''' Reads products, joined to their packaging and type rows, into the Product table of a
''' ProductSearchViewDataSet. Rows are filtered by a PLU code prefix, an exact barcode and an
''' accounting code substring, and an empty or zero filter is skipped. Every Fill and FillPage
''' overload ends in executePrivate, which builds the SQL text from the m_strProductPLUCode, m_lngProductEANBarcode
''' and m_strProductAccountingCode fields that Initialize first clears and the caller then sets. Each record is
''' read into the m_ buffers and their null flags, then copied into a new accepted DataRow.
''' GetRecordCount builds the same WHERE text separately for a COUNT(*), and Update always
''' throws.
''' </summary>
Public Class ProductSearchViewDataAdapter
    Inherits System.MarshalByRefObject
    Implements System.Data.IDataAdapter, IProductSearchViewDataAdapter

    ' local variables
    Private ProductSearchViewSet As ProductSearchViewDataSet
    ''' <summary>
    ''' Outer transaction for the fill; when set, executePrivate reads through that
    ''' transaction's connection instead of opening its own. Initialize fills it from the thread
    ''' data slot if it is still Nothing.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Created lazily by GetFillParameters; the parameterless Fill and FillPage overloads read
    ''' the three filter values from these entries and throw ArgumentException while the array
    ''' is Nothing.
    ''' </summary>
    Private fillDataParameters() As SqlParameter
    ''' <summary>
    ''' Row being built for the current reader record; AddRowProduct adds it to the table and
    ''' accepts it.
    ''' </summary>
    Private rowProduct As ProductSearchViewDataSet.ProductRow
    ''' <summary>
    ''' Holds the count from the last GetInternalRecordCount call, which also returns it.
    ''' </summary>
    Private m_RecordCount As Integer
    ''' <summary>
    ''' Per-record buffers: each m_ field takes one column of the current reader row before it
    ''' is copied into rowProduct.
    ''' </summary>
    Private m_ProductID As Integer
    Private m_ProductTypeID As Integer
    Private m_ProductPackagingID As Integer
    ''' <summary>
    ''' Barcode filter for executePrivate; zero means no barcode condition is added.
    ''' </summary>
    Private m_lngProductEANBarcode As Long
    Private m_ProductEANBarcode As Long
    Private m_ProductPrice As Decimal
    Private m_PriceLvl1 As Decimal
    Private m_PriceLvl2 As Decimal
    Private m_PriceLvl3 As Decimal
    Private m_PriceLvl4 As Decimal
    Private m_PriceLvl5 As Decimal
    Private m_PriceLvl6 As Decimal
    Private m_PriceLvl7 As Decimal
    Private m_PriceLvl8 As Decimal
    Private m_PriceLvl9 As Decimal
    Private m_PriceLvl10 As Decimal
    Private m_PriceLvl11 As Decimal
    Private m_PriceLvl12 As Decimal
    Private m_PriceLvl13 As Decimal
    Private m_PriceLvl14 As Decimal
    Private m_PriceLvl15 As Decimal
    Private m_PriceLvl16 As Decimal
    Private m_PriceLvl17 As Decimal
    Private m_PriceLvl18 As Decimal
    Private m_PriceLvl19 As Decimal
    Private m_PriceLvl20 As Decimal
    ''' <summary>
    ''' Text of the statement being built; the count query and the fill query both write it, so
    ''' it holds whichever ran last.
    ''' </summary>
    Private scmdbuf As String
    ''' <summary>
    ''' Collects the joined filter conditions without the WHERE keyword; sDynWhereString is the
    ''' same text with ' WHERE ' in front, or empty when no filter applies.
    ''' </summary>
    Private sWhereString As String
    Private sDynWhereString As String
    Private sDynOrderString As String
    Private sDynRevOrderString As String
    ''' <summary>
    ''' Attaches the paging NOT IN condition: ' AND ' when a WHERE clause already exists, '
    ''' WHERE ' otherwise.
    ''' </summary>
    Private sWhereSep As String
    ''' <summary>
    ''' Null flags, passed to the dsDefault.Db getters with each column read and tested when the
    ''' DataRow is filled, so a null column becomes DBNull instead of the buffer's default.
    ''' </summary>
    Private m__ProductIDIsNull As Boolean
    Private m__ProductPLUCodeIsNull As Boolean
    Private m__ProductEANBarcodeIsNull As Boolean
    Private m__ProductAccountingCodeIsNull As Boolean
    Private m__ProductTypeIDIsNull As Boolean
    Private m__ProductTypeIsNull As Boolean
    Private m__ProductDescriptionIsNull As Boolean
    Private m__ProductPackagingIDIsNull As Boolean
    Private m__ProductPackagingIsNull As Boolean
    Private m__ProductInactiveIsNull As Boolean
    Private m_ProductInactive As Boolean
    Private m__ProductPriceIsNull As Boolean
    Private m__PriceLvl1IsNull As Boolean
    Private m__PriceLvl2IsNull As Boolean
    Private m__PriceLvl3IsNull As Boolean
    Private m__PriceLvl4IsNull As Boolean
    Private m__PriceLvl5IsNull As Boolean
    Private m__PriceLvl6IsNull As Boolean
    Private m__PriceLvl7IsNull As Boolean
    Private m__PriceLvl8IsNull As Boolean
    Private m__PriceLvl9IsNull As Boolean
    Private m__PriceLvl10IsNull As Boolean
    Private m__PriceLvl11IsNull As Boolean
    Private m__PriceLvl12IsNull As Boolean
    Private m__PriceLvl13IsNull As Boolean
    Private m__PriceLvl14IsNull As Boolean
    Private m__PriceLvl15IsNull As Boolean
    Private m__PriceLvl16IsNull As Boolean
    Private m__PriceLvl17IsNull As Boolean
    Private m__PriceLvl18IsNull As Boolean
    Private m__PriceLvl19IsNull As Boolean
    Private m__PriceLvl20IsNull As Boolean
    Private m__ProductWeightBasedIsNull As Boolean
    Private m_ProductWeightBased As Boolean
    ''' <summary>
    ''' PLU code filter; an empty string adds no condition, otherwise it becomes a prefix LIKE.
    ''' </summary>
    Private m_strProductPLUCode As String
    ''' <summary>
    ''' Accounting code filter; an empty string adds no condition, otherwise it becomes a
    ''' contains LIKE.
    ''' </summary>
    Private m_strProductAccountingCode As String
    Private m_ProductPLUCode As String
    Private m_ProductAccountingCode As String
    Private m_ProductType As String
    Private m_ProductDescription As String
    Private m_ProductPackaging As String
    ''' <summary>
    ''' One data store per adapter instance, built from Configuration.ConnectionString when the
    ''' adapter is created; Cleanup disposes it at the end of each fill.
    ''' </summary>
    Private dsDefault As Deklarit.Data.DataStore = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
    Private resourceManager As System.Resources.ResourceManager
    ''' <summary>
    ''' Connection, command and reader used only by GetInternalRecordCount for the COUNT query.
    ''' </summary>
    Private connProductSelect1 As ReadOnlyConnection
    Private cmProductSelect1 As ReadOnlyCommand
    Private ProductSelect1 As IDataReader
    ''' <summary>
    ''' Connection, command and reader used only by executePrivate for the row query.
    ''' </summary>
    Private connProductSelect2 As ReadOnlyConnection
    Private cmProductSelect2 As ReadOnlyCommand
    Private ProductSelect2 As IDataReader

    ' public properties and methods
    Public Property Transaction() As IDbTransaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            ' Set this before calling Fill to make the read part of that transaction;
            ' executePrivate checks it when it opens its connection.
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Always reports Passthrough; the setter discards its value.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore; the setter discards its value.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Returns a new empty collection on every get, so mappings added to it are not kept, and
    ''' Fill never reads them.
    ''' </summary>
    Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            Return New System.Data.Common.DataTableMappingCollection
        End Get
    End Property

    Public Overridable Function FillSchema(ByVal dataSet As DataSet, _
                    ByVal schemaType As SchemaType) As DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)
        Return tables
    End Function

    ''' <summary>
    ''' The adapter only reads; any call to Update throws InvalidOperationException.
    ''' </summary>
    Public Overridable Overloads Function Update(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Update
        Throw New System.InvalidOperationException()
    End Function

    ''' <summary>
    ''' Builds the three named filter parameters once, with types but no values, and returns the
    ''' same array on later calls. The caller sets Value on each, in the order PLU code,
    ''' barcode, accounting code, before using Fill(dataSet) or FillPage(dataSet, startRow,
    ''' maxRows).
    ''' </summary>
    Public Overridable Function GetFillParameters() As IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim param1 As SqlParameter
            param1 = New SqlParameter("strProductPLUCode", SqlDbType.VarChar)
            Dim param2 As SqlParameter
            param2 = New SqlParameter("lngProductEANBarcode", SqlDbType.BigInt)
            Dim param3 As SqlParameter
            param3 = New SqlParameter("strProductAccountingCode", SqlDbType.VarChar)
            Me.fillDataParameters = New SqlClient.SqlParameter() {param1, param2, param3}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Fills every matching row. A maxRows of -1 means no TOP clause and a read loop that never
    ''' reaches its row limit. The function returns the number of rows added.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As ProductSearchViewDataSet, _
                    ByVal strProductPLUCode As String, _
                    ByVal lngProductEANBarcode As Long, _
                    ByVal strProductAccountingCode As String _
    ) As Integer Implements IProductSearchViewDataAdapter.Fill
        ProductSearchViewSet = dataSet
        ' Initialize clears the filter fields, so the arguments must be stored after this
        ' call, not before.
        Initialize()
        m_strProductPLUCode = strProductPLUCode
        m_lngProductEANBarcode = lngProductEANBarcode
        m_strProductAccountingCode = strProductAccountingCode
        Dim rowsBefore As Integer = dataSet.Product.Rows.Count
        Try
            ' Start 0 and max -1 select the unpaged SELECT branch in executePrivate.
            executePrivate(0, -1)
        Finally
            ' Disposes dsDefault even when the query throws; executePrivate has already called
            ' Cleanup at its own end on the normal path.
            Me.Cleanup()
        End Try
        Return dataSet.Product.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Same as Fill, but passes startRow and maxRows through, so executePrivate adds at most
    ''' maxRows rows after skipping the first startRow matches. Also returns 0.
    ''' </summary>
    Public Overridable Overloads Function FillPage(ByVal dataSet As ProductSearchViewDataSet, _
                    ByVal strProductPLUCode As String, _
                    ByVal lngProductEANBarcode As Long, _
                    ByVal strProductAccountingCode As String, _
                    ByVal startRow As Integer, _
                    ByVal maxRows As Integer _
    ) As Integer Implements IProductSearchViewDataAdapter.FillPage
        ProductSearchViewSet = dataSet
        Initialize()
        m_strProductPLUCode = strProductPLUCode
        m_lngProductEANBarcode = lngProductEANBarcode
        m_strProductAccountingCode = strProductAccountingCode
        Try
            executePrivate(startRow, maxRows)
        Finally
            Me.Cleanup()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Counts the rows that match the same filters as Fill without reading them; it does not
    ''' call Initialize and does not use Transaction.
    ''' </summary>
    Public Overridable Function GetRecordCount(ByVal strProductPLUCode As String, _
                    ByVal lngProductEANBarcode As Long, _
                    ByVal strProductAccountingCode As String) As Integer

        Return GetInternalRecordCount(strProductPLUCode, _
                    lngProductEANBarcode, _
                    strProductAccountingCode _
        )
    End Function

    ''' <summary>
    ''' Builds a COUNT(*) over the same three-table join and filter rules as executePrivate. The
    ''' two copies of the WHERE logic must change together, or the count and the filled rows
    ''' will disagree. Neither string argument may be Nothing, since .Length is read on both.
    ''' </summary>
    Private Function GetInternalRecordCount(ByVal strProductPLUCode As String, _
                                    ByVal lngProductEANBarcode As Long, _
                                    ByVal strProductAccountingCode As String) As Integer
        ' The inner joins leave out products with no matching ProductPackaging or ProductType
        ' row, from both the count and the fill.
        scmdbuf = "SELECT COUNT(*) FROM ((" & _
            "[Product] T1 INNER JOIN [ProductPackaging] T2 ON T2.[ProductPackagingID] = T1.[ProductPackagingID]) " & _
            "INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T1.[ProductTypeID])"
        sWhereString = ""
        ' An empty PLU code adds no condition.
        If strProductPLUCode.Length <> 0 Then

            ' A non-empty sWhereString means an earlier condition exists, so this one is
            ' joined as ' and ( ... )'; otherwise it starts the clause bare.
            If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
                ' Single quotes are doubled before the text is embedded in the literal. The
                ' value is then trimmed on the right and padded with % through
                ' StringUtil.PadRight, so LIKE matches it as a prefix; for example 'AB'
                ' becomes AB followed by 14 % signs.
                sWhereString = sWhereString & " and (T1.[ProductPLUCode] like '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "')"
            Else

                sWhereString = sWhereString & "T1.[ProductPLUCode] like '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "'"
            End If
        End If

        ' A barcode of zero is read as no filter, so a product whose barcode is 0 cannot be
        ' found by barcode.
        If lngProductEANBarcode <> 0 Then

            If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
                ' The number is written into the SQL as text through StringUtil.Str(value, 12,
                ' 0) and compared for equality.
                sWhereString = sWhereString & " and (T1.[ProductEANBarcode] = " & Deklarit.Utils.StringUtil.Str(lngProductEANBarcode, 12, 0) & ")"
            Else

                sWhereString = sWhereString & "T1.[ProductEANBarcode] = " & Deklarit.Utils.StringUtil.Str(lngProductEANBarcode, 12, 0)
            End If
        End If

        ' The accounting code gets % on both sides, so it matches anywhere in the column,
        ' while the PLU code matches only as a prefix.
        If strProductAccountingCode.Length <> 0 Then

            If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
                ' With PLU 'AB' and accounting code 'X1', the clause reads T1.[ProductPLUCode]
                ' like 'AB%…' and (T1.[ProductAccountingCode] like '%' + 'X1%…' + '%').
                sWhereString = sWhereString & " and (T1.[ProductAccountingCode] like '%' + '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "' + '%')"
            Else

                sWhereString = sWhereString & "T1.[ProductAccountingCode] like '%' + '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "' + '%'"
            End If
        End If

        ' With no filters, no WHERE is added and every joined product is counted.
        If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
            scmdbuf = scmdbuf & " WHERE " & sWhereString
        End If

        scmdbuf = scmdbuf & ""
        ' Always opens its own read-only connection, outside any Transaction.
        connProductSelect1 = dsDefault.GetReadOnlyConnection()
        ProductSelect1 = Nothing
        Try
            cmProductSelect1 = connProductSelect1.GetCommand(scmdbuf, False)
            cmProductSelect1.ErrorMask = Deklarit.Data.ErrorMask.IgnoreNoRecord
            ProductSelect1 = cmProductSelect1.FetchData()
            ' A null count is read as 0.
            If ProductSelect1.IsDBNull(0) Then
                m_RecordCount = 0
            Else
                m_RecordCount = ProductSelect1.GetInt32(0)
            End If
        Finally
            ' The reader and the connection are both closed before the count is returned.
            If Not (ProductSelect1 Is Nothing) Then ProductSelect1.Close()
            dsDefault.CloseConnection(connProductSelect1)
        End Try

        Return m_RecordCount
    End Function

    ''' <summary>
    ''' IDataAdapter entry point. The given DataSet is cast with TryCast to the typed
    ''' ProductSearchViewSet field; a plain DataSet is filled through a new typed set and
    ''' merged. The call then goes to the
    ''' typed Fill overload, which reads its filters from the fill parameters.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IProductSearchViewDataAdapter.Fill
        If dataSet Is Nothing Then
            Throw New ArgumentNullException("dataSet")
        End If
        ProductSearchViewSet = TryCast(dataSet, ProductSearchViewDataSet)
        If Not (ProductSearchViewSet Is Nothing) Then
            Return Fill(ProductSearchViewSet)
        Else
            ProductSearchViewSet = New RALBETO.ProductSearchViewDataSet()
            Dim rowsLoaded As Integer = Fill(ProductSearchViewSet)
            dataSet.Merge(ProductSearchViewSet)
            Return rowsLoaded
        End If
    End Function

    ''' <summary>
    ''' Same routing as the untyped Fill, ending in the typed FillPage that reads its filters
    ''' from the fill parameters.
    ''' </summary>
    Public Overridable Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ProductSearchViewSet = TryCast(dataSet, ProductSearchViewDataSet)
        If Not (ProductSearchViewSet Is Nothing) Then
            Return FillPage(ProductSearchViewSet, startRow, maxRows)
        Else
            ProductSearchViewSet = New RALBETO.ProductSearchViewDataSet()
            FillPage(ProductSearchViewSet, startRow, maxRows)
            dataSet.Merge(ProductSearchViewSet)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Parses the barcode parameter's value text with Long.Parse, so that value must hold an
    ''' integer; the PLU and accounting values are used through ToString. Throws
    ''' ArgumentException if GetFillParameters has not been called.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As ProductSearchViewDataSet) As Integer
        If Not (fillDataParameters Is Nothing) Then
            Return Fill(dataSet, fillDataParameters(0).Value.ToString(), Long.Parse(fillDataParameters(1).Value.ToString()), fillDataParameters(2).Value.ToString())
        Else
            Throw New ArgumentException()
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Paged counterpart of the overload above, with the same parameter reading and the same
    ''' ArgumentException.
    ''' </summary>
    Public Overridable Overloads Function FillPage(ByVal dataSet As ProductSearchViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        If Not (fillDataParameters Is Nothing) Then
            FillPage(dataSet, fillDataParameters(0).Value.ToString(), Long.Parse(fillDataParameters(1).Value.ToString()), fillDataParameters(2).Value.ToString(), startRow, maxRows)
        Else
            Throw New ArgumentException()
        End If
        Return 0
    End Function

    ' Code for Select Statement of Fill Method

    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

        ' Rebuilds the WHERE text from the filter fields by the same rules as
        ' GetInternalRecordCount: a prefix LIKE on the PLU code, equality on a non-zero
        ' barcode, and a contains LIKE on the accounting code.
        sDynWhereString = ""
        sWhereString = ""
        If m_strProductPLUCode.Length <> 0 Then

            If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
                sWhereString = sWhereString & " and (T1.[ProductPLUCode] like '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(m_strProductPLUCode, "'", "''")), 16, "%") & "')"
            Else

                sWhereString = sWhereString & "T1.[ProductPLUCode] like '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(m_strProductPLUCode, "'", "''")), 16, "%") & "'"
            End If
        End If

        If m_lngProductEANBarcode <> 0 Then

            If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
                sWhereString = sWhereString & " and (T1.[ProductEANBarcode] = " & Deklarit.Utils.StringUtil.Str(m_lngProductEANBarcode, 12, 0) & ")"
            Else

                sWhereString = sWhereString & "T1.[ProductEANBarcode] = " & Deklarit.Utils.StringUtil.Str(m_lngProductEANBarcode, 12, 0)
            End If
        End If

        If m_strProductAccountingCode.Length <> 0 Then

            If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
                sWhereString = sWhereString & " and (T1.[ProductAccountingCode] like '%' + '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(m_strProductAccountingCode, "'", "''")), 20, "%") & "' + '%')"
            Else

                sWhereString = sWhereString & "T1.[ProductAccountingCode] like '%' + '" & Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(Deklarit.Utils.StringUtil.StringReplace(m_strProductAccountingCode, "'", "''")), 20, "%") & "' + '%'"
            End If
        End If

        ' sDynWhereString carries the leading ' WHERE ' so it can be appended directly after
        ' the FROM clause; with no filter it stays empty.
        If "".TrimEnd(" ") <> sWhereString.TrimEnd(" ") Then
            sDynWhereString = sDynWhereString & " WHERE " & sWhereString
        End If

        ' The order strings stay empty, so none of the generated SELECTs has an ORDER BY
        ' clause.
        sDynOrderString = ""
        sDynRevOrderString = ""
        sDynOrderString = sDynOrderString & ""
        sDynRevOrderString = sDynRevOrderString & ""
        sWhereSep = ""
        ' sWhereSep decides how the paging NOT IN condition attaches: as another AND when a
        ' filter exists, or as the first WHERE when none does.
        If sDynWhereString.TrimEnd(" ") <> "".TrimEnd(" ") Then
            sWhereSep = " AND "
        Else
            sWhereSep = " WHERE "
        End If

        ' A maxRows of zero or more selects a paged query; a negative value, such as the -1
        ' that Fill passes, reads everything.
        If maxRows >= 0 Then
            ' First page: a plain TOP maxRows. For example, maxRows 25 yields SELECT TOP 25
            ' ... with the filter appended.
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], " & _
                "T1.[ProductAccountingCode], T1.[ProductTypeID], T3.[ProductType], T1.[ProductDescription], T1.[ProductPackagingID], T2.[ProductPackaging], " & _
                "T1.[ProductInactive], T1.[ProductPrice], T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4], T1.[PriceLvl5], T1.[PriceLvl6], " & _
                "T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9], T1.[PriceLvl10], T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl14], " & _
                "T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[PriceLvl19], T1.[PriceLvl20], T1.[ProductWeightBased] FROM (([Product] T1 " & _
                "INNER JOIN [ProductPackaging] T2 ON T2.[ProductPackagingID] = T1.[ProductPackagingID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = " & _
                "T1.[ProductTypeID])" & sDynWhereString & sDynOrderString
            Else
                ' Later pages: the outer query returns the products whose ID is among the
                ' first maxRows matching IDs that are not among the first startRow matching
                ' IDs. For startRow 50 and maxRows 25, it skips 50 IDs and keeps the next 25,
                ' in whatever order the server returns them.
                scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], " & _
                "T1.[ProductAccountingCode], T1.[ProductTypeID], T3.[ProductType], T1.[ProductDescription], T1.[ProductPackagingID], T2.[ProductPackaging], " & _
                "T1.[ProductInactive], T1.[ProductPrice], T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4], T1.[PriceLvl5], T1.[PriceLvl6], " & _
                "T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9], T1.[PriceLvl10], T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl14], " & _
                "T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[PriceLvl19], T1.[PriceLvl20], T1.[ProductWeightBased] FROM (([Product] T1 " & _
                "INNER JOIN [ProductPackaging] T2 ON T2.[ProductPackagingID] = T1.[ProductPackagingID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = " & _
                "T1.[ProductTypeID]) WHERE T1.[ProductID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[ProductID]  FROM (([Product] T1 INNER JOIN " & _
                "[ProductPackaging] T2 ON T2.[ProductPackagingID] = T1.[ProductPackagingID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T1.[ProductTypeID])" & sDynWhereString & sWhereSep & "T1.[ProductID] NOT IN ( SELECT TOP " & startRow.ToString() & " T1.[ProductID] " & _
                " FROM (([Product] T1 INNER JOIN [ProductPackaging] T2 ON T2.[ProductPackagingID] = T1.[ProductPackagingID]) " & _
                "INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T1.[ProductTypeID])" & sDynWhereString & sDynOrderString & ")" & sDynOrderString & ")" & sDynOrderString
            End If
        Else
            ' Unpaged query: the same columns and joins, with only the filter applied.
            scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], " & _
          "T1.[ProductAccountingCode], T1.[ProductTypeID], T3.[ProductType], T1.[ProductDescription], T1.[ProductPackagingID], T2.[ProductPackaging], " & _
          "T1.[ProductInactive], T1.[ProductPrice], T1.[PriceLvl1], T1.[PriceLvl2], T1.[PriceLvl3], T1.[PriceLvl4], T1.[PriceLvl5], T1.[PriceLvl6], " & _
          "T1.[PriceLvl7], T1.[PriceLvl8], T1.[PriceLvl9], T1.[PriceLvl10], T1.[PriceLvl11], T1.[PriceLvl12], T1.[PriceLvl13], T1.[PriceLvl14], " & _
          "T1.[PriceLvl15], T1.[PriceLvl16], T1.[PriceLvl17], T1.[PriceLvl18], T1.[PriceLvl19], T1.[PriceLvl20], T1.[ProductWeightBased] FROM (([Product] T1 " & _
          "INNER JOIN [ProductPackaging] T2 ON T2.[ProductPackagingID] = T1.[ProductPackagingID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = " & _
          "T1.[ProductTypeID])" & sDynWhereString & sDynOrderString
        End If
        ' When a transaction is set, the read runs on that transaction's connection and within
        ' it; otherwise a new read-only connection is opened.
        If Not (daCurrentTransaction Is Nothing) Then
            connProductSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connProductSelect2 = dsDefault.GetReadOnlyConnection()
        End If
        cmProductSelect2 = connProductSelect2.GetCommand(scmdbuf, False)
        cmProductSelect2.ErrorMask = Deklarit.Data.ErrorMask.IgnoreNoRecord
        ProductSelect2 = cmProductSelect2.FetchData()
        ' rowsAdded counts the rows added. With maxRows -1 it never equals maxRows, so only
        ' HasMoreRows ends the loop, while a paged call stops after maxRows rows even if the
        ' reader has more.
        Dim rowsAdded As Integer = 0
        While cmProductSelect2.HasMoreRows AndAlso rowsAdded <> maxRows
            ' Column indexes 0 to 31 follow the order of the SELECT list; adding or moving a
            ' selected column means renumbering these reads.
            m_ProductID = dsDefault.Db.GetInt32(ProductSelect2, 0, m__ProductIDIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(ProductSelect2, 1, m__ProductPLUCodeIsNull)
            m_ProductEANBarcode = dsDefault.Db.GetInt64(ProductSelect2, 2, m__ProductEANBarcodeIsNull)
            m_ProductAccountingCode = dsDefault.Db.GetString(ProductSelect2, 3, m__ProductAccountingCodeIsNull)
            m_ProductTypeID = dsDefault.Db.GetInt32(ProductSelect2, 4, m__ProductTypeIDIsNull)
            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 5, m__ProductTypeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductDescriptionIsNull)
            m_ProductPackagingID = dsDefault.Db.GetInt32(ProductSelect2, 7, m__ProductPackagingIDIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 8, m__ProductPackagingIsNull)
            m_ProductInactive = dsDefault.Db.GetBoolean(ProductSelect2, 9, m__ProductInactiveIsNull)
            m_ProductPrice = dsDefault.Db.GetDecimal(ProductSelect2, 10, m__ProductPriceIsNull)
            m_PriceLvl1 = dsDefault.Db.GetDecimal(ProductSelect2, 11, m__PriceLvl1IsNull)
            m_PriceLvl2 = dsDefault.Db.GetDecimal(ProductSelect2, 12, m__PriceLvl2IsNull)
            m_PriceLvl3 = dsDefault.Db.GetDecimal(ProductSelect2, 13, m__PriceLvl3IsNull)
            m_PriceLvl4 = dsDefault.Db.GetDecimal(ProductSelect2, 14, m__PriceLvl4IsNull)
            m_PriceLvl5 = dsDefault.Db.GetDecimal(ProductSelect2, 15, m__PriceLvl5IsNull)
            m_PriceLvl6 = dsDefault.Db.GetDecimal(ProductSelect2, 16, m__PriceLvl6IsNull)
            m_PriceLvl7 = dsDefault.Db.GetDecimal(ProductSelect2, 17, m__PriceLvl7IsNull)
            m_PriceLvl8 = dsDefault.Db.GetDecimal(ProductSelect2, 18, m__PriceLvl8IsNull)
            m_PriceLvl9 = dsDefault.Db.GetDecimal(ProductSelect2, 19, m__PriceLvl9IsNull)
            m_PriceLvl10 = dsDefault.Db.GetDecimal(ProductSelect2, 20, m__PriceLvl10IsNull)
            m_PriceLvl11 = dsDefault.Db.GetDecimal(ProductSelect2, 21, m__PriceLvl11IsNull)
            m_PriceLvl12 = dsDefault.Db.GetDecimal(ProductSelect2, 22, m__PriceLvl12IsNull)
            m_PriceLvl13 = dsDefault.Db.GetDecimal(ProductSelect2, 23, m__PriceLvl13IsNull)
            m_PriceLvl14 = dsDefault.Db.GetDecimal(ProductSelect2, 24, m__PriceLvl14IsNull)
            m_PriceLvl15 = dsDefault.Db.GetDecimal(ProductSelect2, 25, m__PriceLvl15IsNull)
            m_PriceLvl16 = dsDefault.Db.GetDecimal(ProductSelect2, 26, m__PriceLvl16IsNull)
            m_PriceLvl17 = dsDefault.Db.GetDecimal(ProductSelect2, 27, m__PriceLvl17IsNull)
            m_PriceLvl18 = dsDefault.Db.GetDecimal(ProductSelect2, 28, m__PriceLvl18IsNull)
            m_PriceLvl19 = dsDefault.Db.GetDecimal(ProductSelect2, 29, m__PriceLvl19IsNull)
            m_PriceLvl20 = dsDefault.Db.GetDecimal(ProductSelect2, 30, m__PriceLvl20IsNull)
            m_ProductWeightBased = dsDefault.Db.GetBoolean(ProductSelect2, 31, m__ProductWeightBasedIsNull)
            m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 8, m__ProductPackagingIsNull)
            m_ProductType = dsDefault.Db.GetString(ProductSelect2, 5, m__ProductTypeIsNull)
            rowProduct = ProductSearchViewSet.Product.NewProductRow()
            ' IIf evaluates both branches, so the buffer value is always boxed; the null flag
            ' decides whether DBNull or that value is stored.
            rowProduct("ProductID") = IIf(m__ProductIDIsNull, Convert.DBNull, m_ProductID)
            rowProduct("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode)
            rowProduct("ProductEANBarcode") = IIf(m__ProductEANBarcodeIsNull, Convert.DBNull, m_ProductEANBarcode)
            rowProduct("ProductAccountingCode") = IIf(m__ProductAccountingCodeIsNull, Convert.DBNull, m_ProductAccountingCode)
            rowProduct("ProductTypeID") = IIf(m__ProductTypeIDIsNull, Convert.DBNull, m_ProductTypeID)
            rowProduct("ProductType") = IIf(m__ProductTypeIsNull, Convert.DBNull, m_ProductType)
            rowProduct("ProductDescription") = IIf(m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription)
            rowProduct("ProductPackagingID") = IIf(m__ProductPackagingIDIsNull, Convert.DBNull, m_ProductPackagingID)
            rowProduct("ProductPackaging") = IIf(m__ProductPackagingIsNull, Convert.DBNull, m_ProductPackaging)
            rowProduct("ProductInactive") = IIf(m__ProductInactiveIsNull, Convert.DBNull, m_ProductInactive)
            rowProduct("ProductPrice") = IIf(m__ProductPriceIsNull, Convert.DBNull, m_ProductPrice)
            rowProduct("PriceLvl1") = IIf(m__PriceLvl1IsNull, Convert.DBNull, m_PriceLvl1)
            rowProduct("PriceLvl2") = IIf(m__PriceLvl2IsNull, Convert.DBNull, m_PriceLvl2)
            rowProduct("PriceLvl3") = IIf(m__PriceLvl3IsNull, Convert.DBNull, m_PriceLvl3)
            rowProduct("PriceLvl4") = IIf(m__PriceLvl4IsNull, Convert.DBNull, m_PriceLvl4)
            rowProduct("PriceLvl5") = IIf(m__PriceLvl5IsNull, Convert.DBNull, m_PriceLvl5)
            rowProduct("PriceLvl6") = IIf(m__PriceLvl6IsNull, Convert.DBNull, m_PriceLvl6)
            rowProduct("PriceLvl7") = IIf(m__PriceLvl7IsNull, Convert.DBNull, m_PriceLvl7)
            rowProduct("PriceLvl8") = IIf(m__PriceLvl8IsNull, Convert.DBNull, m_PriceLvl8)
            rowProduct("PriceLvl9") = IIf(m__PriceLvl9IsNull, Convert.DBNull, m_PriceLvl9)
            rowProduct("PriceLvl10") = IIf(m__PriceLvl10IsNull, Convert.DBNull, m_PriceLvl10)
            rowProduct("PriceLvl11") = IIf(m__PriceLvl11IsNull, Convert.DBNull, m_PriceLvl11)
            rowProduct("PriceLvl12") = IIf(m__PriceLvl12IsNull, Convert.DBNull, m_PriceLvl12)
            rowProduct("PriceLvl13") = IIf(m__PriceLvl13IsNull, Convert.DBNull, m_PriceLvl13)
            rowProduct("PriceLvl14") = IIf(m__PriceLvl14IsNull, Convert.DBNull, m_PriceLvl14)
            rowProduct("PriceLvl15") = IIf(m__PriceLvl15IsNull, Convert.DBNull, m_PriceLvl15)
            rowProduct("PriceLvl16") = IIf(m__PriceLvl16IsNull, Convert.DBNull, m_PriceLvl16)
            rowProduct("PriceLvl17") = IIf(m__PriceLvl17IsNull, Convert.DBNull, m_PriceLvl17)
            rowProduct("PriceLvl18") = IIf(m__PriceLvl18IsNull, Convert.DBNull, m_PriceLvl18)
            rowProduct("PriceLvl19") = IIf(m__PriceLvl19IsNull, Convert.DBNull, m_PriceLvl19)
            rowProduct("PriceLvl20") = IIf(m__PriceLvl20IsNull, Convert.DBNull, m_PriceLvl20)
            rowProduct("ProductWeightBased") = IIf(m__ProductWeightBasedIsNull, Convert.DBNull, m_ProductWeightBased)
            AddRowProduct()
            rowsAdded = rowsAdded + 1
            ' Advancing the reader updates HasMoreRows, which the loop condition tests next.
            cmProductSelect2.HasMoreRows = ProductSelect2.Read()
        End While
        ProductSelect2.Close()
        dsDefault.CloseConnection(connProductSelect2)
        ' Disposes dsDefault; the calling Fill or FillPage then calls Cleanup again from its
        ' Finally block.
        Me.Cleanup()
    End Sub


    ''' <summary>
    ''' Disposes the adapter's single data store, which the field initializer creates only once
    ''' per instance.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Appends the built row and calls AcceptChanges so it is marked Unchanged; the filled
    ''' table therefore holds no pending inserts if it is later passed to an update.
    ''' </summary>
    Private Sub AddRowProduct()
        ProductSearchViewSet.Product.AddProductRow(rowProduct)
        rowProduct.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Resets the filter fields, the SQL strings and every row buffer and null flag to empty,
    ''' zero or False, so no state from a previous call carries into the next query.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_strProductPLUCode = ""
        m_lngProductEANBarcode = 0
        m_strProductAccountingCode = ""
        Me.scmdbuf = ""
        Me.sWhereString = ""
        Me.m_RecordCount = 0
        Me.sDynWhereString = ""
        Me.sDynOrderString = ""
        Me.sDynRevOrderString = ""
        Me.sWhereSep = ""
        Me.m__ProductIDIsNull = False
        Me.m_ProductID = 0
        Me.m__ProductPLUCodeIsNull = False
        Me.m_ProductPLUCode = ""
        Me.m__ProductEANBarcodeIsNull = False
        Me.m_ProductEANBarcode = 0
        Me.m__ProductAccountingCodeIsNull = False
        Me.m_ProductAccountingCode = ""
        Me.m__ProductTypeIDIsNull = False
        Me.m_ProductTypeID = 0
        Me.m__ProductTypeIsNull = False
        Me.m_ProductType = ""
        Me.m__ProductDescriptionIsNull = False
        Me.m_ProductDescription = ""
        Me.m__ProductPackagingIDIsNull = False
        Me.m_ProductPackagingID = 0
        Me.m__ProductPackagingIsNull = False
        Me.m_ProductPackaging = ""
        Me.m__ProductInactiveIsNull = False
        Me.m_ProductInactive = False
        Me.m__ProductPriceIsNull = False
        Me.m_ProductPrice = 0
        Me.m__PriceLvl1IsNull = False
        Me.m_PriceLvl1 = 0
        Me.m__PriceLvl2IsNull = False
        Me.m_PriceLvl2 = 0
        Me.m__PriceLvl3IsNull = False
        Me.m_PriceLvl3 = 0
        Me.m__PriceLvl4IsNull = False
        Me.m_PriceLvl4 = 0
        Me.m__PriceLvl5IsNull = False
        Me.m_PriceLvl5 = 0
        Me.m__PriceLvl6IsNull = False
        Me.m_PriceLvl6 = 0
        Me.m__PriceLvl7IsNull = False
        Me.m_PriceLvl7 = 0
        Me.m__PriceLvl8IsNull = False
        Me.m_PriceLvl8 = 0
        Me.m__PriceLvl9IsNull = False
        Me.m_PriceLvl9 = 0
        Me.m__PriceLvl10IsNull = False
        Me.m_PriceLvl10 = 0
        Me.m__PriceLvl11IsNull = False
        Me.m_PriceLvl11 = 0
        Me.m__PriceLvl12IsNull = False
        Me.m_PriceLvl12 = 0
        Me.m__PriceLvl13IsNull = False
        Me.m_PriceLvl13 = 0
        Me.m__PriceLvl14IsNull = False
        Me.m_PriceLvl14 = 0
        Me.m__PriceLvl15IsNull = False
        Me.m_PriceLvl15 = 0
        Me.m__PriceLvl16IsNull = False
        Me.m_PriceLvl16 = 0
        Me.m__PriceLvl17IsNull = False
        Me.m_PriceLvl17 = 0
        Me.m__PriceLvl18IsNull = False
        Me.m_PriceLvl18 = 0
        Me.m__PriceLvl19IsNull = False
        Me.m_PriceLvl19 = 0
        Me.m__PriceLvl20IsNull = False
        Me.m_PriceLvl20 = 0
        Me.m__ProductWeightBasedIsNull = False
        Me.m_ProductWeightBased = False
        ' An explicitly set Transaction takes precedence. Otherwise the value stored in the
        ' thread's "_Deklarit_Transaction" data slot is used, and if that is Nothing,
        ' executePrivate opens its own connection.
        If Me.Transaction Is Nothing Then
            Me.Transaction = Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction"))
        End If
    End Sub

End Class

''' <summary>
''' What callers reach on ProductSearchViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductSearchViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As ProductSearchViewDataSet, ByVal strProductPLUCode As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String) As Integer
  Function FillPage(ByVal dataSet As ProductSearchViewDataSet, ByVal strProductPLUCode As String, ByVal lngProductEANBarcode As Long, ByVal strProductAccountingCode As String, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
