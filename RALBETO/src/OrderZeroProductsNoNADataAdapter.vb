' Reads order detail lines into the OrdersDetails table of an OrderZeroProductsNoNADataSet, and
' can also count them. A line qualifies when its order was checked out within an inclusive date
' range, its note contains both 'Not Available' and 'N/A', and its OrderItemQuantity and
' OrderItemWeight are both 0. Every Fill and FillPage overload ends in the date-range Fill or
' FillPage. Those reset the row buffers through Initialize, store the bounds and the ORDER BY
' text, then call executePrivate, with Cleanup in a Finally block. executePrivate builds the
' SELECT from the optional Filter text and the Order list, then copies each record through buffer
' fields with null flags into an accepted row. The adapter is read-only: Update throws, and the
' mapping and schema members are fixed.
Imports RALBETO.OrderZeroProductsNoNADataSet
Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' The target set, query text, date bounds and row buffers are all instance fields, so two fills
''' running at once on one instance would overwrite each other's state.
''' </summary>
Public Class OrderZeroProductsNoNADataAdapter
 Inherits MarshalByRefObject
 Implements IDataAdapter, IOrderZeroProductsNoNADataAdapter

 ''' <summary>
 ''' Target of the current fill; executePrivate adds rows to its OrdersDetails table, so it must be
 ''' assigned before executePrivate runs, as every Fill and FillPage does first.
 ''' </summary>
 Private OrderZeroProductsNoNASet As OrderZeroProductsNoNADataSet

 ''' <summary>
 ''' When set, executePrivate reads over this transaction's connection; while it is Nothing,
 ''' Initialize tries to fill it from the thread data slot.
 ''' </summary>
 Private daCurrentTransaction As IDbTransaction

 ' Our filter condition.
 Private filterCondition As String
 ' Our order by string.
 Private orderString As String
 ' Our WHERE string for filters.
 Private filterString, filterStringCond As String
 ' Our array of orders.
 Private orderArray As ArrayList

 ''' <summary>
 ''' Created lazily by GetFillParameters; the parameterless typed Fill and FillPage read the start
 ''' bound from entry 0 and the end bound from entry 1.
 ''' </summary>
 Private fillDataParameters() As SqlParameter

 ''' <summary>
 ''' Row being built for the current record; AddRowOrdersdetails adds and accepts this exact row.
 ''' </summary>
 Private rowOrdersDetails As OrdersDetailsRow

 ''' <summary>
 ''' Inclusive lower bound on OrderCheckoutDate; Initialize resets it to DateTime.MinValue, and Fill
 ''' or FillPage then stores the caller's value.
 ''' </summary>
 Private m_dteStartCheckoutDate As Date

 Private m_dteEndCheckoutDate As Date

 'typed instanced variables to store (temporarily) the columns and tables data
 'fetched from the database
 Private m_RecordCount As Integer
 'Order Items
 Private m_OrderID, m_CompanyID, m_ProductID, m_EmployeeID As Integer
 Private m_ItemQuantity As Decimal
 Private m_OrderItemWeight, m_OrderItemQuantity As Decimal
 ''' <summary>
 ''' SQL text last built by executePrivate.
 ''' </summary>
 Private scmdbuf As String
 'server side buffers
 Private m_OrderedDate As DateTime
 Private m_OrderCheckoutDate As DateTime
 ''' <summary>
 ''' Each flag is set by the matching dsDefault.Db.GetX call in executePrivate and decides whether
 ''' the row column receives DBNull instead of the buffer value.
 ''' </summary>
 Private m__OrderIDIsNull As Boolean
 Private m__OrderAccountIDIsNull As Boolean
 Private m__OrderNoIsNull As Boolean
 Private m__OrderedDateIsNull As Boolean
 Private m__OrderCheckoutDateIsNull As Boolean
 Private m__EmployeeFirstNameIsNull As Boolean
 Private m__EmployeeLastNameIsNull As Boolean
 Private m__CompanyIDIsNull As Boolean
 Private m__CompanyNameIsNull As Boolean
 Private m__CompanyTelIsNull As Boolean
 Private m__ProductIDIsNull As Boolean
 Private m__ProductPLUCodeIsNull As Boolean
 Private m__ProductDescriptionIsNull As Boolean
 Private m__ItemQuantityIsNull As Boolean
 Private m__OrderItemTypeIsNull As Boolean
 Private m__OrderItemNoteIsNull As Boolean
 Private m__OrderItemWeightIsNull As Boolean
 Private m__OrderItemQuantityIsNull As Boolean
 Private m__EmployeeIDIsNull As Boolean
 ' server side buffers
 Private m_OrderAccountID, m_OrderNo, m_EmployeeFirstName, m_EmployeeLastName As String
 Private m_CompanyName, m_CompanyTel As String
 Private m_ProductPLUCode, m_ProductDescription As String
 Private m_OrderItemType As String
 Private m_OrderItemNote As String
 ' The DataStore object referencing the database.
 Private dsDefault As DataStore

 Private resourceManager As System.Resources.ResourceManager

 Private connOrdersDetailsSelect1 As ReadOnlyConnection
 Private cmOrdersDetailsSelect1 As ReadOnlyCommand
 Private OrdersDetailsSelect1 As IDataReader
 Private connOrdersDetailsSelect2 As ReadOnlyConnection
 Private cmOrdersDetailsSelect2 As ReadOnlyCommand
 Private OrdersDetailsSelect2 As IDataReader

 ''' <summary>
 ''' Indexed by the ordinal of Attribute, so this order must match the enum; e.g.
 ''' Attribute.OrderedDate (3) maps to "T3.[OrderedDate]". T3.[EmployeeID] is selected but has no
 ''' entry here, so it cannot be used as an ordering key.
 ''' </summary>
 Private Shared attributeNames As String() = {"T1.[OrderID]", "T3.[OrderAccountID]", "T3.[OrderNo]", "T3.[OrderedDate]", "T3.[OrderCheckoutDate]", "T4.[EmployeeFirstName]", "T4.[EmployeeLastName]", "T3.[CompanyID]", "T5.[CompanyName]", "T5.[CompanyTel]", "T1.[ProductID]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[ItemQuantity]", "T1.[OrderItemType]", "T1.[OrderItemNote]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]"}

 ''' <summary>
 ''' Each instance gets its own DataStore on the configured SQL Server connection string. It starts
 ''' with an empty Order list, so orderString stays empty until items are added.
 ''' </summary>
 Public Sub New()
  ' Create the data store.
  Me.dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)

  Me.Init_order_Ordersdetails()
  Me.orderString = GetOrderString(Me.Order)
 End Sub

#Region "Order helper class"
 ' Helper class to allow clients to specify the order of the returned
 ' rows.
 Public Class OrderAttribute
  ''' <summary>
  ''' The column text is resolved once, in the constructor, so later changing OrderAttributeName
  ''' does not change OrderAttributeString, which is what GetOrderString reads.
  ''' </summary>
  Public OrderAttributeName As Attribute
  Public OrderAttributeAscending As Boolean
  Public OrderAttributeString As String

  ''' <summary>
  ''' An Attribute value outside the enum's range makes the attributeNames lookup throw
  ''' IndexOutOfRangeException here.
  ''' </summary>
  Public Sub New(ByVal attributeName As Attribute, _
   ByVal ascending As Boolean)
   Me.OrderAttributeName = attributeName
   Me.OrderAttributeAscending = ascending
   Me.OrderAttributeString = OrderZeroProductsNoNADataAdapter.attributeNames(Me.OrderAttributeName)
  End Sub

  ''' <summary>
  ''' Same as the two-argument constructor with ascending order.
  ''' </summary>
  Public Sub New(ByVal attributeName As Attribute)
   Me.OrderAttributeName = attributeName
   Me.OrderAttributeAscending = True
   Me.OrderAttributeString = OrderZeroProductsNoNADataAdapter.attributeNames(Me.OrderAttributeName)
  End Sub
 End Class


