Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Resources
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Web
Imports Factory
Imports Microsoft.VisualBasic
Imports Deklarit.Data
Imports Deklarit.Error
Imports Deklarit.Utils
Imports System.Data.Common

''' <summary>
''' Read-only adapter that fills the Orders table of an AccountingExportGroupDataSet from a
''' joined query over orders, employees, companies and groups. Callers set Order, Filter and, if
''' needed, Transaction, then call Fill or FillPage. Each call copies its arguments into
''' fields, builds the SQL in executePrivate and streams rows into the dataset. Per-row state
''' lives in instance fields, so one instance must not run two fills at once. Because it
''' inherits MarshalByRefObject, it can be used by reference across AppDomain boundaries.
''' </summary>
Public Class AccountingExportGroupDataAdapter
       Inherits MarshalByRefObject
       Implements IDataAdapter, IAccountingExportGroupDataAdapter

    ''' <summary>
    ''' Target dataset of the fill in progress; the untyped overloads set it and executePrivate
    ''' and AddRowOrders write into it.
    ''' </summary>
    Private AccountingExportGroupSet  As AccountingExportGroupDataSet

	''' <summary>
	''' When set, executePrivate reads through this transaction's connection; Initialize fills
	''' it from the thread's named data slot if it is still Nothing.
	''' </summary>
	Dim daCurrentTransaction As IDbTransaction

	''' <summary>
	''' Sort keys for the Order list. Each value is an index into attributeNames, so the two
	''' must stay in the same order and length.
	''' </summary>
	Enum Attribute
           OrderID                                                                               = 0
           OrderNo                                                                               = 1
           OrderAccountID                                                                        = 2
           OrderedDate                                                                           = 3
           OrderCheckoutDate                                                                     = 4
           CompanyName                                                                           = 5
           CompanyCode                                                                           = 6
           CompanyTruckRunNo                                                                     = 7
           GroupID                                                                               = 8
           GroupName                                                                             = 9
           EmployeeFirstName                                                                     = 10
           EmployeeLastName                                                                      = 11
           OrderPackaged                                                                         = 12
           OrderHalfPackaged                                                                     = 13
           OrderReady                                                                            = 14
           OrderInactive                                                                         = 15
           OrderExported                                                                         = 16
	End Enum

       ''' <summary>
       ''' SQL column expressions indexed by Attribute, using the table aliases of the select in
       ''' executePrivate (T1 Orders, T2 Employee, T3 Company, T4 Group). OrderAttribute and
       ''' GetAttributeName read it.
       ''' </summary>
       Private Shared attributeNames() As String = { _
           "T1.[OrderID]", _
           "T1.[OrderNo]", _
           "T1.[OrderAccountID]", _
           "T1.[OrderedDate]", _
           "T1.[OrderCheckoutDate]", _
           "T3.[CompanyName]", _
           "T3.[CompanyCode]", _
           "T3.[CompanyTruckRunNo]", _
           "T3.[GroupID]", _
           "T4.[GroupName]", _
           "T2.[EmployeeFirstName]", _
           "T2.[EmployeeLastName]", _
           "T1.[OrderPackaged]", _
           "T1.[OrderHalfPackaged]", _
           "T1.[OrderReady]", _
           "T1.[OrderInactive]", _
           "T1.[OrderExported]" _
       }

	''' <summary>
	''' Raw text last given to the Filter property.
	''' </summary>
	Private filterCondition As String
	''' <summary>
	''' Filter text after QueryHelper.AddFilterString; spliced directly in front of the date
	''' condition in every WHERE clause of executePrivate. While Filter has never been set it is
	''' Nothing, which VB string concatenation treats as empty.
	''' </summary>
	Private filterString As String
	Private filterStringCond As String

	''' <summary>
	''' One sort key for the Order list. It resolves its SQL column text once, at construction,
	''' from attributeNames.
	''' </summary>
	Public Class OrderAttribute
		Public OrderAttributeName As Attribute

		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String

		Public Sub New(attributeName As Attribute, ascending As Boolean)
			Me.OrderAttributeName = attributeName
               Me.OrderAttributeAscending = ascending
               ' An Attribute value outside 0 to 16 makes this index throw.
               Me.OrderAttributeString = attributeNames(attributeName)
		End Sub

		Public Sub New(attributeName As Attribute)
			Me.OrderAttributeName = attributeName
               Me.OrderAttributeAscending = True
               ' This overload always sorts ascending.
               Me.OrderAttributeString = attributeNames(attributeName)
		End Sub
	End Class

	''' <summary>
	''' ORDER BY clause used by executePrivate. The constructor, Fill and FillPage rebuild it
	''' from Order, so changes to Order take effect on the next fill.
	''' </summary>
	Private orderString As String

#Region "Properties"
	''' <summary>
	''' List of OrderAttribute objects; an empty list produces no ORDER BY at all.
	''' </summary>
	Private orderArray As ArrayList

	''' <summary>
	''' Cached parameter holders handed out by GetFillParameters. The parameterless Fill
	''' overloads read their Values back, so the caller must fill them in first.
	''' </summary>
	Private fillDataParameters() As SqlParameter

	Public Property Transaction() As IDbTransaction
		Get
			Transaction = daCurrentTransaction
		End Get
		Set
			daCurrentTransaction = Value
		End Set
	End Property

	''' <summary>
	''' Sort keys for the next fill, applied in list order.
	''' </summary>
	Public Property Order() As ArrayList
		Get
			Order = orderArray
		End Get
		Set
			orderArray = Value
		End Set
	End Property

	''' <summary>
	''' Joins the sort keys into a clause, with " ORDER BY " before the first key and ", "
	''' before each later one. Example: OrderNo ascending then OrderedDate descending gives "
	''' ORDER BY  T1.[OrderNo],  T1.[OrderedDate] DESC". An empty list returns "".
	''' </summary>
	Public Shared Function GetOrderString(ListOrder As ArrayList) As String
           Dim AttributeOrder As OrderAttribute
		Dim SeparatorOrder As String
		Dim ReturnString As String = ""

		If ListOrder.Count > 0 Then
			SeparatorOrder = " ORDER BY "
		End If
		For Each AttributeOrder In ListOrder
			If AttributeOrder.OrderAttributeAscending Then
				ReturnString = ReturnString + SeparatorOrder + " " + AttributeOrder.OrderAttributeString
			Else
				ReturnString = ReturnString + SeparatorOrder + " " + AttributeOrder.OrderAttributeString + " DESC"
			End If
			SeparatorOrder = ", "
		Next
		Return ReturnString
	End Function
