Option Strict Off
Option Explicit On

''' <summary>
''' Reads special product prices into ProductExceptionsDataSet through the ADO.NET IDataAdapter
''' contract. Only reading is supported. Filter, Order and Transaction must be set before a Fill
''' call, because each Fill rebuilds the SQL text from them.
''' </summary>
Public Class ProductExceptionsDataAdapter
	Inherits MarshalByRefObject
	Implements System.Data.IDataAdapter
	Implements IProductExceptionsDataAdapter
	''' <summary>
	''' Turns a list of OrderAttribute into an ORDER BY clause. An empty list gives "", and a
	''' Nothing list throws on Count. For CompanyName ascending then ExceptionPrice descending the
	''' result is " ORDER BY  T3.[CompanyName],  T1.[ExceptionPrice] DESC".
	''' </summary>
	Public Shared Function GetOrderString(ByVal ListOrder As System.Collections.ArrayList) As String
		Dim orderString As String = ""
		Dim orderSeparator As String = ""
		If ListOrder.Count > 0 Then
			orderSeparator = " ORDER BY "
		End If
        ' Each element is cast to OrderAttribute, so any other object in the list raises
        ' InvalidCastException here.
        For Each orderAttribute As OrderAttribute In ListOrder
            If orderAttribute.OrderAttributeAscending Then
                orderString &= (orderSeparator & " " & orderAttribute.OrderAttributeString)
            Else
                orderString &= (orderSeparator & " " & orderAttribute.OrderAttributeString & " DESC")
            End If
            ' After the first entry the separator becomes a comma, so later columns join the same
            ' clause.
            orderSeparator = ", "
        Next
		Return orderString
	End Function

	''' <summary>
	''' Target dataset of the current Fill; every loaded row is added to its ProductException table.
	''' </summary>
	Private ProductExceptionsSet As ProductExceptionsDataSet
	''' <summary>
	''' When set, the fill query runs on this transaction's connection instead of a new read-only
	''' one.
	''' </summary>
	Private daCurrentTransaction As System.Data.IDbTransaction
    Private filterCondition As String, filterString As String, filterStringCond As String, orderString As String
    Private orderArray As System.Collections.ArrayList
    Private fillDataParameters As System.Data.SqlClient.SqlParameter()
	Private rowProductException As ProductExceptionsDataSet.ProductExceptionRow
	''' <summary>
	''' Last value produced by GetInternalRecordCount; Initialize resets it to 0.
	''' </summary>
	Private m_RecordCount As Integer
	Private m_ProductID As Integer
	Private m_CompanyID As Integer
	Private m_ExceptionPrice As Decimal
	''' <summary>
	''' SQL text of the last select built by executePrivate.
	''' </summary>
	Private scmdbuf As String
	Private m_ExceptionStartDate As DateTime
	Private m_ExceptionEndDate As DateTime
	''' <summary>
	''' Null flags for the current record, filled by the dsDefault.Db reads; a True flag makes the
	''' matching row column DBNull instead of the buffered value.
	''' </summary>
	Private m__CompanyNameIsNull As Boolean
	Private m__ProductPLUCodeIsNull As Boolean
	Private m__ProductDescriptionIsNull As Boolean
	Private m__ExceptionPriceIsNull As Boolean
	Private m__ExceptionStartDateIsNull As Boolean
	Private m__ExceptionEndDateIsNull As Boolean
	Private m__ExceptionDateRequiredIsNull As Boolean
	Private m_ExceptionDateRequired As Boolean
	Private m__ExceptionActiveIsNull As Boolean
	Private m_ExceptionActive As Boolean
	Private m__ProductIDIsNull As Boolean
	Private m__CompanyIDIsNull As Boolean
	Private m_CompanyName As String
	Private m_ProductPLUCode As String
	Private m_ProductDescription As String
    ''' <summary>
    ''' Store created once in the constructor; Cleanup disposes it at the end of each fill.
    ''' </summary>
    Private dsDefault As Deklarit.Data.DataStore
    Private resourceManager As System.Resources.ResourceManager
    Private connProductExceptionSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmProductExceptionSelect1 As Deklarit.Data.ReadOnlyCommand
    Private ProductExceptionSelect1 As System.Data.IDataReader
    Private connProductExceptionSelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmProductExceptionSelect2 As Deklarit.Data.ReadOnlyCommand
    Private ProductExceptionSelect2 As System.Data.IDataReader

	''' <summary>
	''' The order list starts empty, so orderString is "" and rows come back in whatever order the
	''' server returns.
	''' </summary>
	Public Sub New()
        MyBase.New()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
        Init_order_Productexception()
		Me.orderString = GetOrderString(Me.Order)
    End Sub

    ''' <summary>
    ''' Initialize fills this from the thread data slot only while it is Nothing, so a value
    ''' assigned here takes precedence.
    ''' </summary>
    Public Property Transaction() As System.Data.IDbTransaction
        Get
            Return Me.daCurrentTransaction
        End Get
        Set(ByVal Value As System.Data.IDbTransaction)
            Me.daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Read again at every Fill and FillPage, so changes to the list take effect on the next call.
    ''' </summary>
    Public Property Order() As System.Collections.ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            orderArray = Value
        End Set
    End Property


	''' <summary>
	''' Always Passthrough; assignments are ignored.
	''' </summary>
	Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
		Get
			Return System.Data.MissingMappingAction.Passthrough
		End Get
		Set(ByVal Value As System.Data.MissingMappingAction)
			' do nothing
		End Set
	End Property

	Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		Get
			Return System.Data.MissingSchemaAction.Ignore
		End Get
		Set(ByVal Value As System.Data.MissingSchemaAction)
			' do nothing
		End Set
	End Property

	''' <summary>
	''' Returns a new empty collection on each call, so mappings added through it have no effect on
	''' filling.
	''' </summary>
	Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection
		End Get
	End Property

	''' <summary>
	''' Returns the tables already in the dataset without adding or changing any schema.
	''' </summary>
	Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
		Dim rgTables(dataSet.Tables.Count - 1) As System.Data.DataTable
		dataSet.Tables.CopyTo(rgTables, 0)
		Return rgTables
	End Function

	''' <summary>
	''' Writing back is not supported; any call throws InvalidOperationException.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
		Throw New System.InvalidOperationException
	End Function

	''' <summary>
	''' Created once as a zero-length array, since the select takes no parameters.
	''' </summary>
	Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
			fillDataParameters = New System.Data.SqlClient.SqlParameter(-1) {}
		End If
		Return fillDataParameters
	End Function

	''' <summary>
	''' A typed dataset is filled directly. Any other dataset gets a fresh typed set that is filled
	''' and then merged in, so its tables and columns come from ProductExceptionsDataSet. The return
	''' value is the number of rows loaded.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IProductExceptionsDataAdapter.Fill
		ProductExceptionsSet = TryCast(dataSet, ProductExceptionsDataSet)
		If Not (ProductExceptionsSet Is Nothing) Then
			Return Fill(ProductExceptionsSet)
		Else
			ProductExceptionsSet = New ProductExceptionsDataSet
			Dim rowsLoaded As Integer = Fill(ProductExceptionsSet)
			dataSet.Merge(ProductExceptionsSet)
			Return rowsLoaded
		End If
	End Function

    ''' <summary>
    ''' Same dispatch as Fill(DataSet) but for one page; see the typed FillPage.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ProductExceptionsSet = TryCast(dataSet, ProductExceptionsDataSet)
        If Not (ProductExceptionsSet Is Nothing) Then
            Return FillPage(ProductExceptionsSet, startRow, maxRows)
        Else
            ProductExceptionsSet = New ProductExceptionsDataSet
            FillPage(ProductExceptionsSet, startRow, maxRows)
            dataSet.Merge(ProductExceptionsSet)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Loads every row: maxRows -1 means no TOP clause and no row limit. Cleanup runs even when the
    ''' query throws.
    ''' </summary>
    Public Overridable Function Fill(ByVal dataSet As ProductExceptionsDataSet) As Integer
        ProductExceptionsSet = dataSet
        rowProductException = ProductExceptionsSet.ProductException.NewProductExceptionRow
        Initialize()
        Me.orderString = GetOrderString(Me.Order)
        Dim rowsBefore As Integer = dataSet.ProductException.Rows.Count
        Try
            executePrivate(0, -1)
        Finally
            Cleanup()
        End Try
        Return dataSet.ProductException.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' startRow is zero-based and counts the rows to skip. maxRows caps how many rows are added,
    ''' and a negative value means all remaining rows.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As ProductExceptionsDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        ProductExceptionsSet = dataSet
        rowProductException = ProductExceptionsSet.ProductException.NewProductExceptionRow
        Initialize()
        Me.orderString = GetOrderString(Me.Order)
        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

    Public Overridable Function GetRecordCount() As Integer
        Return GetInternalRecordCount()
    End Function

    ''' <summary>
    ''' Counts the rows of the three-table join that pass the filter on its own read-only connection;
    ''' the transaction is not applied to this query. A NULL result is reported as 0.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer
        connProductExceptionSelect1 = dsDefault.GetReadOnlyConnection
        cmProductExceptionSelect1 = connProductExceptionSelect1.GetCommand("SELECT COUNT(*) FROM (([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) " & filterString, False)
        cmProductExceptionSelect1.ErrorMask = Deklarit.Data.ErrorMask.NHSE_OVERFLOW
        ProductExceptionSelect1 = Nothing
        Try
        ProductExceptionSelect1 = cmProductExceptionSelect1.FetchData
        If (ProductExceptionSelect1.IsDBNull(0)) Then
            m_RecordCount = 0
        Else
            m_RecordCount = ProductExceptionSelect1.GetInt32(0)
        End If
        Finally
        If Not ProductExceptionSelect1 Is Nothing Then ProductExceptionSelect1.Close()
        dsDefault.CloseConnection(connProductExceptionSelect1)
        End Try
        Return m_RecordCount
    End Function

    ''' <summary>
    ''' Builds the select from filterString and orderString, opens a connection, skips startRow rows
    ''' and copies up to maxRows rows into the ProductException table.
    ''' </summary>
    Public Overloads Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        ' Running on the transaction's own connection keeps the select inside that transaction.
        If Not Me.daCurrentTransaction Is Nothing Then
            connProductExceptionSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connProductExceptionSelect2 = dsDefault.GetReadOnlyConnection
        End If
        ' With paging, TOP limits the server to the rows needed up to the end of the page. For
        ' example, startRow 20 and maxRows 10 give TOP 30, of which the first 20 are skipped
        ' below.
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString & "  T3.[CompanyName], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive], T1.[ProductID], T1.[CompanyID] FROM (([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID])" & Me.filterString & " " & Me.orderString & ""
            Else
                scmdbuf = "SELECT TOP " & (startRow + maxRows).ToString & "  T3.[CompanyName], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive], T1.[ProductID], T1.[CompanyID] FROM (([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID])" & Me.filterString & " " & Me.orderString & ""
            End If
        Else
            ' Without a limit, no TOP clause is used.
            scmdbuf = "SELECT T3.[CompanyName], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ExceptionPrice], T1.[ExceptionStartDate], T1.[ExceptionEndDate], T1.[ExceptionDateRequired], T1.[ExceptionActive], T1.[ProductID], T1.[CompanyID] FROM (([ProductException] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID])" & Me.filterString & " " & Me.orderString & " "
        End If
        cmProductExceptionSelect2 = connProductExceptionSelect2.GetCommand(Me.scmdbuf, False)
        cmProductExceptionSelect2.ErrorMask = Deklarit.Data.ErrorMask.NHSE_OVERFLOW
        ProductExceptionSelect2 = cmProductExceptionSelect2.FetchData
        ' Skipping happens on the client by reading past rows. The loop stops early if the reader
        ' runs out, which leaves an empty page.
        While cmProductExceptionSelect2.HasMoreRows AndAlso startRow > 0
            cmProductExceptionSelect2.HasMoreRows = ProductExceptionSelect2.Read
            startRow = startRow - 1
        End While
        Dim counter As Integer = 0
        ' counter never equals a negative maxRows, so -1 reads to the end, while maxRows 0 adds no
        ' row.
        While cmProductExceptionSelect2.HasMoreRows AndAlso counter <> maxRows
            m_CompanyName = dsDefault.Db.GetString(ProductExceptionSelect2, 0, m__CompanyNameIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(ProductExceptionSelect2, 1, m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(ProductExceptionSelect2, 2, m__ProductDescriptionIsNull)
            m_ExceptionPrice = dsDefault.Db.GetDecimal(ProductExceptionSelect2, 3, m__ExceptionPriceIsNull)
            m_ExceptionStartDate = dsDefault.Db.GetDateTime(ProductExceptionSelect2, 4, m__ExceptionStartDateIsNull)
            m_ExceptionEndDate = dsDefault.Db.GetDateTime(ProductExceptionSelect2, 5, m__ExceptionEndDateIsNull)
            m_ExceptionDateRequired = dsDefault.Db.GetBoolean(ProductExceptionSelect2, 6, m__ExceptionDateRequiredIsNull)
            m_ExceptionActive = dsDefault.Db.GetBoolean(ProductExceptionSelect2, 7, m__ExceptionActiveIsNull)
            m_ProductID = dsDefault.Db.GetInt32(ProductExceptionSelect2, 8, m__ProductIDIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(ProductExceptionSelect2, 9, m__CompanyIDIsNull)
            m_ProductPLUCode = dsDefault.Db.GetString(ProductExceptionSelect2, 1, Me.m__ProductPLUCodeIsNull)
            m_ProductDescription = dsDefault.Db.GetString(ProductExceptionSelect2, 2, Me.m__ProductDescriptionIsNull)
            m_CompanyName = dsDefault.Db.GetString(ProductExceptionSelect2, 0, Me.m__CompanyNameIsNull)
            ' A fresh row is made for each record, since a DataRow can be added to the table only
            ' once.
            Me.rowProductException = ProductExceptionsSet.ProductException.NewProductExceptionRow
            ' IIf evaluates both branches and returns Object; the null flag picks either DBNull or
            ' the value.
            rowProductException("CompanyName") = IIf(m__CompanyNameIsNull, DBNull.Value, m_CompanyName)
            rowProductException("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, DBNull.Value, m_ProductPLUCode)
            rowProductException("ProductDescription") = IIf(m__ProductDescriptionIsNull, DBNull.Value, m_ProductDescription)
            rowProductException("ExceptionPrice") = IIf(m__ExceptionPriceIsNull, DBNull.Value, m_ExceptionPrice)
            rowProductException("ExceptionStartDate") = IIf(m__ExceptionStartDateIsNull, DBNull.Value, m_ExceptionStartDate)
            rowProductException("ExceptionEndDate") = IIf(m__ExceptionEndDateIsNull, DBNull.Value, m_ExceptionEndDate)
            rowProductException("ExceptionDateRequired") = IIf(m__ExceptionDateRequiredIsNull, DBNull.Value, m_ExceptionDateRequired)
            rowProductException("ExceptionActive") = IIf(m__ExceptionActiveIsNull, DBNull.Value, m_ExceptionActive)
            AddRowProductexception()
            counter = counter + 1
            ' Read moves to the next record, and its result ends the loop once the reader is
            ' exhausted.
            cmProductExceptionSelect2.HasMoreRows = ProductExceptionSelect2.Read
        End While
        ProductExceptionSelect2.Close()
        dsDefault.CloseConnection(connProductExceptionSelect2)
        Cleanup()
    End Sub

    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

	''' <summary>
	''' AcceptChanges right after adding marks the row Unchanged, so loaded data does not show up as
	''' pending inserts in GetChanges or HasChanges.
	''' </summary>
	Private Sub AddRowProductexception()
		ProductExceptionsSet.ProductException.AddProductExceptionRow(rowProductException)
        rowProductException.AcceptChanges()
	End Sub

	''' <summary>
	''' The raw condition is kept for the getter. filterString is appended verbatim right after the
	''' join in the select; before any filter is set it is Nothing, which &amp; turns into empty
	''' text.
	''' </summary>
	Public Property Filter() As String
		Get
            Return filterCondition
        End Get
		Set(ByVal Value As String)
            filterCondition = Value
            filterString = Deklarit.Data.QueryHelper.GetFilterString(filterCondition)
            filterStringCond = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set
	End Property

    Private Sub Init_order_Productexception()
        Me.Order = New System.Collections.ArrayList
    End Sub

    ''' <summary>
    ''' Column choices for ordering. Each value indexes attributeNames, so both lists must keep the
    ''' same order.
    ''' </summary>
    Public Enum Attribute As Integer
        CompanyName = 0
        ProductPLUCode = 1
        ProductDescription = 2
        ExceptionPrice = 3
        ExceptionStartDate = 4
        ExceptionEndDate = 5
        ExceptionDateRequired = 6
        ExceptionActive = 7
	End Enum

    ''' <summary>
    ''' Qualified column names using the T1/T2/T3 aliases of the select; position i belongs to
    ''' Attribute value i.
    ''' </summary>
    Private Shared attributeNames() As String = {"T3.[CompanyName]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[ExceptionPrice]", "T1.[ExceptionStartDate]", "T1.[ExceptionEndDate]", "T1.[ExceptionDateRequired]", "T1.[ExceptionActive]"}

    ''' <summary>
    ''' A value outside 0 to 7 throws IndexOutOfRangeException.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
        Return attributeNames(attributeValue)
    End Function

    ''' <summary>
    ''' One ORDER BY entry; the column text is resolved once in the constructor from attributeNames.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As ProductExceptionsDataAdapter.Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal attributeName As ProductExceptionsDataAdapter.Attribute, ByVal ascending As Boolean)
            OrderAttributeName = attributeName
            OrderAttributeAscending = ascending
            OrderAttributeString = ProductExceptionsDataAdapter.attributeNames(OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Without a direction argument the entry sorts ascending.
        ''' </summary>
        Public Sub New(ByVal attributeName As ProductExceptionsDataAdapter.Attribute)
            OrderAttributeName = attributeName
            OrderAttributeAscending = True
            OrderAttributeString = ProductExceptionsDataAdapter.attributeNames(OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Resets the per-record buffers and null flags before a fill. When no transaction is set, it
    ''' takes one from the thread's "_Deklarit_Transaction" data slot; if that slot is empty,
    ''' Transaction stays Nothing.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_RecordCount = 0
        scmdbuf = ""
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__ExceptionPriceIsNull = False
        m_ExceptionPrice = 0
        m__ExceptionStartDateIsNull = False
        m_ExceptionStartDate = New DateTime
        m__ExceptionEndDateIsNull = False
        m_ExceptionEndDate = New DateTime
        m__ExceptionDateRequiredIsNull = False
        m_ExceptionDateRequired = False
        m__ExceptionActiveIsNull = False
        m_ExceptionActive = False
        m__ProductIDIsNull = False
        m_ProductID = 0
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        If Me.Transaction Is Nothing Then
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
        End If
    End Sub
End Class

''' <summary>
''' What callers reach on ProductExceptionsDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IProductExceptionsDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