#End Region

 ''' <summary>
 ''' Read by GetOrderString on each Fill and FillPage. It must not be Nothing and must hold only
 ''' OrderAttribute objects, or building the ORDER BY text throws.
 ''' </summary>
 Public Property Order() As ArrayList
  Get
   Return Me.orderArray
  End Get
  Set(ByVal Value As ArrayList)
   Me.orderArray = Value
  End Set
 End Property


 ''' <summary>
 ''' A transaction set here takes precedence, since Initialize only consults the thread slot while
 ''' this is Nothing.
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
 ''' The first item is preceded by ' ORDER BY ' and later ones by ', ', each followed by a space and
 ''' the column, plus ' DESC' when descending. For [OrderNo ascending, OrderedDate descending] the
 ''' result is ' ORDER BY  T3.[OrderNo],  T3.[OrderedDate] DESC'; an empty list gives an empty
 ''' string.
 ''' </summary>
 Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
  Dim myOrder As OrderAttribute

  Dim myOrderString As String = ""
  Dim myPrependString As String = ""

  If (ListOrder.Count > 0) Then
   myPrependString = " ORDER BY "
  End If

  For Each myOrder In ListOrder
   If (myOrder.OrderAttributeAscending) Then
    myOrderString += myPrependString + " " + myOrder.OrderAttributeString
   Else
    myOrderString += myPrependString + " " + myOrder.OrderAttributeString + " DESC"
   End If
   myPrependString = ", "
  Next

  Return myOrderString
 End Function


 ''' <summary>
 ''' The ordinals, from OrderID = 0 to OrderItemQuantity = 17, index attributeNames, so adding or
 ''' reordering members needs the same change there.
 ''' </summary>
 Public Enum Attribute
  OrderID
  OrderAccountID
  OrderNo
  OrderedDate
  OrderCheckoutDate
  EmployeeFirstName
  EmployeeLastName
  CompanyID
  CompanyName
  CompanyTel
  ProductID
  ProductPLUCode
  ProductDescription
  ItemQuantity
  OrderItemType
  OrderItemNote
  OrderItemWeight
  OrderItemQuantity
 End Enum


 ''' <summary>
 ''' Always reports Passthrough; assignments are ignored.
 ''' </summary>
 Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
  Get
   Return System.Data.MissingMappingAction.Passthrough
  End Get
  Set(ByVal Value As MissingMappingAction)
  End Set
 End Property


 ''' <summary>
 ''' Always reports Ignore; assignments are ignored.
 ''' </summary>
 Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
  Get
   Return System.Data.MissingSchemaAction.Ignore
  End Get
  Set(ByVal Value As MissingSchemaAction)
  End Set
 End Property

 ''' <summary>
 ''' Returns a new empty collection on every call, so mappings added through it are not kept.
 ''' </summary>
 Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
  Get
   Return New System.Data.Common.DataTableMappingCollection
  End Get
 End Property

 ' Fills a DataSet's schema to match the columns in the SELECT list.
 Public Overridable Function FillSchema(ByVal dataSet As DataSet, _
   ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema

  ' Leaves the schema as it is: it returns the set's existing tables as an array and ignores
  ' schemaType. A set with no tables yields an empty array.
  Dim tables As DataTable() = New DataTable(dataSet.Tables.Count - 1) {}
  dataSet.Tables.CopyTo(tables, 0)
  Return tables
 End Function


 ''' <summary>
 ''' Always throws InvalidOperationException; this adapter never writes back.
 ''' </summary>
 Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
  Throw New InvalidOperationException
 End Function


 ''' <summary>
 ''' Returns the same two-element array after the first call. Callers set the Value of entry 0
 ''' (start) and entry 1 (end) before using the parameterless Fill or FillPage.
 ''' </summary>
 Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
  If (Not fillDataParameters Is Nothing) Then
   Return Me.fillDataParameters
  Else
   Dim param0 As New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
   Dim param1 As New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
   Me.fillDataParameters = New SqlParameter() {param0, param1}
   Return Me.fillDataParameters
  End If
 End Function

 ''' <summary>
 ''' Throws ArgumentException unless GetFillParameters was called first. Each Value is converted to
 ''' text and passed to DateTime.Parse, so a Value left Nothing throws, and the text must parse
 ''' under the current culture.
 ''' </summary>
 Public Overridable Function Fill(ByVal dataSet As OrderZeroProductsNoNADataSet) As Integer
  If (Me.fillDataParameters Is Nothing) = False Then
   Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()))
  Else
   Throw New ArgumentException
  End If
  Return 0
 End Function


 ''' <summary>
 ''' Same parameter rules as the parameterless Fill; the result is 0 however many rows are loaded.
 ''' </summary>
 Public Overridable Function FillPage(ByVal dataSet As OrderZeroProductsNoNADataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  If (Me.fillDataParameters Is Nothing) = False Then
   FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), startRow, maxRows)
  Else
   Throw New ArgumentException
  End If
  Return 0
 End Function

 ' IOrderZeroProductsNoNADataAdapter Implementation.

 ' Calls the private Fill methods, which do the actual work of selecting
 ' the data and populating the data set.

 Public Overridable Function Fill(ByVal dataSet As OrderZeroProductsNoNADataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer Implements IOrderZeroProductsNoNADataAdapter.Fill
  ' Save a reference to the data set.
  Me.OrderZeroProductsNoNASet = dataSet
  ' Taken before the fill so that the return value counts only the rows this call added; e.g. 5
  ' existing rows and 8 afterwards returns 3.
  Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count

  ' Initialize resets the date bounds to DateTime.MinValue, so the bounds must be stored after it,
  ' as the next lines do.
  Initialize()

  Me.m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
  Me.m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
  ' Rebuilt on every call, so changes made to Order after construction take effect.
  Me.orderString = Me.GetOrderString(Me.Order)

  ' Cleanup runs even when executePrivate throws; on success it runs a second time, because
  ' executePrivate also calls it.
  Try
   ' Fill the data set.
   Me.executePrivate(0, -1)

  Finally
   Cleanup()
  End Try

  Return dataSet.OrdersDetails.Rows.Count - rowsBefore
 End Function

 ''' <summary>
 ''' Skips startRow matching rows, then loads at most maxRows (see executePrivate); it returns 0
 ''' rather than a row count.
 ''' </summary>
 Public Overridable Function FillPage(ByVal dataSet As OrderZeroProductsNoNADataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrderZeroProductsNoNADataAdapter.FillPage
  ' Save a reference to the data set.
  Me.OrderZeroProductsNoNASet = dataSet

  ' As in Fill, the bounds are stored only after Initialize has reset them.
  Initialize()

  Me.m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
  Me.m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
  Me.orderString = Me.GetOrderString(Me.Order)

  Try
   ' Fill the data set.
   Me.executePrivate(startRow, maxRows)

  Finally
   Cleanup()
  End Try

  Return 0
 End Function

 ''' <summary>
 ''' Delegates directly without calling Initialize, so neither the buffers nor Transaction are
 ''' touched.
 ''' </summary>
 Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer Implements IOrderZeroProductsNoNADataAdapter.GetRecordCount
  Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
 End Function

 ''' <summary>
 ''' Uses the same joins, Filter text and conditions as executePrivate, but with no ORDER BY and no
 ''' ResetMilliseconds on the bounds. It always runs on a plain read-only connection, never on the
 ''' current transaction.
 ''' </summary>
 Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
  Me.connOrdersDetailsSelect1 = Me.dsDefault.GetReadOnlyConnection()
  Try

  ' filterString goes in verbatim between WHERE and the date test; if Filter was never set it is
  ' Nothing, which VB string concatenation treats as empty. Both checkout bounds are inclusive.
  Me.cmOrdersDetailsSelect1 = Me.connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemNote] like '%Not Available%') AND (T1.[OrderItemNote] like '%N/A%') AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0) ", False)

  ' The parameters are added only when the command has none, so they are never duplicated; their
  ' values are then set by position, 0 for the start and 1 for the end.
  If (Me.cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0) Then
   Me.cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
   Me.cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
  End If

  Me.cmOrdersDetailsSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
  Me.cmOrdersDetailsSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
  Me.cmOrdersDetailsSelect1.ErrorMask = ErrorMask.NoDataException
  Me.OrdersDetailsSelect1 = Me.cmOrdersDetailsSelect1.FetchData
  ' A DBNull result is reported as 0.
  If Me.OrdersDetailsSelect1.IsDBNull(0) Then
   Me.m_RecordCount = 0
  Else
   Me.m_RecordCount = Me.OrdersDetailsSelect1.GetInt32(0)
  End If
  Finally
   ' The reader is closed before the connection, and both are released even when the query throws.
   If (Not Me.OrdersDetailsSelect1 Is Nothing) Then Me.OrdersDetailsSelect1.Close()
   Me.dsDefault.CloseConnection(Me.connOrdersDetailsSelect1)
  End Try
  Return Me.m_RecordCount
 End Function


 ' Base Fill methods - called by classes that inherit this data adapter.
 Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, _
   IOrderZeroProductsNoNADataAdapter.Fill


  ' Save a reference to the data set.
  If TypeOf dataSet Is OrderZeroProductsNoNADataSet Then Me.OrderZeroProductsNoNASet = CType(dataSet, OrderZeroProductsNoNADataSet) Else Me.OrderZeroProductsNoNASet = Nothing

  ' Fill the OrderZeroProductsNoNA DataSet.
  If (Not Me.OrderZeroProductsNoNASet Is Nothing) Then
   ' A typed set goes through the parameterless typed Fill, so the fill parameters must already
   ' hold both dates.
   Return Me.Fill(Me.OrderZeroProductsNoNASet)
  Else
   ' Create a new data set, fill it, and merge it with the output
   ' DataSet.
   Me.OrderZeroProductsNoNASet = New OrderZeroProductsNoNADataSet
   ' Any other DataSet receives the rows by Merge from a fresh typed set; the returned count is
   ' the number of rows loaded into that temporary set.
   Dim rowsLoaded As Integer = Me.Fill(Me.OrderZeroProductsNoNASet)
   dataSet.Merge(CType(Me.OrderZeroProductsNoNASet, DataSet))
   Return rowsLoaded
  End If
 End Function

 Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  ' Save a reference to the data set.
  If TypeOf dataSet Is OrderZeroProductsNoNADataSet Then Me.OrderZeroProductsNoNASet = CType(dataSet, OrderZeroProductsNoNADataSet) Else Me.OrderZeroProductsNoNASet = Nothing

  ' Fill the OrderZeroProductsNoNA DataSet.
  If (Not Me.OrderZeroProductsNoNASet Is Nothing) Then
   Return Me.FillPage(Me.OrderZeroProductsNoNASet, startRow, maxRows)
  Else
   ' Create a new data set, fill it, and merge it with the output
   ' DataSet.
   Me.OrderZeroProductsNoNASet = New OrderZeroProductsNoNADataSet
   ' As with Fill, a DataSet of another type is filled by merging a temporary typed set; the
   ' result is 0 either way.
   Me.FillPage(Me.OrderZeroProductsNoNASet, startRow, maxRows)
   dataSet.Merge(CType(Me.OrderZeroProductsNoNASet, DataSet))
   Return 0
  End If
 End Function

 ''' <summary>
 ''' Needs OrderZeroProductsNoNASet and both date bounds set first, which Fill and FillPage do. It
 ''' builds the SELECT, skips startRow rows on the client, then loads rows until maxRows have been
 ''' added or the reader runs out.
 ''' </summary>
 Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
  Dim count As Integer

  ' Create a new connection to the database or enlist in the
  ' current transaction.

  If (Not (Me.daCurrentTransaction Is Nothing) _
   ) Then
   ' Enlist the connection in the current transaction.
   Me.connOrdersDetailsSelect2 = Me.dsDefault.GetReadOnlyExternalConnection(Me.daCurrentTransaction.Connection, Me.daCurrentTransaction)

  Else
   ' The current thread is not in a transaction, create a regular connection.
   Me.connOrdersDetailsSelect2 = Me.dsDefault.GetReadOnlyConnection()
  End If


  ' Create a new Command object.
  ' Use the ReadOnlyCommand to improve performance.
  ' If maxRows output parameter is greater than -1, then TOP maxRows
  ' defines the maximum number of rows returned.  Otherwise, don't use
  ' a TOP clause.

  If (maxRows >= 0) Then
   ' With maxRows >= 0 the server caps the result: TOP maxRows when nothing is skipped, otherwise
   ' TOP startRow + maxRows so the skipped rows are still returned. E.g. startRow 20 and maxRows
   ' 10 gives TOP 30, with 20 discarded and 10 loaded; maxRows 0 loads nothing.
   If (startRow = 0) Then
    ' The inner joins drop lines whose product, order or employee row is missing; the LEFT JOIN
    ' keeps lines without a company, leaving the company columns DBNull. Select-list positions are
    ' the ordinals read below, 0 to 18.
    Me.scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderID], T3.[OrderAccountID], T3.[OrderNo], T3.[OrderedDate], T3.[OrderCheckoutDate], T4.[EmployeeFirstName], T4.[EmployeeLastName], T3.[CompanyID], T5.[CompanyName], T5.[CompanyTel], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemNote], T1.[OrderItemWeight], T1.[OrderItemQuantity], T3.[EmployeeID] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemNote] like '%Not Available%') AND (T1.[OrderItemNote] like '%N/A%') AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0)" + orderString + ""
   Else
    Me.scmdbuf = "SELECT TOP " + (startRow + maxRows).ToString() + "  T1.[OrderID], T3.[OrderAccountID], T3.[OrderNo], T3.[OrderedDate], T3.[OrderCheckoutDate], T4.[EmployeeFirstName], T4.[EmployeeLastName], T3.[CompanyID], T5.[CompanyName], T5.[CompanyTel], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemNote], T1.[OrderItemWeight], T1.[OrderItemQuantity], T3.[EmployeeID] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemNote] like '%Not Available%') AND (T1.[OrderItemNote] like '%N/A%') AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0)" + orderString + ""
   End If
  Else
   ' A negative maxRows, such as the -1 passed by Fill, sends no TOP. The load loop's count <>
   ' maxRows test then never stops it, so every matching row is read.
   Me.scmdbuf = "SELECT T1.[OrderID], T3.[OrderAccountID], T3.[OrderNo], T3.[OrderedDate], T3.[OrderCheckoutDate], T4.[EmployeeFirstName], T4.[EmployeeLastName], T3.[CompanyID], T5.[CompanyName], T5.[CompanyTel], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemQuantity], T1.[OrderItemType], T1.[OrderItemNote], T1.[OrderItemWeight], T1.[OrderItemQuantity], T3.[EmployeeID] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " + filterString + " (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemNote] like '%Not Available%') AND (T1.[OrderItemNote] like '%N/A%') AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0)" + orderString + " "
  End If

  ' The command runs on the connection chosen above, so when a transaction is set the read takes
  ' part in it.
  Me.cmOrdersDetailsSelect2 = Me.connOrdersDetailsSelect2.GetCommand(Me.scmdbuf, False)

  ' As in GetInternalRecordCount, the parameters are added only once, then set by position.
  If (Me.cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0) Then
   Me.cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
   Me.cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
  End If


  ' These are the stored bounds, already passed through DateTimeUtil.ResetMilliseconds by Fill or
  ' FillPage.
  Me.cmOrdersDetailsSelect2.SetParameterDateTimeObject(0, Me.m_dteStartCheckoutDate)
  Me.cmOrdersDetailsSelect2.SetParameterDateTimeObject(1, Me.m_dteEndCheckoutDate)
  Me.cmOrdersDetailsSelect2.ErrorMask = ErrorMask.NoDataException

  ' Open the cursor.
  Me.OrdersDetailsSelect2 = Me.cmOrdersDetailsSelect2.FetchData

  ' Advance to the requested start row.
  Do While Me.cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0
   ' Each skipped record is read and discarded. If the reader runs out first, HasMoreRows becomes
   ' False and the load loop adds nothing.
   Me.cmOrdersDetailsSelect2.HasMoreRows = Me.OrdersDetailsSelect2.Read
   startRow -= 1
  Loop

  ' Now fetch the requested number of rows.

  count = 0
  ' One iteration per record: copy the columns into the buffers, build and add a row, then advance
  ' the reader.
  Do While Me.cmOrdersDetailsSelect2.HasMoreRows AndAlso count <> maxRows

   ' Load the data from the data reader into the data buffer.
   m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
   ' Each GetX call reads one select-list ordinal and sets that column's IsNull flag by reference;
   ' the flag decides below whether DBNull is stored.
   m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderAccountIDIsNull)
   m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderNoIsNull)
   m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderedDateIsNull)
   m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
   m_EmployeeFirstName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__EmployeeFirstNameIsNull)
   m_EmployeeLastName = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__EmployeeLastNameIsNull)
   m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 7, m__CompanyIDIsNull)
   m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__CompanyNameIsNull)
   m_CompanyTel = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__CompanyTelIsNull)
   m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 10, m__ProductIDIsNull)
   m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductPLUCodeIsNull)
   m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 12, m__ProductDescriptionIsNull)
   m_ItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 13, m__ItemQuantityIsNull)
   m_OrderItemType = dsDefault.Db.GetString(OrdersDetailsSelect2, 14, m__OrderItemTypeIsNull)
   m_OrderItemNote = dsDefault.Db.GetString(OrdersDetailsSelect2, 15, m__OrderItemNoteIsNull)
   m_OrderItemWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 16, m__OrderItemWeightIsNull)
   m_OrderItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2, 17, m__OrderItemQuantityIsNull)
   m_EmployeeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 18, m__EmployeeIDIsNull)
   m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2, 11, m__ProductPLUCodeIsNull)
   m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2, 12, m__ProductDescriptionIsNull)
   m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2, 1, m__OrderAccountIDIsNull)
   m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2, 2, m__OrderNoIsNull)
   m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 3, m__OrderedDateIsNull)
   m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2, 4, m__OrderCheckoutDateIsNull)
   m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 7, m__CompanyIDIsNull)
   m_EmployeeID = dsDefault.Db.GetInt32(OrdersDetailsSelect2, 18, m__EmployeeIDIsNull)
   m_EmployeeFirstName = dsDefault.Db.GetString(OrdersDetailsSelect2, 5, m__EmployeeFirstNameIsNull)
   m_EmployeeLastName = dsDefault.Db.GetString(OrdersDetailsSelect2, 6, m__EmployeeLastNameIsNull)
   m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2, 8, m__CompanyNameIsNull)
   m_CompanyTel = dsDefault.Db.GetString(OrdersDetailsSelect2, 9, m__CompanyTelIsNull)

   ' NewOrdersDetailsRow creates a row with the table's schema without adding it; it is added only
   ' once all columns below are set.
   Me.rowOrdersDetails = Me.OrderZeroProductsNoNASet.OrdersDetails.NewOrdersDetailsRow

   ' IIf evaluates both branches and returns Object, so a null column gets Convert.DBNull and any
   ' other column gets the boxed buffer value.
   Me.rowOrdersDetails("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
   Me.rowOrdersDetails("OrderAccountID") = IIf(m__OrderAccountIDIsNull, Convert.DBNull, m_OrderAccountID)
   Me.rowOrdersDetails("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
   Me.rowOrdersDetails("OrderedDate") = IIf(m__OrderedDateIsNull, Convert.DBNull, m_OrderedDate)
   Me.rowOrdersDetails("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, Convert.DBNull, m_OrderCheckoutDate)
   Me.rowOrdersDetails("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
   Me.rowOrdersDetails("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)
   Me.rowOrdersDetails("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
   Me.rowOrdersDetails("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
   Me.rowOrdersDetails("CompanyTel") = IIf(m__CompanyTelIsNull, Convert.DBNull, m_CompanyTel)
   Me.rowOrdersDetails("ProductID") = IIf(m__ProductIDIsNull, Convert.DBNull, m_ProductID)
   Me.rowOrdersDetails("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, Convert.DBNull, m_ProductPLUCode)
   Me.rowOrdersDetails("ProductDescription") = IIf(m__ProductDescriptionIsNull, Convert.DBNull, m_ProductDescription)
   Me.rowOrdersDetails("ItemQuantity") = IIf(m__ItemQuantityIsNull, Convert.DBNull, m_ItemQuantity)
   Me.rowOrdersDetails("OrderItemType") = IIf(m__OrderItemTypeIsNull, Convert.DBNull, m_OrderItemType)
   Me.rowOrdersDetails("OrderItemNote") = IIf(m__OrderItemNoteIsNull, Convert.DBNull, m_OrderItemNote)
   Me.rowOrdersDetails("OrderItemWeight") = IIf(m__OrderItemWeightIsNull, Convert.DBNull, m_OrderItemWeight)
   Me.rowOrdersDetails("OrderItemQuantity") = IIf(m__OrderItemQuantityIsNull, Convert.DBNull, m_OrderItemQuantity)

   ' Add the row to the OrderZeroProductsNoNA DataSet.
   Me.AddRowOrdersdetails()

   ' count is incremented only after the row is added, so it equals the number of rows this call
   ' loaded.
   count += 1

   ' Position the cursor on the next row.
   Me.cmOrdersDetailsSelect2.HasMoreRows = Me.OrdersDetailsSelect2.Read

  Loop

  ' Close connection to the database and cleanup.
  Me.OrdersDetailsSelect2.Close()
  ' The reader is closed before its connection is handed back. These lines are skipped if a read
  ' throws, which is why Fill and FillPage also call Cleanup in Finally.
  Me.dsDefault.CloseConnection(Me.connOrdersDetailsSelect2)
  Cleanup()
 End Sub


 ''' <summary>
 ''' Called at the end of executePrivate and again from the Finally blocks of Fill and FillPage, so
 ''' it can run twice per fill.
 ''' </summary>
 Protected Sub Cleanup()
  ' Close all DataReader and Connection objects created by this
  ' instance if they are still open as well as free up any
  ' Command object resources.
  Me.dsDefault.Dispose()
 End Sub

 ''' <summary>
 ''' AcceptChanges leaves each loaded row in the Unchanged state rather than Added.
 ''' </summary>
 Private Overloads Sub AddRowOrdersdetails()

  Me.OrderZeroProductsNoNASet.OrdersDetails.AddOrdersDetailsRow(Me.rowOrdersDetails)
  Me.rowOrdersDetails.AcceptChanges()
 End Sub


 ' Property to hold the filter condition

 Public Property Filter() As String Implements IOrderZeroProductsNoNADataAdapter.Filter
  Get
   Return Me.filterCondition
  End Get
  Set(ByVal Value As String)
   ' The raw condition is kept for the getter. The derived filterString, produced by
   ' QueryHelper.AddFilterString, is what the SELECT and COUNT queries insert after WHERE.
   Me.filterCondition = Value
   Me.filterString = Deklarit.Data.QueryHelper.AddFilterString(Me.filterCondition)
  End Set
 End Property


 ''' <summary>
 ''' Returns the same column text that OrderAttribute uses; an out-of-range value throws
 ''' IndexOutOfRangeException.
 ''' </summary>
 Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
  Return attributeNames(attribute)
 End Function


 ''' <summary>
 ''' Called from the constructor, so GetOrderString always has a list to read unless Order is later
 ''' set to Nothing.
 ''' </summary>
 Private Sub Init_order_Ordersdetails()
  ' Initialize the Orders array.
  Me.Order = New ArrayList
 End Sub


 ''' <summary>
 ''' Resets every buffer and null flag before a fill so that values from an earlier fill cannot leak
 ''' into new rows, then resolves the transaction.
 ''' </summary>
 Private Sub Initialize()
  ' Set up resource manager
  Me.resourceManager = Deklarit.Utils.ResourceManager.Instance

  'client variables init
  Me.m_dteStartCheckoutDate = DateTime.MinValue
  Me.m_dteEndCheckoutDate = DateTime.MinValue
  Me.m_RecordCount = 0

  Me.scmdbuf = ""
  Me.m__OrderIDIsNull = False
  Me.m_OrderID = 0
  Me.m__OrderAccountIDIsNull = False
  Me.m_OrderAccountID = ""
  Me.m__OrderNoIsNull = False
  Me.m_OrderNo = ""
  Me.m__OrderedDateIsNull = False
  Me.m_OrderedDate = DateTime.MinValue
  Me.m__OrderCheckoutDateIsNull = False
  Me.m_OrderCheckoutDate = DateTime.MinValue
  Me.m__EmployeeFirstNameIsNull = False
  Me.m_EmployeeFirstName = ""
  Me.m__EmployeeLastNameIsNull = False
  Me.m_EmployeeLastName = ""
  Me.m__CompanyIDIsNull = False
  Me.m_CompanyID = 0
  Me.m__CompanyNameIsNull = False
  Me.m_CompanyName = ""
  Me.m__CompanyTelIsNull = False
  Me.m_CompanyTel = ""
  Me.m__ProductIDIsNull = False
  Me.m_ProductID = 0
  Me.m__ProductPLUCodeIsNull = False
  Me.m_ProductPLUCode = ""
  Me.m__ProductDescriptionIsNull = False
  Me.m_ProductDescription = ""
  Me.m__ItemQuantityIsNull = False
  Me.m_ItemQuantity = 0
  Me.m__OrderItemTypeIsNull = False
  Me.m_OrderItemType = ""
  Me.m__OrderItemNoteIsNull = False
  Me.m_OrderItemNote = ""
  Me.m__OrderItemWeightIsNull = False
  Me.m_OrderItemWeight = 0
  Me.m__OrderItemQuantityIsNull = False
  Me.m_OrderItemQuantity = 0
  Me.m__EmployeeIDIsNull = False
  Me.m_EmployeeID = 0
  ' By default set Transaction to the thread current transaction
  ' if one exists.
  If (Not (Me.Transaction Is Nothing)) = False Then
   ' Reached only when no transaction has been set. It takes the one stored in the thread's named
   ' data slot; if that slot is empty too, Transaction stays Nothing and executePrivate uses a
   ' plain connection.
   Me.Transaction = CType(Thread.GetData(Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
  End If
 End Sub
End Class

''' <summary>
''' What callers reach on OrderZeroProductsNoNADataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IOrderZeroProductsNoNADataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Implemented by the adapter's date-range Fill, which returns the number of rows it added.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As OrderZeroProductsNoNADataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
  ''' <summary>
  ''' Implemented by the date-range FillPage, which returns 0.
  ''' </summary>
  Function FillPage(ByVal dataSet As OrderZeroProductsNoNADataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  ''' <summary>
  ''' Counts matching rows without loading them.
  ''' </summary>
  Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
  ''' <summary>
  ''' Shares its implementation with IDataAdapter.Fill.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  ''' <summary>
  ''' Setting it also rebuilds the filter text that both queries insert after WHERE.
  ''' </summary>
  Property Filter() As String
#End Region
End Interface
