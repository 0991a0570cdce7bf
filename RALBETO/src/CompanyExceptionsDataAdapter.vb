Imports System.Data
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Read-only adapter that loads one company's product price exceptions, joined to each product's
''' PLU code and description, into the ProductException table of a typed CompanyExceptionsDataSet;
''' every fill path ends in executePrivate.
''' </summary>
Public Class CompanyExceptionsDataAdapter : inherits MarshalByRefObject : implements IDataAdapter, ICompanyExceptionsDataAdapter

#Region "Data Members"

	''' <summary>
	''' Target dataset for the current fill, replaced on every Fill or FillPage call; executePrivate
	''' and AddRowProductexception add rows to it.
	''' </summary>
	Private CompanyExceptionsSet As CompanyExceptionsDataSet
	Private daCurrentTransaction As IDbTransaction
	''' <summary>
	''' Created on first call to GetFillParameters and reused after that; the Fill and FillPage
	''' overloads without ids read the company id from slot 0 and the product id from slot 1.
	''' </summary>
	Private fillDataParameters() As System.Data.SqlClient.SqlParameter
	Private rowProductException As CompanyExceptionsDataSet.ProductExceptionRow

	''' <summary>
	''' The company filter (m_lngCompanyID) and the product filter (m_lngProductID) are copied in by Fill or
	''' FillPage after Initialize zeroes them, and read by executePrivate when it builds the WHERE
	''' clause.
	''' </summary>
	Private m_lngCompanyID As Int32
	Private m_lngProductID As Int32
	Private m_RecordCount As Int32
	Private m_CompanyID As Int32
	Private m_ProductID As Int32
	Private m_ExceptionPrice As Decimal
 	Private scmdbuf as string 
 	Private sWhereString as string
	Private sDynWhereString As String
	Private sDynOrderString As String
	Private sDynRevOrderString As String
	Private m_ExceptionStartDate As DateTime
	Private m_ExceptionEndDate As DateTime
	''' <summary>
	''' The IsNull flags travel with each column read in executePrivate and decide whether the
	''' matching row column gets DBNull instead of the value.
	''' </summary>
	Private m__CompanyIDIsNull As Boolean
	Private m__ProductIDIsNull As Boolean
	Private m__ProductPLUCodeIsNull As Boolean
	Private m__ProductDescriptionIsNull As Boolean
	Private m__ExceptionPriceIsNull As Boolean
	Private m__ExceptionStartDateIsNull As Boolean
	Private m__ExceptionEndDateIsNull As Boolean
	Private m__ExceptionDateRequiredIsNull As Boolean
	Private m_ExceptionDateRequired As Boolean
	Private m__ExceptionActiveIsNull As Boolean
	Private m_ExceptionActive As Boolean
	Private m_ProductPLUCode As String
	Private m_ProductDescription As String
	Private dsDefault As DataStore
	Private resourceManager As System.Resources.ResourceManager
	''' <summary>
	''' Select1 serves only the count query, and Select2 serves the row query in executePrivate.
	''' </summary>
	Private connProductExceptionSelect1 As ReadOnlyConnection
	Private cmProductExceptionSelect1 As ReadOnlyCommand
	Private ProductExceptionSelect1 As IDataReader
	Private connProductExceptionSelect2 As ReadOnlyConnection
	Private cmProductExceptionSelect2 As ReadOnlyCommand
	Private ProductExceptionSelect2 As IDataReader

#End Region

	Public Sub New()
		' Every adapter gets its own SQL Server data store built from the configured connection
		' string, and Cleanup disposes it after each fill.
		dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
	End Sub

#Region " Implementation of IDataAdapter (partial) "

	''' <summary>
	''' When set, executePrivate reads through this transaction's connection; when it is Nothing,
	''' Initialize tries to take one from the current thread.
	''' </summary>
	Public Property Transaction() As IDbTransaction
		Get
			Return Me.daCurrentTransaction
		End Get
		Set(ByVal Value As IDbTransaction)
			Me.daCurrentTransaction = Value
		End Set
	End Property

	''' <summary>
	''' The value is fixed and the setter discards anything assigned.
	''' </summary>
	public Property MissingMappingAction() As MissingMappingAction implements IDataAdapter.MissingMappingAction
		Get
			return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As MissingMappingAction)
		End Set
	End Property

	''' <summary>
	''' The value is fixed and the setter discards anything assigned.
	''' </summary>
	public Property MissingSchemaAction() As MissingSchemaAction implements IDataAdapter.MissingSchemaAction
		Get
			return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As MissingSchemaAction)
		End Set
	End Property

	public ReadOnly Property TableMappings() As ITableMappingCollection implements IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection
		End Get
	End Property

	public Overridable function FillSchema(ByVal dataSet as DataSet, byVal schemaType as SchemaType) as DataTable() implements IDataAdapter.FillSchema
		Dim returnValue(dataSet.Tables.Count - 1) as DataTable
		dataSet.Tables.CopyTo(returnValue, 0)

		return returnValue
	End Function

	''' <summary>
	''' The adapter is read-only, so saving changes always throws.
	''' </summary>
	public Overridable function Update(byVal dataSet as DataSet) as Integer implements IDataAdapter.Update
		Throw new InvalidOperationException
	End Function

	''' <summary>
	''' Callers set the Value of both parameters (company, then product) before using the
	''' Fill(dataSet) or FillPage(dataSet, ...) overloads; the same array is returned on every call,
	''' so those values persist between fills.
	''' </summary>
	public Overridable function GetFillParameters() as IDataParameter() implements IDataAdapter.GetFillParameters
		if fillDataParameters is nothing then
			fillDataParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("lngCompanyID", System.Data.SqlDbType.Int), New System.Data.SqlClient.SqlParameter("lngProductID", System.Data.SqlDbType.Int)}
		end if
		return fillDataParameters
	End Function

	''' <summary>
	''' Fills with every matching row, because startRow 0 and maxRows -1 mean no skipping and no
	''' limit; the result is the number of rows added.
	''' </summary>
	public Overridable Overloads Function Fill(ByVal dataSet as CompanyExceptionsDataSet, ByVal lngCompanyID as Int32, ByVal lngProductID as Int32) as Integer Implements ICompanyExceptionsDataAdapter.Fill
		Me.CompanyExceptionsSet = dataSet
		' Initialize zeroes the filter fields, so the ids must be assigned after it, never before.
		Me.Initialize

		m_lngCompanyID = lngCompanyID
		m_lngProductID = lngProductID

		Dim rowsBefore As Integer = dataSet.ProductException.Rows.Count
		try
			executePrivate(0, -1)
		finally
			' Cleanup runs in Finally, so the data store is disposed even when the query throws.
			Me.Cleanup
		end try
		Return dataSet.ProductException.Rows.Count - rowsBefore
	End Function

	''' <summary>
	''' Skips startRow matching rows and then adds at most maxRows; for example, startRow 20 and
	''' maxRows 10 add rows 21 to 30 of the result.
	''' </summary>
	public Overridable Overloads Function FillPage(ByVal dataSet as CompanyExceptionsDataSet, ByVal lngCompanyID as Int32, ByVal lngProductID as Int32, ByVal startRow as Integer, Byval maxRows as Integer) as Integer Implements ICompanyExceptionsDataAdapter.FillPage
		Me.CompanyExceptionsSet = dataSet
		Me.Initialize

		m_lngCompanyID = lngCompanyID
		m_lngProductID = lngProductID

		try
			executePrivate(startRow, maxRows)
		finally
			Me.Cleanup
		end try
		Return 0
	End Function

	Public Overridable Function GetRecordCount(ByVal lngCompanyID as Int32, ByVal lngProductID as Int32) as Int32
		Return GetInternalRecordCount(lngCompanyID, lngProductID)
	End Function

	''' <summary>
	''' Builds the same WHERE clause as executePrivate, so the count matches what Fill would load; a
	''' product id of 0 drops the product condition and counts every product of the company, and
	''' this query never uses the current transaction.
	''' </summary>
	Private Function GetInternalRecordCount(ByVal lngCompanyID as Int32, ByVal lngProductID as Int32) as Int32
		scmdbuf = "SELECT COUNT(*) FROM ([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID])"
		scmdbuf += " WHERE (T1.[CompanyID] = " + StringUtil.Str(lngCompanyID,5,0) + ")"
		sWhereString = ""
		if not (lngProductID=0) then		
			sWhereString = sWhereString + " and (T1.[ProductID] = " + StringUtil.Str(lngProductID,5,0) + ")"
		end if
		scmdbuf = scmdbuf + sWhereString
		scmdbuf = scmdbuf + ""
		connProductExceptionSelect1 = dsDefault.GetReadOnlyConnection
		cmProductExceptionSelect1 = connProductExceptionSelect1.GetCommand(scmdbuf, false)
		cmProductExceptionSelect1.ErrorMask = DataStore.ERRORS_NONE
		ProductExceptionSelect1 = Nothing
		Try
		ProductExceptionSelect1 = cmProductExceptionSelect1.FetchData()
		' A NULL count is treated as zero rows.
		if ProductExceptionSelect1.IsDBNull(0) then
			m_RecordCount = 0
		else
			m_RecordCount = ProductExceptionSelect1.GetInt32(0)
		end if
		Finally
		If Not ProductExceptionSelect1 Is Nothing Then ProductExceptionSelect1.Close()
		dsDefault.CloseConnection(connProductExceptionSelect1)
		End Try
		Return m_RecordCount
	End Function