#End Region

	''' <summary>
	''' Creates the DataStore from the configured connection string and starts with an empty
	''' sort list, so orderString begins as "".
	''' </summary>
	Public Sub New()
           MyBase.New()

           dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)

		Init_order_Orders()

		Me.orderString = AccountingExportGroupDataAdapter.GetOrderString(Order)
	End Sub

#Region "Implementation of IDataAdapter derived interface"
	Public Property MissingMappingAction() As MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
		Get
			' The implementation will always pass unknown columns.
			MissingMappingAction = System.Data.MissingMappingAction.Passthrough
		End Get
		Set
			' Value should always be passthrough.
		End Set
	End Property

	Public Property MissingSchemaAction() As MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
		Get
			' The schema action will always be to ignore missing columns.
			MissingSchemaAction = System.Data.MissingSchemaAction.Ignore
		End Get
		Set
			' Should always be set to ignore.
		End Set
	End Property

	''' <summary>
	''' A new empty collection is built on every call, so mappings added to the returned object
	''' are lost.
	''' </summary>
	Public ReadOnly Property TableMappings() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
		Get
			' The table mapping collection will always be empty.
			Dim mappings As Common.DataTableMappingCollection

			mappings = New Common.DataTableMappingCollection
			TableMappings = mappings
		End Get
	End Property

	''' <summary>
	''' Does not touch the database and ignores schemaType; it only returns the tables already
	''' present in the dataset.
	''' </summary>
	Public Overridable Function FillSchema(dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
           Dim tables(dataSet.Tables.Count - 1) As DataTable

           dataSet.Tables.CopyTo(tables, 0)

           Return tables
	End Function

	''' <summary>
	''' The adapter only reads, so any attempt to write changes back throws.
	''' </summary>
	Public Overridable Function [Update](dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
		Throw New System.InvalidOperationException()
	End Function

	''' <summary>
	''' Builds the three holders on the first call and returns the same array afterwards. Their
	''' order is start date, end date, group ID, which is the order the parameterless Fill
	''' overloads read them in. The names carry no "@" because only their Value is used.
	''' </summary>
	Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
               Dim dteStartCheckoutDate As SqlParameter

               dteStartCheckoutDate = New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)

               Dim dteEndCheckoutDate As SqlParameter

               dteEndCheckoutDate = New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)

               Dim lngGroupID As SqlParameter

               lngGroupID = New SqlParameter("lngGroupID", SqlDbType.Int)

               fillDataParameters = New SqlParameter() {dteStartCheckoutDate, dteEndCheckoutDate, lngGroupID}
		End If
		Return fillDataParameters
	End Function


	''' <summary>
	''' Loads every matching row. Milliseconds are reset on both range ends before the query,
	''' and both ends are inclusive. The return value is the number of rows added.
	''' </summary>
	Public Overridable Overloads Function Fill(ByVal dataSet As AccountingExportGroupDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Integer) As Integer
           AccountingExportGroupSet = dataSet

		Initialize()

           ' The stored copies are what executePrivate binds; Initialize has just cleared them.
           m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
           m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
           m_lngGroupID = lngGroupID

		Me.orderString = AccountingExportGroupDataAdapter.GetOrderString(Order)

		Dim rowsBefore As Integer = dataSet.Orders.Rows.Count
		Try
			' A maxRows of -1 never equals the row counter in executePrivate's loop, so every
			' row is read.
			executePrivate(0, -1)
		Finally
			' Cleanup also runs from the Finally block so the DataStore is disposed even when
			' the query throws.
			Cleanup()
		End Try
		Return dataSet.Orders.Rows.Count - rowsBefore
	End Function

	''' <summary>
	''' Same as Fill, but skips startRow rows and loads at most maxRows. Example: startRow 20
	''' and maxRows 10 loads rows 21 to 30 in the current sort order.
	''' </summary>
	Public Overridable Overloads Function FillPage(ByVal dataSet As AccountingExportGroupDataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
           AccountingExportGroupSet = dataSet

		Initialize()

           m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
           m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
           m_lngGroupID = lngGroupID

		Me.orderString = AccountingExportGroupDataAdapter.GetOrderString(Order)

		Try
			executePrivate(startRow, maxRows)
		Finally
			Cleanup()
		End Try
		Return 0
	End Function


       ''' <summary>
       ''' Counts matching orders without loading them. The count query applies Filter, but it uses
       ''' the dates exactly as given, without the millisecond reset Fill applies, so it can differ
       ''' from the rows Fill returns.
       ''' </summary>
       Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Integer) As Integer
           Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate, lngGroupID)
       End Function

    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal lngGroupID As Integer) As Integer
           ' Always opens its own read-only connection and ignores Transaction.
           connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
           cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM ((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [Group] T4 ON T4.[GroupID] = T3.[GroupID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[GroupID] = @lngGroupID) ", False)
           ' Parameters are added only when the command has none yet, so a command handed back
           ' with its parameters already in place does not get a second set.
           If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then
               cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
               cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
               cmOrdersSelect1.IDbCommand.Parameters.Add(New SqlParameter("@lngGroupID", SqlDbType.Int))
           End If
           cmOrdersSelect1.SetParameterDateTimeObject(0, dteStartCheckoutDate)
           cmOrdersSelect1.SetParameterDateTimeObject(1, dteEndCheckoutDate)
           cmOrdersSelect1.SetParameter(2, lngGroupID)
           cmOrdersSelect1.ErrorMask = ErrorMask.EndOfData
           ' The count is stored in m_RecordCount, which is also reset by Initialize.
           OrdersSelect1 = Nothing
           Try
           OrdersSelect1 = cmOrdersSelect1.FetchData()
           If OrdersSelect1.IsDBNull(0) Then
               m_RecordCount = 0
           Else
               m_RecordCount = OrdersSelect1.GetInt32(0)
           End If
           Finally
           If Not OrdersSelect1 Is Nothing Then OrdersSelect1.Close()
           dsDefault.CloseConnection(connOrdersSelect1)
           End Try
           Return m_RecordCount
       End Function
#End Region

#Region "Autogenerated overloaded version of standard DataAdapter methods (do not modify)"
	''' <summary>
	''' A typed AccountingExportGroupDataSet is filled directly; any other DataSet is filled
	''' through a new typed set that is then merged into it. Both paths use the typed overload
	''' that reads fillDataParameters.
	''' </summary>
	Public Overloads Overridable Function Fill(dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IAccountingExportGroupDataAdapter.Fill
           AccountingExportGroupSet = TryCast(dataSet, AccountingExportGroupDataSet)
           If Not AccountingExportGroupSet Is Nothing Then
               Return Fill(AccountingExportGroupSet)
           Else
               AccountingExportGroupSet = new AccountingExportGroupDataSet()
               Dim rowsAdded As Integer = Fill(AccountingExportGroupSet)
               dataSet.Merge(AccountingExportGroupSet)
               Return rowsAdded
           End If
	End Function

	''' <summary>
	''' Typed-dataset counterpart of the untyped Fill above, routed to the paged overload.
	''' </summary>
	Public Overloads Overridable Function FillPage(dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
           AccountingExportGroupSet = TryCast(dataSet, AccountingExportGroupDataSet)
           If Not AccountingExportGroupSet Is Nothing Then
               Return FillPage(AccountingExportGroupSet, startRow, maxRows)
           Else
               AccountingExportGroupSet = new AccountingExportGroupDataSet()
               FillPage(AccountingExportGroupSet, startRow, maxRows)
               dataSet.Merge(AccountingExportGroupSet)
               Return 0
           End If
	End Function

	''' <summary>
	''' Uses the Values the caller placed in the GetFillParameters array. Each Value is turned
	''' into text and parsed back, so it must be text DateTime.Parse or Integer.Parse accepts.
	''' Without a prior GetFillParameters call this throws ArgumentException.
	''' </summary>
	Public Overloads Overridable Function Fill(dataSet As AccountingExportGroupDataSet) As Integer
		If Not fillDataParameters Is Nothing Then
			Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), Integer.Parse(fillDataParameters(2).Value.ToString()))
		Else
			Throw New ArgumentException()
		End If
		Return 0
	End Function

	''' <summary>
	''' Paged form of the overload above, with the same requirements on fillDataParameters.
	''' </summary>
	Public Overloads Overridable Function FillPage(dataSet As AccountingExportGroupDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		If Not fillDataParameters Is Nothing Then
               FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), Integer.Parse(fillDataParameters(2).Value.ToString()), startRow, maxRows)
		Else
			Throw New ArgumentException()
		End If
		Return 0
	End Function
#End Region

       ''' <summary>
       ''' Builds and runs the main select, then turns each row into an OrdersRow. When maxRows is
       ''' negative all rows are read. When startRow is 0, TOP maxRows is used. Otherwise the query
       ''' uses nested TOP subqueries on OrderID with the same filter and sort: take the first
       ''' maxRows IDs that are not among the first startRow IDs. The IN test loses the inner
       ''' ordering, so orderString is applied again at each level.
       ''' </summary>
       Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)

           If Not daCurrentTransaction Is Nothing Then


               ' Reading on the transaction's own connection lets the select run inside the
               ' caller's open transaction.
               connOrdersSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)

           Else


               connOrdersSelect2 = dsDefault.GetReadOnlyConnection()

           End If


           ' A maxRows of 0 gives TOP 0 and an immediately ended loop, so no rows are added.
           If maxRows >= 0 Then

               If startRow = 0 Then

                   scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderID], T1.[OrderNo], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyName], T3.[CompanyCode], T3.[CompanyTruckRunNo], T3.[GroupID], T4.[GroupName], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM ((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [Group] T4 ON T4.[GroupID] = T3.[GroupID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[GroupID] = @lngGroupID)" + orderString + ""

               Else

                   scmdbuf = "SELECT T1.[OrderID], T1.[OrderNo], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyName], T3.[CompanyCode], T3.[CompanyTruckRunNo], T3.[GroupID], T4.[GroupName], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM ((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [Group] T4 ON T4.[GroupID] = T3.[GroupID]) WHERE T1.[OrderID] IN ( SELECT TOP " + maxRows.ToString() + " T1.[OrderID]  FROM ((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [Group] T4 ON T4.[GroupID] = T3.[GroupID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[GroupID] = @lngGroupID) AND T1.[OrderID] NOT IN ( SELECT TOP " + startRow.ToString() + " T1.[OrderID]  FROM ((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [Group] T4 ON T4.[GroupID] = T3.[GroupID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[GroupID] = @lngGroupID)" + orderString + ")" + orderString + ")" + orderString + ""

               End If

           Else

               scmdbuf = "SELECT T1.[OrderID], T1.[OrderNo], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyName], T3.[CompanyCode], T3.[CompanyTruckRunNo], T3.[GroupID], T4.[GroupName], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM ((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [Group] T4 ON T4.[GroupID] = T3.[GroupID]) WHERE " + filterString + " (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[GroupID] = @lngGroupID)" + orderString + " "

           End If
           ' Every variant binds the same three named parameters, so they are bound the same way
           ' whichever text was built.
           cmOrdersSelect2 = connOrdersSelect2.GetCommand(scmdbuf, False)
           If cmOrdersSelect2.IDbCommand.Parameters.Count = 0 Then
               cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
               cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
               cmOrdersSelect2.IDbCommand.Parameters.Add(New SqlParameter("@lngGroupID", SqlDbType.Int))
           End If
           cmOrdersSelect2.SetParameterDateTimeObject(0, m_dteStartCheckoutDate)
           cmOrdersSelect2.SetParameterDateTimeObject(1, m_dteEndCheckoutDate)
           cmOrdersSelect2.SetParameter(2, m_lngGroupID)
           cmOrdersSelect2.ErrorMask = ErrorMask.EndOfData
           OrdersSelect2 = cmOrdersSelect2.FetchData()

           ' Counts rows added. The loop stops when it reaches maxRows, or never for -1, and it
           ' also stops when Read reports no more rows.
           Dim loadedCount As Integer = 0
           Do While cmOrdersSelect2.HasMoreRows AndAlso loadedCount <> maxRows

               ' The IsNull flag passed with each read is what the IIf calls below use to store
               ' DBNull in the dataset column. EmployeeID and CompanyID are read but never copied
               ' into the row.
               m_OrderID = dsDefault.Db.GetInt32(OrdersSelect2, 0, m__OrderIDIsNull)
               m_OrderNo = dsDefault.Db.GetString(OrdersSelect2, 1, m__OrderNoIsNull)
               m_OrderAccountID = dsDefault.Db.GetString(OrdersSelect2, 2, m__OrderAccountIDIsNull)
               m_OrderedDate = dsDefault.Db.GetDateTime(OrdersSelect2, 3, m__OrderedDateIsNull)
               m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersSelect2, 4, m__OrderCheckoutDateIsNull)
               m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyNameIsNull)
               ' Trailing spaces are trimmed so the company code is stored without padding.
               m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 6, m__CompanyCodeIsNull).TrimEnd(CType(" ", Char))
               m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 7, m__CompanyTruckRunNoIsNull)
               m_GroupID = dsDefault.Db.GetInt32(OrdersSelect2, 8, m__GroupIDIsNull)
               m_GroupName = dsDefault.Db.GetString(OrdersSelect2, 9, m__GroupNameIsNull)
               m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 10, m__EmployeeFirstNameIsNull)
               m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 11, m__EmployeeLastNameIsNull)
               m_OrderPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 12, m__OrderPackagedIsNull)
               m_OrderHalfPackaged = dsDefault.Db.GetBoolean(OrdersSelect2, 13, m__OrderHalfPackagedIsNull)
               m_OrderReady = dsDefault.Db.GetBoolean(OrdersSelect2, 14, m__OrderReadyIsNull)
               m_OrderInactive = dsDefault.Db.GetBoolean(OrdersSelect2, 15, m__OrderInactiveIsNull)
               m_OrderExported = dsDefault.Db.GetBoolean(OrdersSelect2, 16, m__OrderExportedIsNull)
               m_EmployeeID = dsDefault.Db.GetInt32(OrdersSelect2, 17, m__EmployeeIDIsNull)
               m_CompanyID = dsDefault.Db.GetInt32(OrdersSelect2, 18, m__CompanyIDIsNull)

               '#EI force definition    
               m_EmployeeFirstName = dsDefault.Db.GetString(OrdersSelect2, 10, m__EmployeeFirstNameIsNull)
               m_EmployeeLastName = dsDefault.Db.GetString(OrdersSelect2, 11, m__EmployeeLastNameIsNull)
               m_CompanyName = dsDefault.Db.GetString(OrdersSelect2, 5, m__CompanyNameIsNull)
               m_CompanyCode = dsDefault.Db.GetString(OrdersSelect2, 6, m__CompanyCodeIsNull).TrimEnd(CType(" ", Char))
               m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersSelect2, 7, m__CompanyTruckRunNoIsNull)
               m_GroupID = dsDefault.Db.GetInt32(OrdersSelect2, 8, m__GroupIDIsNull)
               m_GroupName = dsDefault.Db.GetString(OrdersSelect2, 9, m__GroupNameIsNull)
               ' Loads the detail totals for this order into m_OrderTotalCost and
               ' m_OrderTotalWeight before the row is built.
               GetOrderTotalCost(m_OrderID)
               rowOrders = AccountingExportGroupSet.Orders.NewOrdersRow()
               rowOrders("OrderID") = IIf(m__OrderIDIsNull, System.Convert.DBNull, m_OrderID)
               rowOrders("OrderNo") = IIf(m__OrderNoIsNull, System.Convert.DBNull, m_OrderNo)
               rowOrders("OrderAccountID") = IIf(m__OrderAccountIDIsNull, System.Convert.DBNull, m_OrderAccountID)
               rowOrders("OrderedDate") = IIf(m__OrderedDateIsNull, System.Convert.DBNull, m_OrderedDate)
               rowOrders("OrderCheckoutDate") = IIf(m__OrderCheckoutDateIsNull, System.Convert.DBNull, m_OrderCheckoutDate)
               rowOrders("CompanyName") = IIf(m__CompanyNameIsNull, System.Convert.DBNull, m_CompanyName)
               rowOrders("CompanyCode") = IIf(m__CompanyCodeIsNull, System.Convert.DBNull, m_CompanyCode)
               rowOrders("CompanyTruckRunNo") = IIf(m__CompanyTruckRunNoIsNull, System.Convert.DBNull, m_CompanyTruckRunNo)
               rowOrders("GroupID") = IIf(m__GroupIDIsNull, System.Convert.DBNull, m_GroupID)
               rowOrders("GroupName") = IIf(m__GroupNameIsNull, System.Convert.DBNull, m_GroupName)
               rowOrders("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, System.Convert.DBNull, m_EmployeeFirstName)
               rowOrders("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, System.Convert.DBNull, m_EmployeeLastName)
               ' The totals are always set and never DBNull; an order with no detail lines gets 0
               ' for both.
               rowOrders.OrderTotalWeight = m_OrderTotalWeight
               rowOrders.OrderTotalCost = m_OrderTotalCost
               rowOrders("OrderPackaged") = IIf(m__OrderPackagedIsNull, System.Convert.DBNull, m_OrderPackaged)
               rowOrders("OrderHalfPackaged") = IIf(m__OrderHalfPackagedIsNull, System.Convert.DBNull, m_OrderHalfPackaged)
               rowOrders("OrderReady") = IIf(m__OrderReadyIsNull, System.Convert.DBNull, m_OrderReady)
               rowOrders("OrderInactive") = IIf(m__OrderInactiveIsNull, System.Convert.DBNull, m_OrderInactive)
               rowOrders("OrderExported") = IIf(m__OrderExportedIsNull, System.Convert.DBNull, m_OrderExported)
               ' AddRowOrders accepts the row right away, so the dataset holds no pending inserts
               ' after a fill.
               AddRowOrders()
               loadedCount += 1
               cmOrdersSelect2.HasMoreRows = OrdersSelect2.Read()

           Loop
           ' Cleanup here disposes the DataStore; Fill and FillPage call it once more in their
           ' Finally blocks.
           OrdersSelect2.Close()
           dsDefault.CloseConnection(connOrdersSelect2)
           Cleanup()
       End Sub


       ''' <summary>
       ''' Sums one order's detail lines on a separate read-only connection that does not use
       ''' Transaction. When OrderItemWeightBased is false, the line price is quantity times unit
       ''' price; otherwise it is weight times unit price. Weight is added for every line either
       ''' way. Example: 3 items at 2.50 with weight 1.2, plus a weight-based line of 4.0 at 1.25,
       ''' gives a cost of 12.50 and a weight of 5.2.
       ''' </summary>
       Protected Sub GetOrderTotalCost(ByVal OrderID As Integer)

           ' Reset first because both totals are instance fields carried over from the previous
           ' order.
           m_OrderTotalCost = 0
           m_OrderTotalWeight = 0

           connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
           cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)
           If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
               cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@OrderID", SqlDbType.Int))
           End If
           cmOrdersDetailsSelect1.SetParameter(0, OrderID)
           cmOrdersDetailsSelect1.ErrorMask = ErrorMask.EndOfData
           OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
           ' The OrderID check repeats the WHERE clause, so the loop ends on the first row that
           ' belongs to another order.
           Do While cmOrdersDetailsSelect1.HasMoreRows AndAlso OrdersDetailsSelect1.GetInt32(0) = OrderID
               If OrdersDetailsSelect1.GetBoolean(3) = False Then
                   m_ItemTotalPrice = (OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4))
               Else
                   m_ItemTotalPrice = (OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4))
               End If
               m_OrderTotalCost += m_ItemTotalPrice
               m_OrderTotalWeight += OrdersDetailsSelect1.GetDecimal(2)
               cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read()
           Loop
           OrdersDetailsSelect1.Close()
           dsDefault.CloseConnection(connOrdersDetailsSelect1)

       End Sub

       ''' <summary>
       ''' Releases the shared DataStore created in the constructor.
       ''' </summary>
       Protected Sub Cleanup()
           dsDefault.Dispose()
       End Sub

       ''' <summary>
       ''' AcceptChanges marks the new row Unchanged, so its RowState does not report it as an
       ''' insert.
       ''' </summary>
       Private Sub AddRowOrders()
           AccountingExportGroupSet.Orders.AddOrdersRow(rowOrders)
           rowOrders.AcceptChanges()
       End Sub

       ''' <summary>
       ''' Setting Filter stores the raw text and the processed form used by executePrivate.
       ''' GetRecordCount does not use it.
       ''' </summary>
       Public Property Filter() As String
           Get
               Filter = filterCondition
           End Get
           Set
               filterCondition = Value
               filterString = QueryHelper.AddFilterString(filterCondition)
           End Set
       End Property

       Private Sub Init_order_Orders()
           Order = new ArrayList()


       End Sub

       ''' <summary>
       ''' Resolves an Attribute to the same column text that OrderAttribute uses.
       ''' </summary>
       Public Shared Function GetAttributeName(attributeValue As AccountingExportGroupDataAdapter.Attribute) As String
           Return attributeNames(attributeValue)
       End Function

#Region "Private declarations"

       ''' <summary>
       ''' Shared by every query in the class; created once in the constructor and disposed by
       ''' Cleanup.
       ''' </summary>
       Dim dsDefault As DataStore

       Private resourceManager As System.Resources.ResourceManager

       ''' <summary>
       ''' Each query keeps its own connection, command and reader fields: Select1 for the count,
       ''' Select2 for the main rows, OrdersDetailsSelect1 for the detail totals.
       ''' </summary>
       Dim connOrdersSelect1 As ReadOnlyConnection
       Dim cmOrdersSelect1 As ReadOnlyCommand
       Dim OrdersSelect1 As IDataReader
       Dim connOrdersSelect2 As ReadOnlyConnection
       Dim cmOrdersSelect2 As ReadOnlyCommand
       Dim OrdersSelect2 As IDataReader
       Dim connOrdersDetailsSelect1 As ReadOnlyConnection
       Dim cmOrdersDetailsSelect1 As ReadOnlyCommand
       Dim OrdersDetailsSelect1 As IDataReader

       ''' <summary>
       ''' Range and group values of the fill in progress, set by Fill and FillPage after
       ''' Initialize and bound by executePrivate.
       ''' </summary>
       Private m_dteStartCheckoutDate As DateTime
       Private m_dteEndCheckoutDate As DateTime
       Private m_lngGroupID As Integer

       Private m_RecordCount As Integer
       ''' <summary>
       ''' SQL text built by executePrivate for the current fill.
       ''' </summary>
       Private scmdbuf As String
       ''' <summary>
       ''' Current row buffer. Each m_ value is paired with an m__ flag recording whether the
       ''' column was NULL.
       ''' </summary>
       Private m__OrderIDIsNull As Boolean
       Private m_OrderID As Integer
       Private m__OrderNoIsNull As Boolean
       Private m_OrderNo As String
       Private m__OrderAccountIDIsNull As Boolean
       Private m_OrderAccountID As String
       Private m__OrderedDateIsNull As Boolean
       Private m_OrderedDate As DateTime
       Private m__OrderCheckoutDateIsNull As Boolean
       Private m_OrderCheckoutDate As DateTime
       Private m__CompanyNameIsNull As Boolean
       Private m_CompanyName As String
       Private m__CompanyCodeIsNull As Boolean
       Private m_CompanyCode As String
       Private m__CompanyTruckRunNoIsNull As Boolean
       Private m_CompanyTruckRunNo As Integer
       Private m__GroupIDIsNull As Boolean
       Private m_GroupID As Integer
       Private m__GroupNameIsNull As Boolean
       Private m_GroupName As String
       Private m__EmployeeFirstNameIsNull As Boolean
       Private m_EmployeeFirstName As String
       Private m__EmployeeLastNameIsNull As Boolean
       Private m_EmployeeLastName As String
       Private m__OrderPackagedIsNull As Boolean
       Private m_OrderPackaged As Boolean
       Private m__OrderHalfPackagedIsNull As Boolean
       Private m_OrderHalfPackaged As Boolean
       Private m__OrderReadyIsNull As Boolean
       Private m_OrderReady As Boolean
       Private m__OrderInactiveIsNull As Boolean
       Private m_OrderInactive As Boolean
       Private m__OrderExportedIsNull As Boolean
       Private m_OrderExported As Boolean
       Private m__EmployeeIDIsNull As Boolean
       Private m_EmployeeID As Integer
       Private m__CompanyIDIsNull As Boolean
       Private m_CompanyID As Integer
       ''' <summary>
       ''' Row under construction, added to the dataset by AddRowOrders.
       ''' </summary>
       Private rowOrders As AccountingExportGroupDataSet.OrdersRow
       ''' <summary>
       ''' Totals for the current order, set by GetOrderTotalCost; m_ItemTotalPrice holds one
       ''' detail line's price.
       ''' </summary>
       Private m_OrderTotalCost As Decimal
       Private m_OrderTotalWeight As Decimal
       Private m_ItemTotalPrice As Decimal

       ''' <summary>
       ''' Clears every per-row field before a fill. If no transaction was assigned, it takes one
       ''' from the thread's "_Deklarit_Transaction" data slot. An explicitly set Transaction is
       ''' kept, and one picked up here stays on the instance for later fills.
       ''' </summary>
       Private Sub Initialize()
           resourceManager = Deklarit.Utils.ResourceManager.Instance

           m_dteStartCheckoutDate = Nothing
           m_dteEndCheckoutDate = Nothing
           m_lngGroupID = 0

           m_RecordCount = 0
           scmdbuf = ""

           m__OrderIDIsNull = False
           m_OrderID = 0
           m__OrderNoIsNull = False
           m_OrderNo = ""
           m__OrderAccountIDIsNull = False
           m_OrderAccountID = ""
           m__OrderedDateIsNull = False
           m_OrderedDate = Nothing
           m__OrderCheckoutDateIsNull = False
           m_OrderCheckoutDate = Nothing
           m__CompanyNameIsNull = False
           m_CompanyName = ""
           m__CompanyCodeIsNull = False
           m_CompanyCode = ""
           m__CompanyTruckRunNoIsNull = False
           m_CompanyTruckRunNo = 0
           m__GroupIDIsNull = False
           m_GroupID = 0
           m__GroupNameIsNull = False
           m_GroupName = ""
           m__EmployeeFirstNameIsNull = False
           m_EmployeeFirstName = ""
           m__EmployeeLastNameIsNull = False
           m_EmployeeLastName = ""
           m__OrderPackagedIsNull = False
           m_OrderPackaged = False
           m__OrderHalfPackagedIsNull = False
           m_OrderHalfPackaged = False
           m__OrderReadyIsNull = False
           m_OrderReady = False
           m__OrderInactiveIsNull = False
           m_OrderInactive = False
           m__OrderExportedIsNull = False
           m_OrderExported = False
           m__EmployeeIDIsNull = False
           m_EmployeeID = 0
           m__CompanyIDIsNull = False
           m_CompanyID = 0
           m_OrderTotalCost = 0
           m_OrderTotalWeight = 0
           m_ItemTotalPrice = 0

           If Transaction Is Nothing Then
               Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), System.Data.IDbTransaction)
           End If
       End Sub

#End Region
	
End Class

''' <summary>
''' What callers reach on AccountingExportGroupDataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportGroupDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(dataSet As System.Data.DataSet) As Integer
#End Region
End Interface
