Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils
Imports System.Resources
Imports System.Threading
Imports AppConfig


''' <summary>
''' Read-only adapter that fills the OrdersDetails table of the typed dataset with the detail lines
''' of one order, or of every order when the ID is 0. Every load goes through executePrivate.
''' </summary>
Public Class DailyCallsOrderDetailsViewDataAdapter : Inherits MarshalByRefObject
	Implements IDailyCallsOrderDetailsViewDataAdapter,Idataadapter

	''' <summary>
	''' Target dataset for the current fill. Each Fill or FillPage call sets it before
	''' executePrivate adds rows to its OrdersDetails table.
	''' </summary>
	Private DailyCallsOrderDetailsViewSet As DailyCallsOrderDetailsViewDataSet
	''' <summary>
	''' Optional outer transaction. When it is set, the row query runs on that transaction's
	''' connection instead of a new read-only one.
	''' </summary>
	Private daCurrentTransaction As IDbTransaction
	
	''' <summary>
	''' Created on first use by GetFillParameters. Element 0 holds the order ID used by the
	''' overloads that take no intOrderID.
	''' </summary>
	Private fillDataParameters() As SqlParameter
	''' <summary>
	''' Row being built inside the read loop. It is handed to AddRowOrdersdetails once all its
	''' columns are set.
	''' </summary>
	Private rowOrdersDetails As DailyCallsOrderDetailsViewDataSet.OrdersDetailsRow
    ''' <summary>
    ''' Order filter for executePrivate. A value of 0 adds no WHERE clause, so the lines of every
    ''' order are loaded.
    ''' </summary>
    Private m_intOrderID As Integer
    Private m_RecordCount As Integer
    Private m_OrderID As Integer
    Private m_ProductID As Integer
    Private m_ProductTypeID As Integer
    Private m_ProductPackagingID As Integer
    Private m_ProductEANBarcode As Long
    Private m_ItemUnitPrice As Decimal
    Private m_ItemQuantity As Decimal
    Private m_OrderItemWeight As Decimal
    Private m_OrderItemQuantity As Decimal
    ''' <summary>
    ''' Computed for each row rather than read from the database; see the pricing step in
    ''' executePrivate.
    ''' </summary>
    Private m_ItemTotalPrice As Decimal
    ''' <summary>
    ''' SQL text of the statement being built. The count query and the row query both use it.
    ''' </summary>
    Private scmdbuf As String
    Private sWhereString As String
    Private sDynWhereString As String
    Private sDynOrderString As String
    Private sDynRevOrderString As String
    ''' <summary>
    ''' Each IsNull flag is set by the matching dsDefault.Db() getter. It decides whether the column
    ''' is written as DBNull.
    ''' </summary>
    Private m__OrderIDIsNull As Boolean
    Private m__ProductIDIsNull As Boolean
    Private m__ProductPLUCodeIsNull As Boolean
    Private m__ProductEANBarcodeIsNull As Boolean
    Private m__ProductDescriptionIsNull As Boolean
    Private m__CyhperTypeIsNull As Boolean
    Private m__ProductTypeIsNull As Boolean
    Private m__ProductPackagingIsNull As Boolean
    Private m__OrderItemTypeIsNull As Boolean
    Private m__ItemUnitPriceIsNull As Boolean
    Private m__ItemQuantityIsNull As Boolean
    Private m__OrderItemWeightIsNull As Boolean
    Private m__ProductTypeIDIsNull As Boolean
    Private m__ProductPackagingIDIsNull As Boolean
    Private m__OrderItemWeightBasedIsNull As Boolean
    Private m_OrderItemWeightBased As Boolean
    Private m__OrderItemQuantityIsNull As Boolean
    Private m_ProductPLUCode As String
    Private m_ProductDescription As String
    Private m_CyhperType As String
    Private m_ProductType As String
    Private m_ProductPackaging As String
    Private m_OrderItemType As String
    ''' <summary>
    ''' Created once per adapter from the configured connection string. Cleanup disposes it at the
    ''' end of a fill.
    ''' </summary>
    Dim dsDefault As DataStore = New DataStore(New SqlServerHandler(), Configuration.ConnectionString) 
    Private resourceManager As System.Resources.ResourceManager
    Private connOrdersDetailsSelect1 As ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader
    Private connOrdersDetailsSelect2 As ReadOnlyConnection
    Private cmOrdersDetailsSelect2 As ReadOnlyCommand
    Private OrdersDetailsSelect2 As IDataReader

    ''' <summary>
    ''' Either the caller sets it, or Initialize takes it from the thread's "_Deklarit_Transaction"
    ''' data slot when it is left empty.
    ''' </summary>
    Public Property Transaction() As System.Data.IDbTransaction
		Get
			Return daCurrentTransaction
		End Get
		Set
			daCurrentTransaction = Value
		End Set
	End Property

    ''' <summary>
    ''' The getter always reports Passthrough, and the setter discards its value.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(Value As MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' The getter always reports Ignore, and assigned values are discarded.
    ''' </summary>
    Public Property MissingSchemaAction() As MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(Value As MissingSchemaAction)
        End Set
    End Property

	''' <summary>
	''' A new empty collection is returned on every read, so mappings added to it are not kept.
	''' </summary>
	Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
		Get
			Return New System.Data.Common.DataTableMappingCollection
		End Get
	End Property


	Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
		Dim dataTables As DataTable()
		dataTables = New DataTable(dataSet.Tables.Count - 1) {}
		dataSet.Tables.CopyTo(dataTables, 0)
		Return dataTables
	End Function

	''' <summary>
	''' The adapter only reads, so Update always throws InvalidOperationException.
	''' </summary>
	Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
		Throw New InvalidOperationException()
	End Function

	''' <summary>
	''' The parameter is created on the first call, and the same array is returned afterwards. A
	''' caller sets its Value once and then uses the parameterless Fill or FillPage.
	''' </summary>
	Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters
		If fillDataParameters Is Nothing Then
            Dim intOrderIDParm As SqlParameter = New SqlParameter("intOrderID", SqlDbType.Int)
			fillDataParameters = New SqlParameter(0) {intOrderIDParm}
		End If
		Return fillDataParameters
	End Function

	''' <summary>
	''' Loads every detail line of intOrderID. A maxRows of -1 tells executePrivate to send no TOP
	''' and to read to the end. The method returns the number of rows added.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As DailyCallsOrderDetailsViewDataSet, ByVal intOrderID As Integer) As Integer Implements IDailyCallsOrderDetailsViewDataAdapter.Fill
		Me.DailyCallsOrderDetailsViewSet = dataSet
		Initialize()
		' Assigned after Initialize, because Initialize resets m_intOrderID to 0.
		Me.m_intOrderID = intOrderID
		Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
		Try
			executePrivate(0, - 1)
		Finally
			Cleanup()
		End Try
		Return dataSet.OrdersDetails.Rows.Count - rowsBefore
	End Function

	''' <summary>
	''' Paged load that skips startRow rows and adds at most maxRows. For example, startRow 20 and
	''' maxRows 10 adds rows 21 to 30 of the result.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As DailyCallsOrderDetailsViewDataSet, ByVal intOrderID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDailyCallsOrderDetailsViewDataAdapter.FillPage
		Me.DailyCallsOrderDetailsViewSet = dataSet
		Initialize()
		Me.m_intOrderID = intOrderID
		Try
			executePrivate(startRow, maxRows)
		Finally
			Cleanup()
		End Try
		Return 0
	End Function

	''' <summary>
	''' Counts the same joined rows that a fill would load. An order line whose product, product
	''' type or packaging row is missing is therefore not counted.
	''' </summary>
	Public Overridable Function GetRecordCount(ByVal intOrderID As Integer) As Integer
		Return GetInternalRecordCount(intOrderID)
	End Function

	Private Function GetInternalRecordCount(ByVal intOrderID As Integer) As Integer
		scmdbuf = "SELECT COUNT(*) FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 ON T4.[ProductPackagingID] = T2.[ProductPackagingID])"
		sWhereString = ""
		' A zero ID adds no condition, so the count covers the lines of all orders.
		If intOrderID <> 0 Then
			' Comparing the trimmed condition text with an empty string tests whether any
			' condition has been built yet. The result decides whether the new condition is
			' prefixed with " and ".
			If "".TrimEnd(CType(" ", Char())) <> sWhereString.TrimEnd(CType(" ", Char())) Then
				' The ID is written into the SQL text by StringUtil.Str, with length 5 and no
				' decimals, instead of being passed as a parameter.
				sWhereString = sWhereString + " and (T1.[OrderID] = " + intOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
			Else
				sWhereString = sWhereString + "T1.[OrderID] = " + intOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture)
			End If
		End If
		If "".TrimEnd(CType(" ", Char())) <> sWhereString.TrimEnd(CType(" ", Char())) Then
			scmdbuf = scmdbuf + " WHERE " + sWhereString
		End If
		scmdbuf = scmdbuf + ""
		' Always takes a fresh read-only connection, whatever Transaction holds, and closes it
		' before returning.
		connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
		cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand(scmdbuf, False)
		cmOrdersDetailsSelect1.ErrorMask = ErrorMask.NoRowsUpdated
		OrdersDetailsSelect1 = Nothing
		Try
		OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
		' A DBNull count is reported as 0.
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
	''' Untyped IDataAdapter entry point. The order ID comes from the fill parameters.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As DataSet) As Integer Implements IDailyCallsOrderDetailsViewDataAdapter.Fill, IDataAdapter.Fill
		DailyCallsOrderDetailsViewSet = TryCast(dataSet, DailyCallsOrderDetailsViewDataSet)
		If DailyCallsOrderDetailsViewSet Is Nothing Then
			DailyCallsOrderDetailsViewSet = New DailyCallsOrderDetailsViewDataSet()
			Dim rowsLoaded As Integer = Fill(DailyCallsOrderDetailsViewSet)
			dataSet.Merge(CType(DailyCallsOrderDetailsViewSet, DataSet))
			Return rowsLoaded
		Else
      ' The typed overload reads the order ID from GetFillParameters, so that parameter's Value
      ' must be set first.
      Return Fill(DailyCallsOrderDetailsViewSet)
		End If
		Return 0
    End Function

    Public Overridable Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDailyCallsOrderDetailsViewDataAdapter.FillPage
        DailyCallsOrderDetailsViewSet = TryCast(dataSet, DailyCallsOrderDetailsViewDataSet)
        If DailyCallsOrderDetailsViewSet Is Nothing Then
            DailyCallsOrderDetailsViewSet = New DailyCallsOrderDetailsViewDataSet()
            FillPage(DailyCallsOrderDetailsViewSet, startRow, maxRows)
            dataSet.Merge(CType(DailyCallsOrderDetailsViewSet, DataSet))
        Else
            Return FillPage(DailyCallsOrderDetailsViewSet, startRow, maxRows)
        End If
        Return 0
    End Function

	''' <summary>
	''' Throws ArgumentException unless GetFillParameters has been called. The parameter's Value is
	''' parsed as text to get the order ID.
	''' </summary>
	Public Overridable Function Fill(ByVal dataSet As DailyCallsOrderDetailsViewDataSet) As Integer
		If Not fillDataParameters Is Nothing Then
			Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()))
		Else
			Throw New ArgumentException()
		End If
		Return 0
	End Function


	''' <summary>
	''' Works like the parameterless Fill but passes the paging arguments through.
	''' </summary>
	Public Overridable Function FillPage(ByVal dataSet As DailyCallsOrderDetailsViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
		If Not fillDataParameters Is Nothing Then
			FillPage(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString()), startRow, maxRows)
		Else
			Throw New ArgumentException()
		End If
		Return 0
	End Function

    ''' <summary>
    ''' Builds the row query, runs it and skips startRow rows. It then copies up to maxRows rows
    ''' into OrdersDetails, and a negative maxRows means no limit.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        sDynWhereString = ""
        sWhereString = ""
        ' Same filter rule as the count: an ID of 0 leaves the query unfiltered.
        If m_intOrderID <> 0 Then
            If "".TrimEnd(CType(" ", Char())) <> sWhereString.TrimEnd(CType(" ", Char())) Then
                sWhereString = sWhereString + " and (T1.[OrderID] = " + m_intOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture) + ")"
            Else
                sWhereString = sWhereString + "T1.[OrderID] = " + m_intOrderID.ToString(System.Globalization.CultureInfo.InvariantCulture)
            End If
        End If
        If "".TrimEnd(CType(" ", Char())) <> sWhereString.TrimEnd(CType(" ", Char())) Then
            sDynWhereString = sDynWhereString + " WHERE " + sWhereString
        End If
        ' No ORDER BY is added, so the row order, and with it the page boundaries, is whatever the
        ' server returns.
        sDynOrderString = ""
        sDynRevOrderString = ""
        sDynOrderString = sDynOrderString + ""
        sDynRevOrderString = sDynRevOrderString + ""
        ' TOP cannot skip rows, so the query asks for startRow + maxRows rows and the first
        ' startRow are discarded below. For example, startRow 40 and maxRows 20 sends TOP 60 and
        ' keeps rows 41 to 60.
        If (maxRows >= 0) Then
            If (startRow = 0) Then
                ' A maxRows of 0 with startRow 0 sends TOP 0, which returns no rows.
                scmdbuf = "SELECT TOP " + maxRows.ToString() + "  T1.[OrderID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductEANBarcode], T2.[ProductDescription], T2.[CyhperType], T3.[ProductType], T4.[ProductPackaging], T1.[OrderItemType], T1.[ItemUnitPrice], T1.[ItemQuantity], T1.[OrderItemWeight], T2.[ProductTypeID], T2.[ProductPackagingID], T1.[OrderItemWeightBased], T1.[OrderItemQuantity] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 ON T4.[ProductPackagingID] = T2.[ProductPackagingID])" + sDynWhereString + sDynOrderString
            Else
                scmdbuf = "SELECT TOP " + (startRow + maxRows).ToString() + "  T1.[OrderID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductEANBarcode], T2.[ProductDescription], T2.[CyhperType], T3.[ProductType], T4.[ProductPackaging], T1.[OrderItemType], T1.[ItemUnitPrice], T1.[ItemQuantity], T1.[OrderItemWeight], T2.[ProductTypeID], T2.[ProductPackagingID], T1.[OrderItemWeightBased], T1.[OrderItemQuantity] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 ON T4.[ProductPackagingID] = T2.[ProductPackagingID])" + sDynWhereString + sDynOrderString
            End If
        Else
            ' A negative maxRows, such as the -1 passed by Fill, fetches the whole result.
            scmdbuf = "SELECT T1.[OrderID], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductEANBarcode], T2.[ProductDescription], T2.[CyhperType], T3.[ProductType], T4.[ProductPackaging], T1.[OrderItemType], T1.[ItemUnitPrice], T1.[ItemQuantity], T1.[OrderItemWeight], T2.[ProductTypeID], T2.[ProductPackagingID], T1.[OrderItemWeightBased], T1.[OrderItemQuantity] FROM ((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) INNER JOIN [ProductType] T3 ON T3.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [ProductPackaging] T4 ON T4.[ProductPackagingID] = T2.[ProductPackagingID])" + sDynWhereString + sDynOrderString
        End If
        ' The query uses the transaction's own connection and enlists in that transaction.
        If daCurrentTransaction IsNot Nothing Then
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection(), daCurrentTransaction)
        Else
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyConnection()
        End If
        cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf, False)
        cmOrdersDetailsSelect2.ErrorMask = ErrorMask.NoRowsUpdated
        ' Both loops below test HasMoreRows and refresh it from Read, so they stop when the reader
        ' is exhausted.
        OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()
        ' Skips rows on the client by counting startRow down one Read at a time. If the result
        ' runs out first, no rows are added.
        While (cmOrdersDetailsSelect2.HasMoreRows AndAlso (startRow > 0))
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
            startRow -= 1
        End While
        Dim reccount As Integer = 0
        ' reccount never equals a negative maxRows, so -1 reads every remaining row. Otherwise the
        ' loop stops after maxRows rows.
        While (cmOrdersDetailsSelect2.HasMoreRows AndAlso (reccount <> maxRows))
            ' Column ordinals follow the SELECT list, from 0 for OrderID to 15 for
            ' OrderItemQuantity.
            m_OrderID = dsDefault.Db().GetInt32(OrdersDetailsSelect2, 0, m__OrderIDIsNull)
            m_ProductID = dsDefault.Db().GetInt32(OrdersDetailsSelect2, 1, m__ProductIDIsNull)
            m_ProductPLUCode = dsDefault.Db().GetString(OrdersDetailsSelect2, 2, m__ProductPLUCodeIsNull)
            m_ProductEANBarcode = dsDefault.Db().GetInt64(OrdersDetailsSelect2, 3, m__ProductEANBarcodeIsNull)
            m_ProductDescription = dsDefault.Db().GetString(OrdersDetailsSelect2, 4, m__ProductDescriptionIsNull)
            m_CyhperType = dsDefault.Db().GetString(OrdersDetailsSelect2, 5, m__CyhperTypeIsNull)
            m_ProductType = dsDefault.Db().GetString(OrdersDetailsSelect2, 6, m__ProductTypeIsNull)
            m_ProductPackaging = dsDefault.Db().GetString(OrdersDetailsSelect2, 7, m__ProductPackagingIsNull)
            m_OrderItemType = dsDefault.Db().GetString(OrdersDetailsSelect2, 8, m__OrderItemTypeIsNull)
            m_ItemUnitPrice = dsDefault.Db().GetDecimal(OrdersDetailsSelect2, 9, m__ItemUnitPriceIsNull)
            m_ItemQuantity = dsDefault.Db().GetDecimal(OrdersDetailsSelect2, 10, m__ItemQuantityIsNull)
            m_OrderItemWeight = dsDefault.Db().GetDecimal(OrdersDetailsSelect2, 11, m__OrderItemWeightIsNull)
            m_ProductTypeID = dsDefault.Db().GetInt32(OrdersDetailsSelect2, 12, m__ProductTypeIDIsNull)
            m_ProductPackagingID = dsDefault.Db().GetInt32(OrdersDetailsSelect2, 13, m__ProductPackagingIDIsNull)
            m_OrderItemWeightBased = dsDefault.Db().GetBoolean(OrdersDetailsSelect2, 14, m__OrderItemWeightBasedIsNull)
            m_OrderItemQuantity = dsDefault.Db().GetDecimal(OrdersDetailsSelect2, 15, m__OrderItemQuantityIsNull)
            m_ProductPLUCode = dsDefault.Db().GetString(OrdersDetailsSelect2, 2, m__ProductPLUCodeIsNull)
            m_ProductEANBarcode = dsDefault.Db().GetInt64(OrdersDetailsSelect2, 3, m__ProductEANBarcodeIsNull)
            m_ProductDescription = dsDefault.Db().GetString(OrdersDetailsSelect2, 4, m__ProductDescriptionIsNull)
            m_CyhperType = dsDefault.Db().GetString(OrdersDetailsSelect2, 5, m__CyhperTypeIsNull)
            m_ProductTypeID = dsDefault.Db().GetInt32(OrdersDetailsSelect2, 12, m__ProductTypeIDIsNull)
            m_ProductPackagingID = dsDefault.Db().GetInt32(OrdersDetailsSelect2, 13, m__ProductPackagingIDIsNull)
            m_ProductType = dsDefault.Db().GetString(OrdersDetailsSelect2, 6, m__ProductTypeIsNull)
            m_ProductPackaging = dsDefault.Db().GetString(OrdersDetailsSelect2, 7, m__ProductPackagingIsNull)
            ' Weight-priced lines multiply OrderItemWeight by the unit price, and other lines use
            ' OrderItemQuantity, not ItemQuantity. For example, weight 1.5 at 4.00 gives 6.00, and
            ' quantity 3 at 4.00 gives 12.00. The total is computed even when its inputs were
            ' null.
            If (Not (m_OrderItemWeightBased)) Then
                m_ItemTotalPrice = (m_OrderItemQuantity * m_ItemUnitPrice)
            Else
                m_ItemTotalPrice = (m_OrderItemWeight * m_ItemUnitPrice)
            End If
            rowOrdersDetails = DailyCallsOrderDetailsViewSet.OrdersDetails.NewOrdersDetailsRow()
            ' IIf evaluates both arguments, and the IsNull flag chooses between DBNull and the
            ' boxed value.
            rowOrdersDetails("OrderID") = IIf(m__OrderIDIsNull, DBNull.Value, m_OrderID)
            rowOrdersDetails("ProductID") = IIf(m__ProductIDIsNull, DBNull.Value, m_ProductID)
            rowOrdersDetails("ProductPLUCode") = IIf(m__ProductPLUCodeIsNull, DBNull.Value, m_ProductPLUCode)
            rowOrdersDetails("ProductEANBarcode") = IIf(m__ProductEANBarcodeIsNull, DBNull.Value, m_ProductEANBarcode)
            rowOrdersDetails("ProductDescription") = IIf(m__ProductDescriptionIsNull, DBNull.Value, m_ProductDescription)
            rowOrdersDetails("CyhperType") = IIf(m__CyhperTypeIsNull, DBNull.Value, m_CyhperType)
            rowOrdersDetails("ProductType") = IIf(m__ProductTypeIsNull, DBNull.Value, m_ProductType)
            rowOrdersDetails("ProductPackaging") = IIf(m__ProductPackagingIsNull, DBNull.Value, m_ProductPackaging)
            rowOrdersDetails("OrderItemType") = IIf(m__OrderItemTypeIsNull, DBNull.Value, m_OrderItemType)
            rowOrdersDetails("ItemUnitPrice") = IIf(m__ItemUnitPriceIsNull, DBNull.Value, m_ItemUnitPrice)
            rowOrdersDetails("ItemQuantity") = IIf(m__ItemQuantityIsNull, DBNull.Value, m_ItemQuantity)
            ' Set through the typed property with no null check, so this column always gets a
            ' value.
            rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
            rowOrdersDetails("OrderItemWeight") = IIf(m__OrderItemWeightIsNull, DBNull.Value, m_OrderItemWeight)
            AddRowOrdersdetails()
            reccount += 1
            cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read()
        End While
        ' The reader is closed before its connection is handed back to the DataStore.
        OrdersDetailsSelect2.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect2)
        Cleanup()
    End Sub

    ''' <summary>
    ''' Disposes the DataStore created together with the adapter.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub

    Private Sub AddRowOrdersdetails()
        DailyCallsOrderDetailsViewSet.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        ' AcceptChanges leaves the row Unchanged, so the filled dataset does not report these rows
        ' as pending inserts.
        rowOrdersDetails.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Resets every per-fill value to its default so that a previous fill leaves nothing behind.
    ''' This includes the order filter, which callers set after this runs.
    ''' </summary>
    Private Sub Initialize()
        resourceManager = Deklarit.Utils.ResourceManager.Instance()
        m_intOrderID = 0
        scmdbuf = ""
        sWhereString = ""
        m_RecordCount = 0
        sDynWhereString = ""
        sDynOrderString = ""
        sDynRevOrderString = ""
        m__OrderIDIsNull = False
        m_OrderID = 0
        m__ProductIDIsNull = False
        m_ProductID = 0
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductEANBarcodeIsNull = False
        m_ProductEANBarcode = 0
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__CyhperTypeIsNull = False
        m_CyhperType = ""
        m__ProductTypeIsNull = False
        m_ProductType = ""
        m__ProductPackagingIsNull = False
        m_ProductPackaging = ""
        m__OrderItemTypeIsNull = False
        m_OrderItemType = ""
        m__ItemUnitPriceIsNull = False
        m_ItemUnitPrice = 0
        m__ItemQuantityIsNull = False
        m_ItemQuantity = 0
        m__OrderItemWeightIsNull = False
        m_OrderItemWeight = 0
        m__ProductTypeIDIsNull = False
        m_ProductTypeID = 0
        m__ProductPackagingIDIsNull = False
        m_ProductPackagingID = 0
        m__OrderItemWeightBasedIsNull = False
        m_OrderItemWeightBased = False
        m__OrderItemQuantityIsNull = False
        m_OrderItemQuantity = 0
        m_ItemTotalPrice = 0

        ' A transaction that is already assigned is kept. Only an empty one is taken from the
        ' thread slot, and that slot may also hold Nothing.
        If Transaction Is Nothing Then
            Transaction = CType([Thread].GetData([Thread].GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
    End Sub

End Class

''' <summary>
''' What callers reach on DailyCallsOrderDetailsViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IDailyCallsOrderDetailsViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As DailyCallsOrderDetailsViewDataSet, ByVal intOrderID As Integer) As Integer
  Overloads Function FillPage(ByVal dataSet As DailyCallsOrderDetailsViewDataSet, ByVal intOrderID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
#End Region
End Interface
