Imports Microsoft.VisualBasic
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading

''' <summary>
''' Read-only ADO.NET adapter over the Product table and its lookup tables. Callers can pass the six
''' filters straight to the typed Fill and FillPage overloads. They can also set the filters through
''' GetFillParameters and call the overloads that take only a data set. Each fill resets state in
''' Initialize, copies the filters into fields, builds and runs the SELECT in executePrivate, and
''' disposes the data store in Cleanup. Inheriting MarshalByRefObject lets instances be used by
''' reference across application domain boundaries.
''' </summary>
Public Class ProductViewDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter
	Implements IProductViewDataAdapter

	''' <summary>
	''' Target typed data set for the current fill; executePrivate and AddRowProduct add rows to its
	''' Product table.
	''' </summary>
	Private ProductViewSet As ProductViewDataSet
	''' <summary>
	''' When set, executePrivate runs its query on this transaction's connection. Initialize fills
	''' it from the thread's named data slot while it is empty.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction
	''' <summary>
	''' Created lazily by GetFillParameters. The overloads without filter arguments read its values
	''' by position 0 to 5, and they throw ArgumentException while it is Nothing.
	''' </summary>
	Private fillDataParameters As SqlParameter()
	''' <summary>
	''' Row being built for the current reader record; AddRowProduct adds it to the table.
	''' </summary>
	Private rowProduct As ProductViewDataSet.ProductRow

	''' <summary>
	''' Product type filter used by executePrivate; 0 adds no ProductTypeID condition.
	''' </summary>
	Dim m_intProductType As Integer

	Public Sub New()
		' One data store per instance, built from SqlServerHandler and the configured connection
		' string; GetInternalRecordCount and executePrivate both take connections from it.
		dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
	End Sub

	Public Property Transaction() As IDbTransaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal value As IDbTransaction)
			daCurrentTransaction = value
		End Set
	End Property

	''' <summary>
	''' The setter discards its value, so the getter always reports Passthrough.
	''' </summary>
	Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
		Get
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As System.Data.MissingMappingAction)
		End Set
	End Property

	''' <summary>
	''' The setter discards its value, so the getter always reports Ignore.
	''' </summary>
	Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As System.Data.MissingSchemaAction)
		End Set
	End Property

	''' <summary>
	''' A new empty collection is returned on each call, so mappings added to it are not kept.
	''' </summary>
	ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection()
		End Get
	End Property

	Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
		Dim tables As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}

		dataSet.Tables.CopyTo(tables, 0)

		Return tables
	End Function

	''' <summary>
	''' The adapter only reads; Update always throws InvalidOperationException.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
		Throw New System.InvalidOperationException()
	End Function

	''' <summary>
	''' The six parameters are built once, and the same array is returned afterwards, so values set
	''' on them persist across later Fill calls. Their order is PLU code, barcode, description,
	''' accounting code, inactive flag and product type, and it must match the positional reads in
	''' Fill and FillPage.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
			Dim parameterStrProductPLUCode As New SqlParameter("strProductPLUCode", SqlDbType.VarChar)
			Dim parameterLngProductEANBarcode As New SqlParameter("lngProductEANBarcode", SqlDbType.BigInt)
			Dim parameterStrProductDescription As New SqlParameter("strProductDescription", SqlDbType.VarChar)
			Dim parameterStrProductAccountingCode As New SqlParameter("strProductAccountingCode", SqlDbType.VarChar)
			Dim parameterBlnInactive As New SqlParameter("blnInactive", SqlDbType.Bit)
			Dim parameterIntProductType As New SqlParameter("intProductType", SqlDbType.Int)
			fillDataParameters = New SqlParameter() _
			{parameterStrProductPLUCode, parameterLngProductEANBarcode, parameterStrProductDescription, parameterStrProductAccountingCode, parameterBlnInactive, parameterIntProductType}
		End If
		Return fillDataParameters
	End Function

	''' <summary>
	''' Empty strings and a zero barcode or type add no condition, while blnInactive always filters.
	''' String arguments must not be Nothing, because executePrivate reads their Length.
	''' </summary>
	Public Overridable Function Fill( _
		ByVal dataSet As ProductViewDataSet, _
		ByVal strProductPLUCode As String, _
		ByVal lngProductEANBarcode As Long, _
		ByVal strProductDescription As String, _
		ByVal strProductAccountingCode As String, _
		ByVal blnInactive As Boolean, _
		ByVal intProductType As Integer _
		) As Integer Implements IProductViewDataAdapter.Fill

		ProductViewSet = dataSet

		' Initialize must run before the filters are copied, because it resets those same fields
		' to empty and zero and would wipe them.
		Initialize()

		' Fill input fields with data
		m_strProductPLUCode = strProductPLUCode
		m_lngProductEANBarcode = lngProductEANBarcode
		m_strProductDescription = strProductDescription
		m_strProductAccountingCode = strProductAccountingCode
		m_blnInactive = blnInactive
		m_intProductType = intProductType

		Dim rowsBefore As Integer = dataSet.Product.Rows.Count
		' Execute the code
		Try
			' startRow 0 with maxRows -1 selects without TOP, and the read loop never reaches -1,
			' so every matching row is loaded.
			executePrivate(0, -1)
		Finally
			' The Finally block disposes the data store even when the query or a row conversion
			' throws.
			Cleanup()
		End Try

		' Returns the number of rows this call added to the table.
		Return dataSet.Product.Rows.Count - rowsBefore
	End Function

	''' <summary>
	''' Same flow as Fill, but it passes the paging values on. maxRows -1 means no limit. With
	''' startRow 0 a TOP clause limits the rows. A larger startRow first skips that many matching
	''' product IDs.
	''' </summary>
	Public Overridable Function FillPage( _
		ByVal dataSet As ProductViewDataSet, _
		ByVal strProductPLUCode As String, _
		ByVal lngProductEANBarcode As Long, _
		ByVal strProductDescription As String, _
		ByVal strProductAccountingCode As String, _
		ByVal blnInactive As Boolean, _
		ByVal intProductType As Integer, _
		ByVal startRow As Integer, _
		ByVal maxRows As Integer _
		) As Integer Implements IProductViewDataAdapter.FillPage

		ProductViewSet = dataSet

		Initialize()

		' Fill input fields with data
		m_strProductPLUCode = strProductPLUCode
		m_lngProductEANBarcode = lngProductEANBarcode
		m_strProductDescription = strProductDescription
		m_strProductAccountingCode = strProductAccountingCode
		m_blnInactive = blnInactive
		m_intProductType = intProductType

		' Execute the code
		Try
			executePrivate(startRow, maxRows)
		Finally
			Cleanup()
		End Try

		Return 0
	End Function

	''' <summary>
	''' Builds the same FROM and WHERE clauses as executePrivate, so the count matches a Fill with
	''' the same filters. It always opens its own read-only connection and does not use Transaction.
	''' The result is kept in m_RecordCount and returned.
	''' </summary>
	Private Function GetInternalRecordCount( _
		ByVal strProductPLUCode As String, _
		ByVal lngProductEANBarcode As Long, _
		ByVal strProductDescription As String, _
		ByVal strProductAccountingCode As String, _
		ByVal blnInactive As Boolean, _
		ByVal intProductType As Integer _
	) As Integer

		scmdbuf = "SELECT COUNT(*) " & _
				"FROM ((((([Product] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductArea] T3 ON T3.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T1.[ProductGroupID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T6 ON T6.[ProductPackagingID] = T1.[ProductPackagingID])"

		' The inactive condition is always present: False counts only active products and True
		' only inactive ones.
		scmdbuf = scmdbuf & " WHERE (T1.[ProductInactive] = " & IIf(blnInactive, "1", "0") & ")"

		sWhereString = ""
		' Throws NullReferenceException if the argument is Nothing. For example, "AB  " is trimmed
		' to "AB" and padded with 14 "%" to 16 characters, and the extra leading and trailing '%'
		' make this a contains-match.
		If strProductPLUCode.Length <> 0 Then
			' Doubling each single quote keeps the typed value inside the SQL string literal.
			sWhereString = sWhereString & " and (T1.[ProductPLUCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductPLUCode, "'", "''")), 16, "%") & "' + '%')"
		End If

		' A barcode of 0 means no barcode filter. Any other value is compared for equality,
		' formatted by StringUtil.Str with length 12 and no decimals.
		If lngProductEANBarcode <> 0 Then
			sWhereString = sWhereString & " and (T1.[ProductEANBarcode] = " & StringUtil.Str(CDec(lngProductEANBarcode), 12, 0) & ")"
		End If

		If strProductDescription.Length <> 0 Then
			' The same contains-match as the PLU code, but padded to 500 characters.
			sWhereString = sWhereString & " and (T1.[ProductDescription] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductDescription, "'", "''")), 500, "%") & "' + '%')"
		End If

		If strProductAccountingCode.Length <> 0 Then
			' There is no leading '%', so this is a prefix match: "4000" becomes "4000" followed
			' by 16 "%" and matches codes that start with 4000.
			sWhereString = sWhereString & " and (T1.[ProductAccountingCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(strProductAccountingCode, "'", "''")), 20, "%") & "')"
		End If

		If intProductType <> 0 Then
			' A type of 0 means any type; otherwise the ProductTypeID must be equal, formatted
			' with length 5.
			sWhereString = sWhereString & " and (T1.[ProductTypeID] = " & StringUtil.Str(CDec(intProductType), 5, 0) & ")"
		End If
		scmdbuf = scmdbuf & sWhereString
		scmdbuf = scmdbuf & ""

		connProductSelect1 = dsDefault.GetReadOnlyConnection()
		ProductSelect1 = Nothing
		Try
			cmProductSelect1 = connProductSelect1.GetCommand(scmdbuf, False)
			cmProductSelect1.ErrorMask = ErrorMask.SkipSecurityCheckedColumns

			ProductSelect1 = cmProductSelect1.FetchData()
			' A null count is reported as 0.
			If ProductSelect1.IsDBNull(0) Then
				m_RecordCount = 0
			Else
				m_RecordCount = ProductSelect1.GetInt32(0)
			End If
		Finally
			' The reader is closed before its connection is handed back to the data store.
			If Not ProductSelect1 Is Nothing Then
				ProductSelect1.Close()
			End If
			dsDefault.CloseConnection(connProductSelect1)
		End Try
		Return m_RecordCount

	End Function

	''' <summary>
	''' Public entry with the same filter rules as Fill. Pairing it with FillPage gives page
	''' offsets: a count of 45 with pages of 20 rows means startRow 0, 20 and 40.
	''' </summary>
	Public Overridable Function GetRecordCount( _
		ByVal strProductPLUCode As String, _
		ByVal lngProductEANBarcode As Long, _
		ByVal strProductDescription As String, _
		ByVal strProductAccountingCode As String, _
		ByVal blnInactive As Boolean, _
		ByVal intProductType As Integer _
	) As Integer Implements IProductViewDataAdapter.GetRecordCount

		Return GetInternalRecordCount( _
			strProductPLUCode, _
			lngProductEANBarcode, _
			strProductDescription, _
			strProductAccountingCode, _
			blnInactive, _
			intProductType _
			)
	End Function

	''' <summary>
	''' When the caller passes a plain DataSet, a typed set is filled and then merged into it; a
	''' typed argument is filled directly. Either way the filters come from GetFillParameters.
	''' Fill(ProductViewSet) binds to the ProductViewDataSet overload because of the field's
	''' declared type.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IProductViewDataAdapter.Fill
		ProductViewSet = TryCast(dataSet, ProductViewDataSet)

		If (ProductViewSet Is Nothing) Then
			ProductViewSet = New ProductViewDataSet()

			Dim rowsLoaded As Integer = Fill(ProductViewSet)
			' Merge copies the filled Product table, schema and rows, into the caller's data set.
			dataSet.Merge(ProductViewSet)
			Return rowsLoaded
		End If

		Return Fill(ProductViewSet)
	End Function

	''' <summary>
	''' Paged form of the DataSet overload; startRow and maxRows pass through unchanged.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		ProductViewSet = TryCast(dataSet, ProductViewDataSet)

		If (ProductViewSet Is Nothing) Then
			ProductViewSet = New ProductViewDataSet()

			FillPage(ProductViewSet, startRow, maxRows)
			dataSet.Merge(ProductViewSet)
			Return 0
		End If

		Return FillPage(ProductViewSet, startRow, maxRows)
	End Function

	''' <summary>
	''' Each parameter Value is read through ToString, so all six must be set after
	''' GetFillParameters. A Nothing value throws NullReferenceException. The barcode and type must
	''' parse as whole numbers, and the inactive flag as "True" or "False", or Parse throws
	''' FormatException.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As ProductViewDataSet) As Integer
		If (Not fillDataParameters Is Nothing) Then
			Return Fill( _
				dataSet, _
				fillDataParameters(0).Value.ToString(), _
				Long.Parse(fillDataParameters(1).Value.ToString()), _
				fillDataParameters(2).Value.ToString(), _
				fillDataParameters(3).Value.ToString(), _
				Boolean.Parse(fillDataParameters(4).Value.ToString()), _
				Integer.Parse(fillDataParameters(5).Value.ToString()) _
			)
		Else
			' Reached when GetFillParameters was never called on this instance.
			Throw New System.ArgumentException()
		End If
		Return 0
	End Function

	''' <summary>
	''' Paged twin of the overload above, with the same parameter rules.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As ProductViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		If (Not fillDataParameters Is Nothing) Then
			FillPage( _
				dataSet, _
				fillDataParameters(0).Value.ToString(), _
				Long.Parse(fillDataParameters(1).Value.ToString()), _
				fillDataParameters(2).Value.ToString(), _
				fillDataParameters(3).Value.ToString(), _
				Boolean.Parse(fillDataParameters(4).Value.ToString()), _
				Integer.Parse(fillDataParameters(5).Value.ToString()), _
				startRow, _
				maxRows _
			)
		Else
			Throw New System.ArgumentException()
		End If
		Return 0
	End Function

	' Read-only connection for the Select command
	Private connProductSelect2 As Deklarit.Data.ReadOnlyConnection

	' Read-only command for the Select command
	Private cmProductSelect2 As Deklarit.Data.ReadOnlyCommand

	' DataReader for the Select2 command
	Private ProductSelect2 As IDataReader

	' Defines fields for data access
	Dim m_ProductID As Integer
	Dim m_ProductTypeID As Integer
	Dim m_ProductPackagingID As Integer
	Dim m_ProductAreaID As Integer
	Dim m_ProductGroupID As Integer
	''' <summary>
	''' Int16, to match the GetInt16 read of column 16.
	''' </summary>
	Dim m_CompanyTypeID As Int16
	Dim m_ProductEANBarcode As Int64
	Dim m_ProductPrice As Decimal

	Dim m_ProductPLUCode As String
	Dim m_ProductAccountingCode As String
	Dim m_ProductDescription As String
	Dim m_CompanyTypeDesc As String
	Dim m_ProductType As String
	Dim m_ProductAreaDescription As String
	Dim m_ProductGroupDescription As String
	Dim m_ProductPackaging As String
	Dim m_CyhperType As String
	Dim m_ProductWeightBased As Boolean
	Dim m_ProductInactive As Boolean

	' Declare input variables
	Dim m_strProductPLUCode As String
	''' <summary>
	''' Barcode filter; 0 adds no condition.
	''' </summary>
	Dim m_lngProductEANBarcode As Int64
	Dim m_strProductDescription As String
	Dim m_strProductAccountingCode As String
	Dim m_blnInactive As Boolean

	' Declare local variables
	Dim scmdbuf As String
	''' <summary>
	''' Shared by GetInternalRecordCount and executePrivate; each resets it to "" before building
	''' its conditions.
	''' </summary>
	Dim sWhereString As String
	Dim m_RecordCount As Integer

	' Declare local variables
	Dim sDynWhereString As String
	''' <summary>
	''' Both order strings stay empty, so no ORDER BY is ever appended.
	''' </summary>
	Dim sDynOrderString As String
	Dim sDynRevOrderString As String
	Dim sWhereSep As String

	' Declare default datastore
	Dim dsDefault As Deklarit.Data.DataStore

	' Declare resource manager
	Dim resourceManager As System.Resources.ResourceManager

	' Read-only connection for the Select1 command
	Private connProductSelect1 As ReadOnlyConnection

	' Read-only command for the Select1 command
	Private cmProductSelect1 As ReadOnlyCommand

	' DataReader for the Select1 command
	Private ProductSelect1 As IDataReader

	' Declare generation flags
	Dim m__ProductIDIsNull As Boolean
	Dim m__ProductPLUCodeIsNull As Boolean
	Dim m__ProductEANBarcodeIsNull As Boolean
	Dim m__ProductAccountingCodeIsNull As Boolean
	Dim m__ProductDescriptionIsNull As Boolean
	Dim m__CompanyTypeDescIsNull As Boolean
	Dim m__ProductTypeIsNull As Boolean
	Dim m__ProductAreaDescriptionIsNull As Boolean
	Dim m__ProductGroupDescriptionIsNull As Boolean
	Dim m__CyhperTypeIsNull As Boolean
	Dim m__ProductTypeIDIsNull As Boolean
	Dim m__ProductPackagingIDIsNull As Boolean
	Dim m__ProductPackagingIsNull As Boolean
	Dim m__ProductPriceIsNull As Boolean
	Dim m__ProductWeightBasedIsNull As Boolean
	Dim m__ProductInactiveIsNull As Boolean
	Dim m__CompanyTypeIDIsNull As Boolean
	Dim m__ProductAreaIDIsNull As Boolean
	Dim m__ProductGroupIDIsNull As Boolean

	''' <summary>
	''' Builds the WHERE clause from the filter fields and picks one of three SELECT shapes from
	''' startRow and maxRows. It runs the query on the transaction's connection or a new read-only
	''' one, then copies each record into a typed row.
	''' </summary>
	Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

		sDynWhereString = ""
		' The WHERE clause always begins with the inactive condition; the optional conditions are
		' appended with " and ".
		sDynWhereString = sDynWhereString & " WHERE (T1.[ProductInactive] = " & IIf(m_blnInactive, "1", "0") & ")"
		sWhereString = ""
		If m_strProductPLUCode.Length <> 0 Then
			sWhereString = sWhereString & " and (T1.[ProductPLUCode] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strProductPLUCode, "'", "''")), 16, "%") & "' + '%')"
		End If
		If m_lngProductEANBarcode <> 0 Then
			sWhereString = sWhereString & " and (T1.[ProductEANBarcode] = " & StringUtil.Str(CDec(m_lngProductEANBarcode), 12, 0) & ")"
		End If
		If m_strProductDescription.Length <> 0 Then
			sWhereString = sWhereString & " and (T1.[ProductDescription] like '%' + '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strProductDescription, "'", "''")), 500, "%") & "' + '%')"
		End If
		If m_strProductAccountingCode.Length <> 0 Then
			sWhereString = sWhereString & " and (T1.[ProductAccountingCode] like '" & StringUtil.PadRight(StringUtil.RTrim(StringUtil.StringReplace(m_strProductAccountingCode, "'", "''")), 20, "%") & "')"
		End If

		If m_intProductType <> 0 Then
			sWhereString = sWhereString & " and (T1.[ProductTypeID] = " & StringUtil.Str(CDec(m_intProductType), 5, 0) & ")"
		End If
		sDynWhereString = sDynWhereString & sWhereString
		sDynOrderString = ""
		sDynRevOrderString = ""
		sDynOrderString = sDynOrderString & ""
		sDynRevOrderString = sDynRevOrderString & ""
		sWhereSep = ""
		' sDynWhereString always holds the WHERE clause, so the comparison is never equal and
		' sWhereSep is " AND ". That separator joins the NOT IN condition to the filters in the
		' paged query.
		If String.Compare(sDynWhereString.TrimEnd(" "c), "".TrimEnd(" "c), False, System.Globalization.CultureInfo.CurrentCulture) <> 0 Then
			sWhereSep = " AND "
		Else
			sWhereSep = " WHERE "
		End If
		' A negative maxRows selects the unpaged query.
		If maxRows >= 0 Then
			If startRow = 0 Then
				' First page: for example, maxRows 25 produces "SELECT TOP 25" followed by the
				' column list.
				scmdbuf = "SELECT TOP " & maxRows.ToString() & "  " & _
				"T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[CompanyTypeDesc], T5.[ProductType], T3.[ProductAreaDescription], T4.[ProductGroupDescription], T1.[CyhperType], T1.[ProductTypeID], T1.[ProductPackagingID], T6.[ProductPackaging], T1.[ProductPrice], T1.[ProductWeightBased], T1.[ProductInactive], T1.[CompanyTypeID], T1.[ProductAreaID], T1.[ProductGroupID] " & _
				"FROM ((((([Product] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductArea] T3 ON T3.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T1.[ProductGroupID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T6 ON T6.[ProductPackagingID] = T1.[ProductPackagingID])" & sDynWhereString & sDynOrderString
			Else
				' Later pages, traced with startRow 20 and maxRows 10: the innermost subquery
				' takes the top 20 matching IDs, and the middle one takes the top 10 matching IDs
				' not among them. The outer query returns the full rows for those 10 IDs. Each
				' subquery repeats the filters, so the skipped IDs and the returned IDs come from
				' the same matching set.
				scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[CompanyTypeDesc], T5.[ProductType], T3.[ProductAreaDescription], T4.[ProductGroupDescription], T1.[CyhperType], T1.[ProductTypeID], T1.[ProductPackagingID], T6.[ProductPackaging], T1.[ProductPrice], T1.[ProductWeightBased], T1.[ProductInactive], T1.[CompanyTypeID], T1.[ProductAreaID], T1.[ProductGroupID] " & _
				"FROM ((((([Product] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductArea] T3 ON T3.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T1.[ProductGroupID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T6 ON T6.[ProductPackagingID] = T1.[ProductPackagingID]) WHERE T1.[ProductID] IN ( SELECT TOP " & maxRows.ToString() & " T1.[ProductID] " & _
				" FROM ((((([Product] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductArea] T3 ON T3.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T1.[ProductGroupID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T6 ON T6.[ProductPackagingID] = T1.[ProductPackagingID])" & _
				sDynWhereString & sWhereSep & "T1.[ProductID] NOT IN ( SELECT TOP " & startRow.ToString() & _
				" T1.[ProductID] " & _
				" FROM ((((([Product] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductArea] T3 ON T3.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T1.[ProductGroupID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T6 ON T6.[ProductPackagingID] = T1.[ProductPackagingID])" & _
				sDynWhereString & _
				sDynOrderString & _
					")" & _
					sDynOrderString & _
					")" & _
					sDynOrderString
			End If
		Else
			scmdbuf = "SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode], T1.[ProductAccountingCode], T1.[ProductDescription], T2.[CompanyTypeDesc], T5.[ProductType], T3.[ProductAreaDescription], T4.[ProductGroupDescription], T1.[CyhperType], T1.[ProductTypeID], T1.[ProductPackagingID], T6.[ProductPackaging], T1.[ProductPrice], T1.[ProductWeightBased], T1.[ProductInactive], T1.[CompanyTypeID], T1.[ProductAreaID], T1.[ProductGroupID] " & _
							"FROM ((((([Product] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductArea] T3 ON T3.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [ProductGroup] T4 ON T4.[ProductGroupID] = T1.[ProductGroupID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T6 ON T6.[ProductPackagingID] = T1.[ProductPackagingID])" & sDynWhereString & sDynOrderString
		End If

		' With a transaction, the query runs on that transaction's connection and within it,
		' instead of on a newly opened read-only connection.
		If Not daCurrentTransaction Is Nothing Then
			connProductSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
		Else
			connProductSelect2 = dsDefault.GetReadOnlyConnection()
		End If
		cmProductSelect2 = connProductSelect2.GetCommand(scmdbuf, False)
		cmProductSelect2.ErrorMask = ErrorMask.SkipSecurityCheckedColumns

		ProductSelect2 = cmProductSelect2.FetchData()
		Dim i As Int32 = 0
		' Stops at the end of the data or after maxRows rows. With maxRows -1 the counter never
		' equals it, so all rows are read.
		While cmProductSelect2.HasMoreRows AndAlso i <> maxRows
			' Each getter reports a database null through its flag, and the row assignments below
			' turn that flag into DBNull instead of the default value.
			m_ProductID = dsDefault.Db.GetInt32(ProductSelect2, 0, m__ProductIDIsNull)
			m_ProductPLUCode = dsDefault.Db.GetString(ProductSelect2, 1, m__ProductPLUCodeIsNull)
			m_ProductEANBarcode = dsDefault.Db.GetInt64(ProductSelect2, 2, m__ProductEANBarcodeIsNull)
			m_ProductAccountingCode = dsDefault.Db.GetString(ProductSelect2, 3, m__ProductAccountingCodeIsNull)
			m_ProductDescription = dsDefault.Db.GetString(ProductSelect2, 4, m__ProductDescriptionIsNull)
			m_CompanyTypeDesc = dsDefault.Db.GetString(ProductSelect2, 5, m__CompanyTypeDescIsNull)
			m_ProductType = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductTypeIsNull)
			m_ProductAreaDescription = dsDefault.Db.GetString(ProductSelect2, 7, m__ProductAreaDescriptionIsNull)
			m_ProductGroupDescription = dsDefault.Db.GetString(ProductSelect2, 8, m__ProductGroupDescriptionIsNull)
			m_CyhperType = dsDefault.Db.GetString(ProductSelect2, 9, m__CyhperTypeIsNull)
			m_ProductTypeID = dsDefault.Db.GetInt32(ProductSelect2, 10, m__ProductTypeIDIsNull)
			m_ProductPackagingID = dsDefault.Db.GetInt32(ProductSelect2, 11, m__ProductPackagingIDIsNull)
			m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 12, m__ProductPackagingIsNull)
			m_ProductPrice = dsDefault.Db.GetDecimal(ProductSelect2, 13, m__ProductPriceIsNull)
			m_ProductWeightBased = dsDefault.Db.GetBoolean(ProductSelect2, 14, m__ProductWeightBasedIsNull)
			m_ProductInactive = dsDefault.Db.GetBoolean(ProductSelect2, 15, m__ProductInactiveIsNull)
			m_CompanyTypeID = dsDefault.Db.GetInt16(ProductSelect2, 16, m__CompanyTypeIDIsNull)
			m_ProductAreaID = dsDefault.Db.GetInt32(ProductSelect2, 17, m__ProductAreaIDIsNull)
			m_ProductGroupID = dsDefault.Db.GetInt32(ProductSelect2, 18, m__ProductGroupIDIsNull)
			m_CompanyTypeDesc = dsDefault.Db.GetString(ProductSelect2, 5, m__CompanyTypeDescIsNull)
			m_ProductAreaDescription = dsDefault.Db.GetString(ProductSelect2, 7, m__ProductAreaDescriptionIsNull)
			m_ProductGroupDescription = dsDefault.Db.GetString(ProductSelect2, 8, m__ProductGroupDescriptionIsNull)
			m_ProductType = dsDefault.Db.GetString(ProductSelect2, 6, m__ProductTypeIsNull)
			m_ProductPackaging = dsDefault.Db.GetString(ProductSelect2, 12, m__ProductPackagingIsNull)

			' NewProductRow gives a detached row with the Product table's schema; it joins the
			' table only in AddRowProduct.
			rowProduct = ProductViewSet.Product.NewProductRow()
			' IIf picks DBNull when the column was null in the reader; otherwise it stores the
			' value that was read.
			rowProduct("ProductID") = IIf(m__ProductIDIsNull, Convert.DBNull, m_ProductID)
			rowProduct("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode)
			rowProduct("ProductEANBarcode") = IIf(m__ProductEANBarcodeIsNull, Convert.DBNull, m_ProductEANBarcode)
			rowProduct("ProductAccountingCode") = IIf(m__ProductAccountingCodeIsNull, Convert.DBNull, m_ProductAccountingCode)
			rowProduct("ProductDescription") = IIf(m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription)
			rowProduct("CompanyTypeDesc") = IIf(m__CompanyTypeDescIsNull, Convert.DBNull, m_CompanyTypeDesc)
			rowProduct("ProductType") = IIf(m__ProductTypeIsNull, Convert.DBNull, m_ProductType)
			rowProduct("ProductAreaDescription") = IIf(m__ProductAreaDescriptionIsNull, Convert.DBNull, m_ProductAreaDescription)
			rowProduct("ProductGroupDescription") = IIf(m__ProductGroupDescriptionIsNull, Convert.DBNull, m_ProductGroupDescription)
			rowProduct("CyhperType") = IIf(m__CyhperTypeIsNull, Convert.DBNull, m_CyhperType)
			rowProduct("ProductTypeID") = IIf(m__ProductTypeIDIsNull, Convert.DBNull, m_ProductTypeID)
			rowProduct("ProductPackagingID") = IIf(m__ProductPackagingIDIsNull, Convert.DBNull, m_ProductPackagingID)
			rowProduct("ProductPackaging") = IIf(m__ProductPackagingIsNull, Convert.DBNull, m_ProductPackaging)
			rowProduct("ProductPrice") = IIf(m__ProductPriceIsNull, Convert.DBNull, m_ProductPrice)
			rowProduct("ProductWeightBased") = IIf(m__ProductWeightBasedIsNull, Convert.DBNull, m_ProductWeightBased)
			rowProduct("ProductInactive") = IIf(m__ProductInactiveIsNull, Convert.DBNull, m_ProductInactive)

			AddRowProduct()

			i = i + 1
			' Moving the reader forward updates HasMoreRows, which the loop condition checks.
			cmProductSelect2.HasMoreRows = ProductSelect2.Read()
		End While
		ProductSelect2.Close()
		dsDefault.CloseConnection(connProductSelect2)
		Cleanup()
	End Sub

	''' <summary>
	''' Disposes the data store created in the constructor; Fill and FillPage call this from their
	''' Finally blocks.
	''' </summary>
	Protected Sub Cleanup()
		dsDefault.Dispose()
	End Sub

	''' <summary>
	''' AcceptChanges marks the added row Unchanged, so loaded rows do not count as pending inserts
	''' in later GetChanges or Update calls on the data set.
	''' </summary>
	Private Sub AddRowProduct()
		ProductViewSet.Product.AddProductRow(rowProduct)
		rowProduct.AcceptChanges()
	End Sub

	''' <summary>
	''' Resets every per-call field to empty, zero or False, so filters, SQL text and null flags
	''' from an earlier fill cannot carry over.
	''' </summary>
	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance

		m_strProductPLUCode = ""
		m_lngProductEANBarcode = 0
		m_strProductDescription = ""
		m_strProductAccountingCode = ""
		m_blnInactive = False
		m_intProductType = 0
		scmdbuf = ""
		sWhereString = ""
		m_RecordCount = 0
		sDynWhereString = ""
		sDynOrderString = ""
		sDynRevOrderString = ""
		sWhereSep = ""
		' Set generation flags
		m__ProductIDIsNull = False
		m_ProductID = 0

		' Set generation flags
		m__ProductPLUCodeIsNull = False
		m_ProductPLUCode = ""

		' Set generation flags
		m__ProductEANBarcodeIsNull = False
		m_ProductEANBarcode = 0

		' Set generation flags
		m__ProductAccountingCodeIsNull = False
		m_ProductAccountingCode = ""

		' Set generation flags
		m__ProductDescriptionIsNull = False
		m_ProductDescription = ""

		' Set generation flags
		m__CompanyTypeDescIsNull = False
		m_CompanyTypeDesc = ""

		' Set generation flags
		m__ProductTypeIsNull = False
		m_ProductType = ""

		' Set generation flags
		m__ProductAreaDescriptionIsNull = False
		m_ProductAreaDescription = ""

		' Set generation flags
		m__ProductGroupDescriptionIsNull = False
		m_ProductGroupDescription = ""

		' Set generation flags
		m__CyhperTypeIsNull = False
		m_CyhperType = ""

		' Set generation flags
		m__ProductTypeIDIsNull = False
		m_ProductTypeID = 0

		' Set generation flags
		m__ProductPackagingIDIsNull = False
		m_ProductPackagingID = 0

		' Set generation flags
		m__ProductPackagingIsNull = False
		m_ProductPackaging = ""

		' Set generation flags
		m__ProductPriceIsNull = False
		m_ProductPrice = 0

		' Set generation flags
		m__ProductWeightBasedIsNull = False
		m_ProductWeightBased = False

		' Set generation flags
		m__ProductInactiveIsNull = False
		m_ProductInactive = False

		' Set generation flags
		m__CompanyTypeIDIsNull = False
		m_CompanyTypeID = 0

		' Set generation flags
		m__ProductAreaIDIsNull = False
		m_ProductAreaID = 0

		' Set generation flags
		m__ProductGroupIDIsNull = False
		m_ProductGroupID = 0

		' Only when no transaction was set explicitly, it takes the one stored in the calling
		' thread's "_Deklarit_Transaction" named data slot. Once assigned, it stays on the
		' instance for later fills.
		If Transaction Is Nothing Then
			Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If

	End Sub

End Class

''' <summary>
''' What callers reach on ProductViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IProductViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As ProductViewDataSet, ByVal strProductPLUCode As String, ByVal lngProductEANBarcode As Long, ByVal strProductDescription As String, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean, ByVal intProductType As Integer) As Integer
  Function FillPage(ByVal dataSet As ProductViewDataSet, ByVal strProductPLUCode As String, ByVal lngProductEANBarcode As Long, ByVal strProductDescription As String, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean, ByVal intProductType As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Function GetRecordCount(ByVal strProductPLUCode As String, ByVal lngProductEANBarcode As Long, ByVal strProductDescription As String, ByVal strProductAccountingCode As String, ByVal blnInactive As Boolean, ByVal intProductType As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