''' <summary>
''' A typed dataset is filled in place; any other DataSet gets a fresh typed set that is filled and
''' then merged into it, so the caller's tables receive the rows.
''' </summary>
Public Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, ICompanyExceptionsDataAdapter.Fill
    Me.CompanyExceptionsSet = TryCast(dataSet, CompanyExceptionsDataSet)
    If Not (Me.CompanyExceptionsSet Is Nothing) Then
      Return Fill(Me.CompanyExceptionsSet)
    Else
      Me.CompanyExceptionsSet = New CompanyExceptionsDataSet
      Dim rowsAdded As Integer = Fill(Me.CompanyExceptionsSet)
      dataSet.Merge(Me.CompanyExceptionsSet)
      return rowsAdded
    End If
  End Function
  
''' <summary>
''' Same in-place versus merge choice as Fill(DataSet), but paged by startRow and maxRows.
''' </summary>
Public Overridable Overloads function FillPage(ByVal dataSet as DataSet, ByVal startRow as Integer, Byval maxRows as Integer) as Integer
    Me.CompanyExceptionsSet = TryCast(dataSet, CompanyExceptionsDataSet)
    If Not (Me.CompanyExceptionsSet Is Nothing) Then
      return FillPage(Me.CompanyExceptionsSet, startRow, maxRows)
    Else
      Me.CompanyExceptionsSet = New CompanyExceptionsDataSet
      FillPage(Me.CompanyExceptionsSet, startRow, maxRows)
      dataSet.Merge(Me.CompanyExceptionsSet)
      return 0
    End If
  End Function
  
    ''' <summary>
    ''' Needs GetFillParameters to have been called and both parameter values set, since each value
    ''' is parsed from its string form into an Int32; with no parameter array it throws
    ''' ArgumentException.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As CompanyExceptionsDataSet) As Integer
	if not (fillDataParameters is nothing) then
		Return Fill(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString),Int32.Parse(fillDataParameters(1).Value.ToString))
	else
		throw new ArgumentException
	end if
	Return 0
	End Function

    ''' <summary>
    ''' Same parameter rules as Fill(CompanyExceptionsDataSet), with paging passed through.
    ''' </summary>
    Public Overridable Overloads Function FillPage(ByVal dataSet As CompanyExceptionsDataSet, ByVal startRow as integer, Byval maxRows as Integer) As Integer
	if not (fillDataParameters is nothing) then
		FillPage(dataSet, Int32.Parse(fillDataParameters(0).Value.ToString),Int32.Parse(fillDataParameters(1).Value.ToString), startRow, maxRows)
	else
		throw new ArgumentException
	end if
	Return 0
	End Function

	''' <summary>
	''' Builds the row query from the filter fields, opens a reader, skips startRow rows on the
	''' client, copies up to maxRows rows into the typed dataset, and then closes the reader and the
	''' connection.
	''' </summary>
	public sub executePrivate(startRow as Integer, maxRows as Integer)
  
		sDynWhereString = ""
            sDynWhereString = sDynWhereString + " WHERE (T1.[CompanyID] = " + StringUtil.Str(m_lngCompanyID,5,0) + ")"
		sWhereString = ""
		' A product id of 0 means all products of the company.
		if not (m_lngProductID=0) then		
			sWhereString = sWhereString + " and (T1.[ProductID] = " + StringUtil.Str(m_lngProductID,5,0) + ")"
		end if
            sDynWhereString = sDynWhereString + sWhereString
            
		sDynOrderString = ""
            sDynRevOrderString = ""
            sDynOrderString = sDynOrderString + ""
            sDynRevOrderString = sDynRevOrderString + ""
		' The server cannot skip rows here, so TOP asks for startRow + maxRows rows and the skip
		' loop below throws away the first startRow; for example, startRow 20 and maxRows 10 give
		' TOP 30. A negative maxRows leaves out TOP entirely.
		if maxRows >= 0 then
                if startRow = 0 then
						scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[CompanyID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive] FROM ([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID])" & sDynWhereString & sDynOrderString 
				else
						scmdbuf = "SELECT TOP " & (startRow + maxRows).ToString() & "  T1.[CompanyID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive] FROM ([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID])" & sDynWhereString & sDynOrderString
				end if
		else
			scmdbuf = "SELECT T1.[CompanyID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive] FROM ([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID])" & sDynWhereString & sDynOrderString
		end if
  
		' Reading on the transaction's own connection lets the query see rows the transaction has
		' not yet committed.
		if not (Me.daCurrentTransaction is nothing) then
			connProductExceptionSelect2 = dsDefault.GetReadOnlyExternalConnection(Me.daCurrentTransaction.Connection, Me.daCurrentTransaction)
		else
			connProductExceptionSelect2 = dsDefault.GetReadOnlyConnection
		end if
		cmProductExceptionSelect2 = connProductExceptionSelect2.GetCommand(scmdbuf, false)
		cmProductExceptionSelect2.ErrorMask = DataStore.ERRORS_NONE
		ProductExceptionSelect2 = cmProductExceptionSelect2.FetchData()
		' The data loop reads the current row before advancing, so each Read here steps past
		' exactly one row; the loop stops early if rows run out before startRow reaches 0.
		while cmProductExceptionSelect2.HasMoreRows AndAlso (startRow > 0) 
			cmProductExceptionSelect2.HasMoreRows = ProductExceptionSelect2.Read()
			startRow = startRow - 1
		end while
		dim idx As Int32 = 0
		' With maxRows -1, idx never equals it, so the loop runs until the reader has no more
		' rows; with maxRows 0, no row is added.
		while cmProductExceptionSelect2.HasMoreRows AndAlso (idx <> maxRows)

			' Column ordinals follow the SELECT list exactly, so reordering the columns there
			' means changing these indexes.
			m_CompanyID =               dsDefault.db.GetInt32(ProductExceptionSelect2, 0, m__CompanyIDIsNull)
			m_ProductID =               dsDefault.db.GetInt32(ProductExceptionSelect2, 1, m__ProductIDIsNull)
			m_ProductPLUCode =          dsDefault.db.GetString(ProductExceptionSelect2, 2, m__ProductPLUCodeIsNull)
			m_ProductDescription =      dsDefault.db.GetString(ProductExceptionSelect2, 3, m__ProductDescriptionIsNull)
			m_ExceptionPrice =          dsDefault.db.GetDecimal(ProductExceptionSelect2, 4, m__ExceptionPriceIsNull)
			m_ExceptionStartDate =      dsDefault.db.GetDateTime(ProductExceptionSelect2, 5, m__ExceptionStartDateIsNull)
			m_ExceptionEndDate =        dsDefault.db.GetDateTime(ProductExceptionSelect2, 6, m__ExceptionEndDateIsNull)
			m_ExceptionDateRequired =   dsDefault.db.GetBoolean(ProductExceptionSelect2, 7, m__ExceptionDateRequiredIsNull)
			m_ExceptionActive =         dsDefault.db.GetBoolean(ProductExceptionSelect2, 8, m__ExceptionActiveIsNull)
			m_ProductPLUCode =          dsDefault.db.GetString(ProductExceptionSelect2, 2, m__ProductPLUCodeIsNull)
			m_ProductDescription =      dsDefault.db.GetString(ProductExceptionSelect2, 3, m__ProductDescriptionIsNull)

				rowProductException = CompanyExceptionsSet.ProductException.NewProductExceptionRow()
				' IIf returns Object, so each column gets either DBNull or the boxed value read
				' above, according to the flag that came with that column.
				rowProductException("CompanyID") =                      IIf(m__CompanyIDIsNull,                      Convert.DBNull, m_CompanyID)
				rowProductException("ProductID") =                      IIf(m__ProductIDIsNull,                      Convert.DBNull, m_ProductID)
				rowProductException("ProductPLUCode") =                 IIf(m__ProductPLUCodeIsNull,                 Convert.DBNull, m_ProductPLUCode)
				rowProductException("ProductDescription") =             IIf(m__ProductDescriptionIsNull,             Convert.DBNull, m_ProductDescription)
				rowProductException("ExceptionPrice") =                 IIf(m__ExceptionPriceIsNull,                 Convert.DBNull, m_ExceptionPrice)
				rowProductException("ExceptionStartDate") =             IIf(m__ExceptionStartDateIsNull,             Convert.DBNull, m_ExceptionStartDate)
				rowProductException("ExceptionEndDate") =               IIf(m__ExceptionEndDateIsNull,               Convert.DBNull, m_ExceptionEndDate)
				rowProductException("ExceptionDateRequired") =          IIf(m__ExceptionDateRequiredIsNull,          Convert.DBNull, m_ExceptionDateRequired)
				rowProductException("ExceptionActive") =                IIf(m__ExceptionActiveIsNull,                Convert.DBNull, m_ExceptionActive)

				' The row counts toward maxRows only after it has been added.
				AddRowProductexception()
			idx = idx + 1

			' HasMoreRows is refreshed from Read, so it becomes false once the last row is
			' consumed and both loops stop.
			cmProductExceptionSelect2.HasMoreRows = ProductExceptionSelect2.Read()
		end while
		ProductExceptionSelect2.Close()
		dsDefault.CloseConnection(connProductExceptionSelect2)
		Cleanup()
	End sub
  
  
	Protected Sub Cleanup()
		dsDefault.Dispose()
	End Sub

	''' <summary>
	''' AcceptChanges marks each loaded row Unchanged instead of Added, so the dataset reports no
	''' pending changes after a fill.
	''' </summary>
	Private Sub AddRowProductexception()
		Me.CompanyExceptionsSet.ProductException.AddProductExceptionRow(rowProductException)
		rowProductException.AcceptChanges()
	End Sub

	''' <summary>
	''' Resets all per-call state so that nothing from a previous fill leaks into the next one.
	''' </summary>
	Private Sub Initialize()
		resourceManager = Deklarit.Utils.ResourceManager.Instance
		m_lngCompanyID = 0
		m_lngProductID = 0
		scmdbuf = ""
		sWhereString = ""
		m_RecordCount = 0
            sDynWhereString = ""
		sDynOrderString = ""
		sDynRevOrderString = ""
		m__CompanyIDIsNull = false
		m_CompanyID = 0
		m__ProductIDIsNull = false
		m_ProductID = 0
		m__ProductPLUCodeIsNull = false
		m_ProductPLUCode = ""
		m__ProductDescriptionIsNull = false
		m_ProductDescription = ""
		m__ExceptionPriceIsNull = false
		m_ExceptionPrice = 0
		m__ExceptionStartDateIsNull = false
		m_ExceptionStartDate = DateTime.MinValue
		m__ExceptionEndDateIsNull = false
		m_ExceptionEndDate = DateTime.MinValue
		m__ExceptionDateRequiredIsNull = false
		m_ExceptionDateRequired = false
		m__ExceptionActiveIsNull = false
		m_ExceptionActive = false
		' An explicitly set transaction is kept; otherwise the one stored in the current thread's
		' "_Deklarit_Transaction" named data slot is used, and if that slot is empty,
		' executePrivate opens its own connection.
		If Not (Me.Transaction Is Nothing) Then
		Else
			Me.Transaction = system.threading.thread.getdata(threading.thread.getnameddataslot("_Deklarit_Transaction"))
		End If
	End Sub

#End Region

END CLASS

''' <summary>
''' What callers reach on CompanyExceptionsDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface ICompanyExceptionsDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As CompanyExceptionsDataSet, ByVal lngCompanyID As Int32, ByVal lngProductID As Int32) As Integer
  Function FillPage(ByVal dataSet As CompanyExceptionsDataSet, ByVal lngCompanyID As Int32, ByVal lngProductID As Int32, ByVal startRow As Integer, Byval maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
