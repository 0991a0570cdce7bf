Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports Deklarit.Data
Imports Deklarit.Utils
Imports Microsoft.Practices.EnterpriseLibrary.Security
Imports Microsoft.Practices.EnterpriseLibrary.Security.Cryptography
Imports System.ComponentModel

''' <summary>
''' Loads sales lines into the typed dataset's OrdersDetails table as an IDataAdapter that can only
''' read. Every public Fill and FillPage path ends in executePrivate, which builds the SQL from the
''' fields set just before it and copies each row into the dataset.
''' </summary>
Public Class dvProductSaleSummaryDataAdapter
	Inherits MarshalByRefObject
	Implements IDataAdapter
	Implements IdvProductSaleSummaryDataAdapter

	''' <summary>
	''' The dataset being filled. Fill and FillPage set it before Initialize runs, and
	''' AddRowOrdersdetails adds rows to it.
	''' </summary>
	Private dvProductSaleSummarySet As dvProductSaleSummaryDataSet

	''' <summary>
	''' When set, the select runs on this transaction's connection. If it is Nothing, Initialize
	''' fills it from the thread's "_Deklarit_Transaction" data slot.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction

	''' <summary>
	''' Built lazily by GetFillParameters in the fixed order start date, end date, company id. The
	''' parameterless typed Fill and FillPage read them by that index.
	''' </summary>
	Private fillDataParameters() As SqlParameter


	''' <summary>
	''' The row currently being built. It is shared between the read loop in executePrivate and
	''' AddRowOrdersdetails.
	''' </summary>
	Private rowOrdersDetails As dvProductSaleSummaryDataSet.OrdersDetailsRow
	Private m_CompanyPricingLevel As Short
	Private m_SpecieCode As Short
	''' <summary>
	''' Company filter copied from the caller. Zero means no company condition is added to the
	''' query.
	''' </summary>
	Private m_lngCompanyID As Integer
	Private m_RecordCount As Integer
	Private m_CompanyID As Integer
	Private m_OrderID As Integer
	Private m_ProductID As Integer
	Private m_ProductEANBarcode As Long
	Private m_ProductPrice As Decimal
	Private m_ProductCost As Decimal
	Private m_ItemQuantity As Decimal
	Private m_OrderItemWeight As Decimal
	Private m_OrderItemQuantity As Decimal
	Private m_ItemUnitPrice As Decimal
	Private m_ItemTotalPrice As Decimal
	''' <summary>
	''' Holds the SQL text being built. The count query and the select query both reuse it.
	''' </summary>
	Private scmdbuf As String
	Private sWhereString As String
	Private sDynWhereString As String
	Private GXt_char2 As String
	Private GXt_char1 As String
	Private sDynOrderString As String
	Private sDynRevOrderString As String
	''' <summary>
	''' Range bounds, with milliseconds removed. Fill and FillPage set them and executePrivate reads
	''' them, so Initialize must run before they are assigned or it would reset them to
	''' DateTime.MinValue.
	''' </summary>
	Private m_dteStartDate As DateTime
	Private m_dteEndDate As DateTime
	Private m_OrderedDate As DateTime
	Private m__OrderedDateIsNull As Boolean
	Private m__CompanyIDIsNull As Boolean
	Private m__CompanyNameIsNull As Boolean
	Private m__CompanyPricingLevelIsNull As Boolean
	Private m__ProductPLUCodeIsNull As Boolean
	Private m__ProductEANBarcodeIsNull As Boolean
	Private m__ProductAccountingCodeIsNull As Boolean
	Private m__ProductWeightBasedIsNull As Boolean
	Private m_ProductWeightBased As Boolean
	Private m__OrderItemWeightBasedIsNull As Boolean
	Private m_OrderItemWeightBased As Boolean
	Private m__ProductDescriptionIsNull As Boolean
	Private m__SpecieDescriptionIsNull As Boolean
	Private m__ProductPriceIsNull As Boolean
	Private m__ProductCostIsNull As Boolean
	Private m__ItemQuantityIsNull As Boolean
	Private m__OrderItemTypeIsNull As Boolean
	Private m__OrderItemWeightIsNull As Boolean
	Private m__OrderItemQuantityIsNull As Boolean
	Private m__ItemUnitPriceIsNull As Boolean
	Private m__OrderIDIsNull As Boolean
	Private m__ProductIDIsNull As Boolean
	Private m__SpecieCodeIsNull As Boolean

	
	Private m_CompanyName As String
	
	Private m_ProductPLUCode As String
	
	Private m_ProductAccountingCode As String
	
	Private m_ProductDescription As String
	
	Private m_SpecieDescription As String
	
	Private m_OrderItemType As String

	''' <summary>
	''' Created once per adapter instance. Cleanup disposes it at the end of every Fill and
	''' FillPage.
	''' </summary>
	Private dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
	Dim resourceMgr As System.Resources.ResourceManager
	
	Dim connOrdersDetailsSelect1 As ReadOnlyConnection
	Dim cmOrdersDetailsSelect1 As ReadOnlyCommand
	Dim OrdersDetailsSelect1 As IDataReader
	Dim connOrdersDetailsSelect2 As ReadOnlyConnection
	Dim cmOrdersDetailsSelect2 As ReadOnlyCommand
	Dim OrdersDetailsSelect2 As IDataReader
	
	Public Property Transaction() As IDbTransaction
		Get
			Return daCurrentTransaction
		End Get
		Set(ByVal value As IDbTransaction)
		    daCurrentTransaction = value
		End Set
	End Property
	
	''' <summary>
	''' The getter always returns Passthrough and the setter discards its value.
	''' </summary>
	Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
		Get
			Return MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value as MissingMappingAction)
		End Set
	End Property

	''' <summary>
	''' The getter always returns Ignore and the setter discards its value.
	''' </summary>
	Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
		Get
			Return MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value as MissingSchemaAction)
		End Set
	End Property

	''' <summary>
	''' Each call returns a new empty collection, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection
		End Get
	End Property

	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim returnTableArray(dataSet.Tables.Count - 1) As DataTable
		dataSet.Tables.CopyTo(returnTableArray, 0)
		Return returnTableArray
	End Function
	

	''' <summary>
	''' This adapter only reads. Any call to Update throws.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
		Throw New InvalidOperationException
	End Function

	

	''' <summary>
	''' Callers set Value on these parameters before calling the parameterless typed Fill or
	''' FillPage. Those overloads parse each value from its ToString form, so every value must be
	''' set to something that parses as a date or an integer.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
			Dim dteStartDateParam As New SqlParameter("dteStartDate", SqlDbType.DateTime)
			Dim dteEndDateParam As New SqlParameter("dteEndDate", SqlDbType.DateTime)
			Dim lngCompanyIDParam As New SqlParameter("lngCompanyID", SqlDbType.Int)
			
			fillDataParameters = New SqlParameter () {dteStartDateParam, dteEndDateParam, lngCompanyIDParam}
		End If
		Return fillDataParameters
	End Function

	''' <summary>
	''' The return value is the number of rows loaded. executePrivate(0, -1) loads
	''' every matching row, because a maxRows of -1 adds no TOP and the read loop's counter never
	''' equals -1.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As dvProductSaleSummaryDataSet, ByVal dteStartDate As DateTime,  ByVal dteEndDate As DateTime,  ByVal lngCompanyID As Integer) As Integer
		
		
		dvProductSaleSummarySet = dataSet
		Initialize()
		' Milliseconds are dropped before the bounds are stored and later formatted into the SQL
		' literal.
		m_dteStartDate = DateTimeUtil.ResetMilliseconds(dteStartDate)
		m_dteEndDate = DateTimeUtil.ResetMilliseconds(dteEndDate)
		m_lngCompanyID = lngCompanyID
		Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count

		Try
			executePrivate(0, -1)
		Finally 
			' Runs even when executePrivate throws, so the data store is disposed on both success
			' and failure.
			Cleanup
		End Try
		Return dataSet.OrdersDetails.Rows.Count - rowsBefore
	End Function
	
	''' <summary>
	''' Loads maxRows rows after skipping startRow rows. For example, startRow 20 and maxRows 10
	''' returns rows 21 to 30 of the result. The return value is always 0.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As dvProductSaleSummaryDataSet, ByVal dteStartDate As DateTime, ByVal dteEndDate As DateTime, ByVal lngCompanyID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		dvProductSaleSummarySet = dataSet
		Initialize()
		m_dteStartDate = DateTimeUtil.ResetMilliseconds(dteStartDate)
		m_dteEndDate = DateTimeUtil.ResetMilliseconds(dteEndDate)
		m_lngCompanyID = lngCompanyID

		Try
			executePrivate(startRow, maxRows)
		Finally 
			Cleanup
		End Try
		Return 0
	End Function

	''' <summary>
	''' Uses the same FROM and WHERE as executePrivate, so a pager can set this total against
	''' FillPage results. It always opens its own read-only connection and does not use Transaction.
	''' </summary>
	Public Overridable Function GetRecordCount(ByVal dteStartDate As DateTime, ByVal dteEndDate As DateTime, ByVal lngCompanyID As Integer) As Integer
		Return GetInternalRecordCount(dteStartDate,dteEndDate,lngCompanyID)
	End Function


	Private Function GetInternalRecordCount(ByVal dteStartDate As DateTime, ByVal dteEndDate As DateTime, ByVal lngCompanyID As Integer) As Integer
		
		
		' Orders and Product are inner joins, so a line missing either of those rows is not
		' counted. Company and Specie are left joins, so their absence does not drop the line.
		scmdbuf = "SELECT COUNT(*) FROM (((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T5 ON T5.[SpecieCode] = T4.[SpecieCode])"
		' Both ends of the range are inclusive. A date on or before 1753-01-01, such as
		' DateTime.MinValue, is replaced by the literal 17530101, because 1753-01-01 is the
		' earliest value SQL Server's DATETIME can hold.
		scmdbuf = scmdbuf + " WHERE (T2.[OrderedDate] >= " + CType(IIf((dteStartDate > DateTimeUtil.YMDToD(1753, 1, 1)), "convert( DATETIME,'" + DateTimeUtil.TToC(dteStartDate, 10, 8, 0, 0) + "',120)", "convert( DATETIME, '17530101', 112 )"), String) + " and T2.[OrderedDate] <= " + CType(IIf((dteEndDate > DateTimeUtil.YMDToD(1753, 1, 1)), "convert( DATETIME,'" + DateTimeUtil.TToC(dteEndDate, 10, 8, 0, 0) + "',120)", "convert( DATETIME, '17530101', 112 )"), String) + ")"
		sWhereString = ""
	
		' A company id of 0 means all companies. Any other value is formatted into the text and
		' added as an extra AND condition.
		If Not ( lngCompanyID = 0 ) Then
			sWhereString = sWhereString + " and (T2.[CompanyID] = " + StringUtil.Str(lngCompanyID, 5, 0) + ")"
		End If
		scmdbuf += sWhereString
		scmdbuf += ""
		
		connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
		cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand(scmdbuf, false)
		cmOrdersDetailsSelect1.ErrorMask = ErrorMask.GxNoMask
		OrdersDetailsSelect1 = Nothing
		Try
		OrdersDetailsSelect1 =cmOrdersDetailsSelect1.FetchData()
		' COUNT(*) returns a single row, so the code reads column 0 of the current row without
		' first calling Read.
		If OrdersDetailsSelect1.IsDBNull(0) Then
			m_RecordCount = 0
		Else
			m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
		End If
		
		Finally
		If Not OrdersDetailsSelect1 Is Nothing Then OrdersDetailsSelect1.Close()
		dsDefault.CloseConnection(connOrdersDetailsSelect1)
		End Try
		Return m_RecordCount
	
	End Function
	
	''' <summary>
	''' A typed dataset is filled in place. Any other DataSet is given a new typed dataset, which is
	''' filled and then merged into it. Both paths take their arguments from fillDataParameters, so
	''' GetFillParameters must have been called and its values set first.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill
		dvProductSaleSummarySet = TryCast(dataSet, dvProductSaleSummaryDataSet)
		If Not ( dvProductSaleSummarySet Is Nothing) Then
			Return Fill(dvProductSaleSummarySet)

		Else
			dvProductSaleSummarySet = new dvProductSaleSummaryDataSet
			Dim rowsLoaded As Integer = Fill(dvProductSaleSummarySet)
			dataSet.Merge(dvProductSaleSummarySet)
			Return rowsLoaded
		End If
	End Function

	Private Function IdvProductSaleSummaryDataAdapter_Fill(ByVal dataSet As DataSet) As Integer Implements IdvProductSaleSummaryDataAdapter.Fill
		Return Fill(dataSet)

	End Function
	
	''' <summary>
	''' Works the same way as Fill(DataSet), but passes startRow and maxRows to the typed FillPage
	''' overload that takes parameters.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		dvProductSaleSummarySet = TryCast(dataSet, dvProductSaleSummaryDataSet)
		If Not ( dvProductSaleSummarySet Is Nothing) Then
			Return FillPage(dvProductSaleSummarySet,startRow,maxRows)

		Else
			dvProductSaleSummarySet = new dvProductSaleSummaryDataSet
			FillPage(dvProductSaleSummarySet,startRow,maxRows)
			dataSet.Merge(dvProductSaleSummarySet)
			' Always return 0
			Return 0
		End If
	End Function


	Public Overridable Function Fill(ByVal dataSet As dvProductSaleSummaryDataSet) As Integer
		' Without fillDataParameters there is no date range or company to query, so the call
		' throws ArgumentException.
		If Not ( fillDataParameters Is Nothing ) Then
			Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), Int32.Parse(fillDataParameters(2).Value.ToString()))
		Else
			Throw New ArgumentException
		End If
		Return 0
	End Function
	
	Public Overridable Function FillPage(ByVal dataSet As dvProductSaleSummaryDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		If Not ( fillDataParameters Is Nothing ) Then
			FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), Int32.Parse(fillDataParameters(2).Value.ToString()), startRow, maxRows)
		Else
			Throw New ArgumentException
		End If
		Return 0
	End Function
	
	''' <summary>
	''' Builds the select, opens a connection, skips startRow rows, copies up to maxRows rows into
	''' OrdersDetails, then closes the connection and disposes the data store. A maxRows below zero
	''' means all remaining rows.
	''' </summary>
	Public 	Sub 	executePrivate(ByVal startRow As Integer,ByVal maxRows As Integer) 
		
		sDynWhereString = ""
		' Uses the same range rules as the count query. The date is inclusive at both ends, and
		' dates no later than 1753-01-01 fall back to the literal 17530101.
		sDynWhereString = sDynWhereString + " WHERE (T2.[OrderedDate] >= " + CType(IIf((m_dteStartDate > DateTimeUtil.YMDToD(1753, 1, 1)), "convert( DATETIME,'" + DateTimeUtil.TToC(m_dteStartDate, 10, 8, 0, 0) + "',120)", "convert( DATETIME, '17530101', 112 )"), String) + " and T2.[OrderedDate] <= " + CType(IIf((m_dteEndDate > DateTimeUtil.YMDToD(1753, 1, 1)), "convert( DATETIME,'" + DateTimeUtil.TToC(m_dteEndDate, 10, 8, 0, 0) + "',120)", "convert( DATETIME, '17530101', 112 )"), String) + ")"
		sWhereString = ""

		If Not ( m_lngCompanyID = 0 ) Then
			sWhereString = sWhereString + " and (T2.[CompanyID] = " + StringUtil.Str(m_lngCompanyID, 5, 0) + ")"
		End If
		sDynWhereString += sWhereString

		' Rows come in order-line key order, so successive pages neither overlap nor skip rows.
		sDynOrderString = ""
		sDynRevOrderString = ""
		sDynOrderString += " ORDER BY T1.[OrderID], T1.[ProductID]"
		sDynRevOrderString += ""

		' When paging, TOP is startRow plus maxRows, because the rows before startRow are fetched
		' and then thrown away on the client. With startRow 0, TOP is just maxRows. A maxRows of 0
		' therefore returns no rows.
		If  maxRows >= 0 Then
			If startRow = 0 Then
				scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T2.[OrderedDate], T2.[CompanyID], T3.[CompanyName], T3.[CompanyPricingLevel], T4.[ProductPLUCode], T4.[ProductEANBarcode], T4.[ProductAccountingCode], T4.[ProductWeightBased], T1.[OrderItemWeightBased], T4.[ProductDescription], T5.[SpecieDescription], T4.[ProductPrice], T4.[ProductCost], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemWeight], T1.[OrderItemQuantity], T1.[ItemUnitPrice], T1.[OrderID], T1.[ProductID], T4.[SpecieCode] FROM (((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T5 ON T5.[SpecieCode] = T4.[SpecieCode])" + sDynWhereString + sDynOrderString
			Else
				scmdbuf = "SELECT TOP " + (startRow + maxRows).ToString() + "  T2.[OrderedDate], T2.[CompanyID], T3.[CompanyName], T3.[CompanyPricingLevel], T4.[ProductPLUCode], T4.[ProductEANBarcode], T4.[ProductAccountingCode], T4.[ProductWeightBased], T1.[OrderItemWeightBased], T4.[ProductDescription], T5.[SpecieDescription], T4.[ProductPrice], T4.[ProductCost], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemWeight], T1.[OrderItemQuantity], T1.[ItemUnitPrice], T1.[OrderID], T1.[ProductID], T4.[SpecieCode] FROM (((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T5 ON T5.[SpecieCode] = T4.[SpecieCode])" + sDynWhereString + sDynOrderString
			End If
		Else
			scmdbuf = "SELECT T2.[OrderedDate], T2.[CompanyID], T3.[CompanyName], T3.[CompanyPricingLevel], T4.[ProductPLUCode], T4.[ProductEANBarcode], T4.[ProductAccountingCode], T4.[ProductWeightBased], T1.[OrderItemWeightBased], T4.[ProductDescription], T5.[SpecieDescription], T4.[ProductPrice], T4.[ProductCost], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemWeight], T1.[OrderItemQuantity], T1.[ItemUnitPrice], T1.[OrderID], T1.[ProductID], T4.[SpecieCode] FROM (((([OrdersDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) INNER JOIN [Product] T4 ON T4.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T5 ON T5.[SpecieCode] = T4.[SpecieCode])" + sDynWhereString + sDynOrderString
		End If
		
		' Reuses the caller's connection and transaction, so the read sees that transaction's
		' uncommitted work.
		If Not daCurrentTransaction Is Nothing Then 
			connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection( daCurrentTransaction.Connection ,  daCurrentTransaction)
		Else
			connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
		End If
		cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, false)
		cmOrdersDetailsSelect2.ErrorMask = ErrorMask.GxNoMask
		OrdersDetailsSelect2 =cmOrdersDetailsSelect2.FetchData()
		' The read loop below reads column values before any Read call. This relies on FetchData
		' leaving the reader on the first row with HasMoreRows set. Each Read here moves one row
		' forward, so after the loop the current row is row startRow+1.
		Do While cmOrdersDetailsSelect2.HasMoreRows AndAlso  startRow > 0
			cmOrdersDetailsSelect2.HasMoreRows= OrdersDetailsSelect2.Read()
			startRow -= 1
		Loop

		Dim counter As Integer = 0
		' The counter stops the loop after maxRows rows. HasMoreRows stops it early when the
		' result runs out.
		Do While cmOrdersDetailsSelect2.HasMoreRows AndAlso counter <> maxRows
			' Each Db getter sets the matching IsNull flag. The flags decide below whether a
			' column gets DBNull.
			m_OrderedDate =  dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 0, m__OrderedDateIsNull)
			m_CompanyID =  dsDefault.Db.GetInt32(OrdersDetailsSelect2, 1, m__CompanyIDIsNull)
			m_CompanyName =  dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__CompanyNameIsNull)
			m_CompanyPricingLevel =  dsDefault.Db.GetInt16(OrdersDetailsSelect2, 3, m__CompanyPricingLevelIsNull)
			m_ProductPLUCode =  dsDefault.Db.GetString(OrdersDetailsSelect2, 4, m__ProductPLUCodeIsNull)
			m_ProductEANBarcode =  dsDefault.Db.GetInt64(OrdersDetailsSelect2, 5, m__ProductEANBarcodeIsNull)
			m_ProductAccountingCode =  dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__ProductAccountingCodeIsNull)
			m_ProductWeightBased =  dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 7, m__ProductWeightBasedIsNull)
			m_OrderItemWeightBased =  dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 8, m__OrderItemWeightBasedIsNull)
			m_ProductDescription =  dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__ProductDescriptionIsNull)
			m_SpecieDescription =  dsDefault.Db.GetString(OrdersDetailsSelect2, 10, m__SpecieDescriptionIsNull)
			m_ProductPrice =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 11, m__ProductPriceIsNull)
			m_ProductCost =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 12, m__ProductCostIsNull)
			m_ItemQuantity =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 13, m__ItemQuantityIsNull)
			m_OrderItemType =  dsDefault.Db.GetString(OrdersDetailsSelect2, 14, m__OrderItemTypeIsNull)
			m_OrderItemWeight =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 15, m__OrderItemWeightIsNull)
			m_OrderItemQuantity =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 16, m__OrderItemQuantityIsNull)
			m_ItemUnitPrice =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 17, m__ItemUnitPriceIsNull)
			m_OrderID =  dsDefault.Db.GetInt32(OrdersDetailsSelect2, 18, m__OrderIDIsNull)
			m_ProductID =  dsDefault.Db.GetInt32(OrdersDetailsSelect2, 19, m__ProductIDIsNull)
			m_SpecieCode =  dsDefault.Db.GetInt16(OrdersDetailsSelect2, 20, m__SpecieCodeIsNull)

			
			' OrderedDate ' Nullable
			m_OrderedDate =  dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 0, m__OrderedDateIsNull )
			' CompanyID ' Nullable
			m_CompanyID =  dsDefault.Db.GetInt32(OrdersDetailsSelect2, 1, m__CompanyIDIsNull )
			' CompanyName ' Nullable
			m_CompanyName =  dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__CompanyNameIsNull )
			' CompanyPricingLevel ' Nullable
			m_CompanyPricingLevel =  dsDefault.Db.GetInt16(OrdersDetailsSelect2, 3, m__CompanyPricingLevelIsNull )
			' ProductPLUCode ' Nullable
			m_ProductPLUCode =  dsDefault.Db.GetString(OrdersDetailsSelect2, 4, m__ProductPLUCodeIsNull )
			' ProductEANBarcode ' Nullable
			m_ProductEANBarcode =  dsDefault.Db.GetInt64(OrdersDetailsSelect2, 5, m__ProductEANBarcodeIsNull )
			' ProductAccountingCode ' Nullable
			m_ProductAccountingCode =  dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__ProductAccountingCodeIsNull )
			' ProductWeightBased ' Nullable
			m_ProductWeightBased =  dsDefault.Db.GetBoolean(OrdersDetailsSelect2, 7, m__ProductWeightBasedIsNull )
			' ProductDescription ' Nullable
			m_ProductDescription =  dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__ProductDescriptionIsNull )
			' ProductPrice ' Nullable
			m_ProductPrice =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 11, m__ProductPriceIsNull )
			' ProductCost ' Nullable
			m_ProductCost =  dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 12, m__ProductCostIsNull )
			' SpecieCode ' Nullable
			m_SpecieCode =  dsDefault.Db.GetInt16(OrdersDetailsSelect2, 20, m__SpecieCodeIsNull )
			' SpecieDescription ' Nullable
			m_SpecieDescription =  dsDefault.Db.GetString(OrdersDetailsSelect2, 10, m__SpecieDescriptionIsNull )
			' The line total is the unit price times the quantity, or times the weight when the
			' line is weight based. For example, quantity 3 at 2.50 gives 7.50, and weight 1.25 at
			' 8.00 gives 10.00.
			If (Not( m_OrderItemWeightBased)) Then 
				m_ItemTotalPrice = m_OrderItemQuantity * m_ItemUnitPrice
			Else
				m_ItemTotalPrice = m_OrderItemWeight * m_ItemUnitPrice
			End If
			
			rowOrdersDetails =  dvProductSaleSummarySet.OrdersDetails.NewOrdersDetailsRow()
			
			' A column whose IsNull flag is set gets DBNull.Value. Otherwise it gets the value
			' read from the current row.
			rowOrdersDetails("OrderedDate") = IIf((m__OrderedDateIsNull), DBNull.Value, m_OrderedDate )
			rowOrdersDetails("CompanyID") = IIf((m__CompanyIDIsNull), DBNull.Value, m_CompanyID )
			rowOrdersDetails("CompanyName") = IIf((m__CompanyNameIsNull), DBNull.Value, m_CompanyName )
			rowOrdersDetails("CompanyPricingLevel") = IIf((m__CompanyPricingLevelIsNull), DBNull.Value, m_CompanyPricingLevel )
			rowOrdersDetails("ProductPLUCode") = IIf((m__ProductPLUCodeIsNull), DBNull.Value, m_ProductPLUCode )
			rowOrdersDetails("ProductEANBarcode") = IIf((m__ProductEANBarcodeIsNull), DBNull.Value, m_ProductEANBarcode )
			rowOrdersDetails("ProductAccountingCode") = IIf((m__ProductAccountingCodeIsNull), DBNull.Value, m_ProductAccountingCode )
			rowOrdersDetails("ProductWeightBased") = IIf((m__ProductWeightBasedIsNull), DBNull.Value, m_ProductWeightBased )
			rowOrdersDetails("OrderItemWeightBased") = IIf((m__OrderItemWeightBasedIsNull), DBNull.Value, m_OrderItemWeightBased )
			rowOrdersDetails("ProductDescription") = IIf((m__ProductDescriptionIsNull), DBNull.Value, m_ProductDescription )
			rowOrdersDetails("SpecieDescription") = IIf((m__SpecieDescriptionIsNull), DBNull.Value, m_SpecieDescription )
			rowOrdersDetails("ProductPrice") = IIf((m__ProductPriceIsNull), DBNull.Value, m_ProductPrice )
			rowOrdersDetails("ProductCost") = IIf((m__ProductCostIsNull), DBNull.Value, m_ProductCost )
			rowOrdersDetails("ItemQuantity") = IIf((m__ItemQuantityIsNull), DBNull.Value, m_ItemQuantity )
			rowOrdersDetails("OrderItemType") = IIf((m__OrderItemTypeIsNull), DBNull.Value, m_OrderItemType )
			rowOrdersDetails("OrderItemWeight") = IIf((m__OrderItemWeightIsNull), DBNull.Value, m_OrderItemWeight )
			rowOrdersDetails("OrderItemQuantity") = IIf((m__OrderItemQuantityIsNull), DBNull.Value, m_OrderItemQuantity )
			rowOrdersDetails("ItemUnitPrice") = IIf((m__ItemUnitPriceIsNull), DBNull.Value, m_ItemUnitPrice )
			 ' The total is always set. It is never DBNull, even when the parts it is computed
			 ' from were null.
			 rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
			AddRowOrdersdetails()
			counter += 1
			' The next row is read only after the current one has been added, so HasMoreRows ends
			' the loop once the last row has been processed.
			cmOrdersDetailsSelect2.HasMoreRows= OrdersDetailsSelect2.Read()
		Loop


		OrdersDetailsSelect2.Close()
		dsDefault.CloseConnection(connOrdersDetailsSelect2)
		' Disposes dsDefault here, and Fill and FillPage call Cleanup again in their Finally
		' blocks.
		Cleanup()
	End Sub
	
	''' <summary>
	''' Called at the end of every Fill and FillPage, including from executePrivate itself.
	''' </summary>
	Protected Sub Cleanup()
		dsDefault.Dispose() 
	End Sub
	
	Private Sub AddRowOrdersdetails()
		' AcceptChanges marks the new row as Unchanged, so the dataset holds no pending inserts
		' after a fill.
		dvProductSaleSummarySet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
		rowOrdersDetails.AcceptChanges()
	End Sub
	
	''' <summary>
	''' Resets all working state before each fill so no values carry over from an earlier call. The
	''' caller must set the range fields after this call, not before.
	''' </summary>
	Private Sub Initialize() 
		resourceMgr = Deklarit.Utils.ResourceManager.Instance
		
		m_dteStartDate = DateTime.MinValue
		m_dteEndDate = DateTime.MinValue
		m_lngCompanyID = 0
		
		scmdbuf =""
		sWhereString =""
		m_RecordCount = 0
		sDynWhereString =""
		GXt_char2 =""
		GXt_char1 =""
		sDynOrderString =""
		sDynRevOrderString =""
		m__OrderedDateIsNull = false
		m_OrderedDate = DateTime.MinValue
		m__CompanyIDIsNull = false
		m_CompanyID = 0
		m__CompanyNameIsNull = false
		m_CompanyName = ""
		m__CompanyPricingLevelIsNull = false
		m_CompanyPricingLevel = 0
		m__ProductPLUCodeIsNull = false
		m_ProductPLUCode = ""
		m__ProductEANBarcodeIsNull = false
		m_ProductEANBarcode = 0
		m__ProductAccountingCodeIsNull = false
		m_ProductAccountingCode = ""
		m__ProductWeightBasedIsNull = false
		m_ProductWeightBased = False
	     m__OrderItemWeightBasedIsNull = false
		m_OrderItemWeightBased = False
		m__ProductDescriptionIsNull = false
		m_ProductDescription = ""
		m__SpecieDescriptionIsNull = false
		m_SpecieDescription = ""
		m__ProductPriceIsNull = false
		m_ProductPrice = 0
		m__ProductCostIsNull = false
		m_ProductCost = 0
		m__ItemQuantityIsNull = false
		m_ItemQuantity = 0
		m__OrderItemTypeIsNull = false
		m_OrderItemType = ""
		m__OrderItemWeightIsNull = false
		m_OrderItemWeight = 0
		m__OrderItemQuantityIsNull = false
		m_OrderItemQuantity = 0
		m__ItemUnitPriceIsNull = false
		m_ItemUnitPrice = 0
		m__OrderIDIsNull = false
		m_OrderID = 0
		m__ProductIDIsNull = false
		m_ProductID = 0
		m__SpecieCodeIsNull = false
		m_SpecieCode = 0

		m_ItemTotalPrice = 0
		' A transaction set earlier through the Transaction property is kept. The thread slot is
		' only read when no transaction is set, and once one is found it stays for later fills on
		' this instance.
		If Transaction Is Nothing Then
			Transaction= CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
		End If
	End Sub
End Class

''' <summary>
''' What callers reach on dvProductSaleSummaryDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IdvProductSaleSummaryDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
