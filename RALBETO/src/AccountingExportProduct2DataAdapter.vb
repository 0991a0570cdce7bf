' Reads order detail lines whose order checkout date falls within an inclusive start and end range
' into the OrdersDetails table of an AccountingExportProduct2DataSet, joined with product, specie,
' order and company data, and leaves out companies whose CompanyCustomText5 is 'Y'. Each Fill or
' FillPage first calls Initialize, which resets the per-record scratch fields and picks up a
' thread-slot transaction. executePrivate then builds the SELECT from the Filter and Order
' settings, copies each reader record into a new row with a computed ItemTotalPrice, and Cleanup
' disposes the DataStore. The untyped IDataAdapter overloads take their dates from the array that
' GetFillParameters returns, so that array must be fetched and given values first. GetRecordCount
' runs a COUNT(*) with the same joins and conditions, and the adapter refuses updates.
Option Strict On
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlTypes
Imports System.Collections
Imports System.Resources
Imports System.Text
Imports System.Data.SqlClient
Imports SMSBusinessFramework

Imports Deklarit.Logging
Imports Deklarit.Data
Imports Deklarit.Utils

' This class is an Data Adapter for the AccountingExportProduct2 DataSet
'
' The DataAdapter has a standard interface like all Data Adapters
' There are extra methods that allow you to retrieve just the AccountingExportProduct2 data
'
' Public Overridable Overloads Function Fill(ByVal dataSet As AccountingExportProduct2DataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
'
' Or the same with paging. GetRecordCount() gets the number of records
'
' Public Overridable Overloads Function FillPage(ByVal dataSet As AccountingExportProduct2DataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
' Public Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer
'
' Here is an example of use:
'
'	'
'	' Create the AccountingExportProduct2DataSet
'	'
'	Dim dataSet As AccountingExportProduct2DataSet = New AccountingExportProduct2DataSet
'	
'	'
'	' Create the DataAdapter
'	'
'	Dim accountingexportproduct2DA As AccountingExportProduct2DataAdapter = New AccountingExportProduct2DataAdapter
'
'	'
'	' This will fill the OrdersDetails DataTable of the dataSet
'	'
'	accountingexportproduct2DA.Fill(dataSet, startDate, endDate)
'

Public Class AccountingExportProduct2DataAdapter 
    Inherits MarshalByRefObject 
    Implements System.Data.IDataAdapter 
    Implements IAccountingExportProduct2DataAdapter

#Region "Class Member Declarations"
    ' Members for the AccountingExportProduct2DataSet 
    Private AccountingExportProduct2Set As AccountingExportProduct2DataSet

    ' Current Transaction
    Private daCurrentTransaction As IDbTransaction

    ' Filter and Order criteria
    ' For filter
    Private filterCondition As String
    ''' <summary>
    ''' Built from Filter by QueryHelper and inserted verbatim between WHERE and the date condition
    ''' in both the count and the select text. Left unset it is Nothing, which VB string
    ''' concatenation treats as empty, so the query then keeps only the date and company conditions.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY text appended right after the company condition in executePrivate. It is rebuilt
    ''' from Order in the constructor and at the start of every Fill and FillPage, so changes to
    ''' Order take effect on the next fill.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList

    ' the definition of the dataset we need for the fill
    Private fillDataParameters() As SqlParameter
    ''' <summary>
    ''' Row under construction for the current reader record. executePrivate fills it and
    ''' AddRowOrdersdetails adds it, so the two must run in that order for each record.
    ''' </summary>
    Private rowOrdersDetails As AccountingExportProduct2DataSet.OrdersDetailsRow


    ''' <summary>
    ''' The m_ fields from here on hold per-record scratch values and their null flags. Initialize
    ''' resets them and executePrivate overwrites them for each record. Because they live on the
    ''' instance, two fills running on one adapter at once would overwrite each other's values.
    ''' </summary>
    Private m_SpecieCode As Short
    Private m_RecordCount As Integer =0
    Private m_OrderID As Integer
    Private m_CompanyTruckRunNo As Integer
    Private m_CompanyID As Integer
    Private m_ProductID As Integer
    Private m_ItemUnitPrice As Decimal
    Private m_OrderItemWeight As Decimal
    Private m_OrderItemQuantity As Decimal
    Private m_ItemTotalPrice As Decimal
    Private scmdbuf As String =""
    ''' <summary>
    ''' Checkout range actually bound to the select. Fill and FillPage set these after Initialize
    ''' has reset them to MinValue.
    ''' </summary>
    Private m_dteStartCheckoutDate As DateTime = DateTime.MinValue
    Private m_dteEndCheckoutDate As DateTime = DateTime.MinValue
    Private m_OrderedDate As DateTime
    Private m_OrderCheckoutDate As DateTime
    Private m__OrderIDIsNull As Boolean = False
    Private m__OrderAccountIDIsNull As Boolean = False
    Private m__OrderNoIsNull As Boolean = False
    Private m__OrderedDateIsNull As Boolean = False
    Private m__OrderCheckoutDateIsNull As Boolean = False
    Private m__CompanyNameIsNull As Boolean = False
    Private m__CompanyTruckRunNoIsNull As Boolean = False
    Private m__SpecieDescriptionIsNull As Boolean = False
    Private m__ProductPLUCodeIsNull As Boolean = False
    Private m__ProductDescriptionIsNull As Boolean = False
    Private m__ItemUnitPriceIsNull As Boolean = False
    Private m__OrderItemWeightIsNull As Boolean = False
    Private m__OrderItemQuantityIsNull As Boolean = False
    Private m__ProductWeightBasedIsNull As Boolean = False
    Private m_ProductWeightBased As Boolean 
    Private m__CompanyIDIsNull As Boolean = False
    Private m__ProductIDIsNull As Boolean = False
    Private m__SpecieCodeIsNull As Boolean = False
    Private m__CompanyCustomText5IsNull As Boolean = False
    Private m__OrderItemWeightBasedIsNull As Boolean = False
    Private m_OrderItemWeightBased As Boolean 
    Private m_OrderAccountID As String
    Private m_OrderNo As String
    Private m_CompanyName As String
    Private m_SpecieDescription As String
    Private m_ProductPLUCode As String
    Private m_ProductDescription As String
    Private m_CompanyCustomText5 As String
    ''' <summary>
    ''' DataStore over the configured SQL Server connection string. The constructor creates it once
    ''' and Cleanup disposes it at the end of every fill.
    ''' </summary>
    Private dsDefault As DataStore
    Private resourceManager As Deklarit.Utils.ResourceManager
    ''' <summary>
    ''' This connection, command and reader are used only by GetInternalRecordCount; the Select2
    ''' trio below serves executePrivate.
    ''' </summary>
    Private connOrdersDetailsSelect1 As ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader 
    Private connOrdersDetailsSelect2 As ReadOnlyConnection
    Private cmOrdersDetailsSelect2 As ReadOnlyCommand
    Private OrdersDetailsSelect2 As IDataReader 

    '
    ' Table attribute Names
    '
    Private shared attributeNames() As String = { _
        "T1.[OrderID]", _
        "T4.[OrderAccountID]", _
        "T4.[OrderNo]", _
        "T4.[OrderedDate]", _
        "T4.[OrderCheckoutDate]", _
        "T5.[CompanyName]", _
        "T5.[CompanyTruckRunNo]", _
        "T3.[SpecieDescription]", _
        "T2.[ProductPLUCode]", _
        "T2.[ProductDescription]", _
        "T1.[ItemUnitPrice]", _
        "T1.[OrderItemWeight]", _
        "T1.[OrderItemQuantity]", _
        "T2.[ProductWeightBased]"  _
     }
    
#End Region

    ''' <summary>
    ''' Starts with an empty Order list, so orderString stays empty and no sorting is applied until
    ''' OrderAttribute items are added.
    ''' </summary>
    Public Sub New()
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        Init_order_Ordersdetails()
        orderString = GetOrderString(Me.Order)
    End Sub 'New

    ''' <summary>
    ''' When set, executePrivate runs its select on this transaction's connection. When left
    ''' Nothing, Initialize checks the thread's named data slot at each fill, and a value found
    ''' there stays on the adapter for later fills.
    ''' </summary>
    Public Property Transaction() As IDbTransaction Implements IAccountingExportProduct2DataAdapter.Transaction
        Get
            Return daCurrentTransaction
        End Get
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' List of OrderAttribute items read by GetOrderString. It must not be Nothing when a fill
    ''' runs, because GetOrderString reads its Count.
    ''' </summary>
    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ' Helper function to build the ORDER BY string
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim Order As OrderAttribute
        Dim retVal As String = ""
        Dim seperator As String = ""

        ' The first item gets the ORDER BY prefix and later ones a comma; the leading space keeps
        ' the clause apart from the parenthesis it follows. For CompanyName ascending then OrderNo
        ' descending the result is " ORDER BY  T5.[CompanyName],  T4.[OrderNo] DESC", and an empty
        ' list gives an empty string.
        If ListOrder.Count > 0 Then
            seperator = " ORDER BY "
        End If

        For Each Order In ListOrder
            If Order.OrderAttributeAscending Then
                retVal = retVal & seperator & " " & Order.OrderAttributeString
            Else
                retVal = retVal & seperator & " " & Order.OrderAttributeString & " DESC"
            End If
            seperator = ", "
        Next
        Return retVal
    End Function


#Region "TableAdapter controlled"

    ''' <summary>
    ''' This getter and the MissingSchemaAction getter below return fixed values, and their setters
    ''' discard assignments, so callers cannot change mapping or schema behaviour.
    ''' </summary>
    Public Property MissingMappingAction() As MissingMappingAction Implements IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As MissingMappingAction)
            ' default value, just here for compatibility
        End Set
    End Property

    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As MissingSchemaAction)
            ' default value, just here for compatibility
        End Set
    End Property

    ''' <summary>
    ''' A new empty collection is returned on every read, so mappings added to it are lost and never
    ''' affect a fill.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements IDataAdapter.TableMappings
        Get
            Return New DataTableMappingCollection
        End Get
    End Property

    ''' <summary>
    ''' Returns the dataset's existing tables as an array without adding or changing any schema;
    ''' schemaType is not consulted.
    ''' </summary>
    Public Overridable Function FillSchema(ByVal dataSet As DataSet, ByVal schemaType As SchemaType) As DataTable() Implements IDataAdapter.FillSchema
        '
        ' Return dummy table set, here for compatibility
        '
        Dim tabSet(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tabSet, 0)
        Return tabSet
    End Function

    ''' <summary>
    ''' Always throws, so the adapter cannot write changes back. Rows it loads are marked accepted
    ''' in AddRowOrdersdetails.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update
        Throw New InvalidOperationException
    End Function

    Public Overridable Function GetFillParameters() As IDataParameter() Implements IDataAdapter.GetFillParameters

        ' Creates the two DateTime parameters once and keeps them. The Fill and FillPage overloads
        ' that take no dates read their Values, so a caller sets the start and end on this array
        ' before calling those overloads.
        If Me.fillDataParameters Is Nothing Then
            Dim dteStartCheckoutDatePorameter As SqlParameter = New SqlParameter("dteStartCheckoutDate", SqlDbType.DateTime)
            Dim dteEndCheckoutDatePorameter As SqlParameter = New SqlParameter("dteEndCheckoutDate", SqlDbType.DateTime)
            Me.fillDataParameters = New SqlParameter() {dteStartCheckoutDatePorameter, dteEndCheckoutDatePorameter}
        End If

        Return Me.fillDataParameters

    End Function


    Overridable Overloads Function Fill(ByVal dataSet As AccountingExportProduct2DataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer

        ' Initialize runs after the dataset is stored and before the dates are assigned, because
        ' it resets the date fields to MinValue.
        AccountingExportProduct2Set = dataSet
        Initialize()

            m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
            m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
            orderString = GetOrderString(Me.Order)
            ' Existing rows are counted first, so the return value covers only this call: 5 rows
            ' before and 12 after returns 7.
            Dim rowsBefore As Integer = dataSet.OrdersDetails.Rows.Count
            Try
            ' startRow 0 with maxRows -1 selects every matching row without TOP. Cleanup in
            ' Finally disposes the DataStore even when the query fails.
            Me.executePrivate(0,-1)
            Finally
                Me.Cleanup()
            End Try
        Return dataSet.OrdersDetails.Rows.Count - rowsBefore
    End Function 'Fill


    Overridable Overloads Function FillPage(ByVal dataSet As AccountingExportProduct2DataSet, ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        AccountingExportProduct2Set = dataSet
        Initialize()

            m_dteStartCheckoutDate = DateTimeUtil.ResetMilliseconds(dteStartCheckoutDate)
            m_dteEndCheckoutDate = DateTimeUtil.ResetMilliseconds(dteEndCheckoutDate)
            orderString = GetOrderString(Me.Order)
            Try
            Me.executePrivate(startRow, maxRows)
            Finally
                Me.Cleanup()
            End Try
        ' Returns 0 whatever the number of rows added; callers that need a count read the table or
        ' call GetRecordCount.
        Return 0
    End Function 'FillPage

    ''' <summary>
    ''' Counts rows under the same joins, Filter, date and company conditions as executePrivate,
    ''' ignoring order and paging, so callers can work out page counts for FillPage.
    ''' </summary>
    Overridable Function GetRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer

        Return GetInternalRecordCount(dteStartCheckoutDate, dteEndCheckoutDate)
    End Function 'GetRecordCount

    Private Function GetInternalRecordCount(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As Integer

            ' Always opens its own read-only connection and ignores Transaction. It does not call
            ' Initialize, so the dates are bound exactly as passed, without the ResetMilliseconds
            ' step the fills apply.
            connOrdersDetailsSelect1 = Me.dsDefault.GetReadOnlyConnection()
            cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT COUNT(*) FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T" & _
                    "1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER " & _
                    "JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[C" & _
                    "ompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDa" & _
                    "te and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[CompanyCustomText" & _
                    "5] <> 'Y') ",  False)
            ' Parameters are added only when the command comes back without any, so a command that
            ' already carries them just gets new values at positions 0 and 1.
            If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
                cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
                cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
            End If
            cmOrdersDetailsSelect1.SetParameterDateTimeObject(0,dteStartCheckoutDate)
            cmOrdersDetailsSelect1.SetParameterDateTimeObject(1,dteEndCheckoutDate)
            ' IgnoreNoRows keeps FetchData from raising when nothing matches. A NULL first column
            ' is read as a count of 0.
            cmOrdersDetailsSelect1.ErrorMask = Deklarit.Data.ErrorMask.IgnoreNoRows
            OrdersDetailsSelect1 = Nothing
            Try
            OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
            If OrdersDetailsSelect1.IsDBNull(0) Then
                m_RecordCount = 0
            else
                m_RecordCount = OrdersDetailsSelect1.GetInt32(0)
            End If
            Finally
            ' Reader and connection are closed in Finally, so a failed count does not leave the
            ' connection open.
            If Not OrdersDetailsSelect1 Is Nothing Then
                OrdersDetailsSelect1.Close()
            End If
            Me.dsDefault.CloseConnection(connOrdersDetailsSelect1)
            End Try
            Return m_RecordCount
    End Function 'GetRecordCount

    Overridable Overloads Function Fill(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Fill, IAccountingExportProduct2DataAdapter.Fill

        ' A typed dataset is filled directly. Any other DataSet gets a temporary typed one that is
        ' filled and then merged in, so the caller's dataset gains the OrdersDetails table. Either
        ' way the dates come from GetFillParameters.
        AccountingExportProduct2Set = TryCast(dataSet, AccountingExportProduct2DataSet)

        If Not AccountingExportProduct2Set Is Nothing Then ' a specific written dataset is used, which contains the single table
            Return Fill(AccountingExportProduct2Set)
        Else
            AccountingExportProduct2Set = New AccountingExportProduct2DataSet
            Dim rowsAdded As Integer = Fill(AccountingExportProduct2Set)

            ' Merge the AccountingExportProduct2 table into the target dataset
            Call dataSet.Merge(AccountingExportProduct2Set)
            Return rowsAdded
        End If

    End Function 'Fill


    Overridable Overloads Function FillPage(ByVal dataSet As DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        AccountingExportProduct2Set = TryCast(dataSet, AccountingExportProduct2DataSet)
        If Not AccountingExportProduct2Set Is Nothing Then ' a specific written dataset is used, which contains the single table
            Return FillPage(AccountingExportProduct2Set, startRow, maxRows)

        Else
            AccountingExportProduct2Set = New AccountingExportProduct2DataSet
            Call FillPage(AccountingExportProduct2Set, startRow, maxRows)

            ' Merge the AccountingExportProduct2 table into the target dataset
            Call dataSet.Merge(AccountingExportProduct2Set)
            Return 0
        End If
    End Function 'FillPage 

    Overridable Overloads Function Fill(ByVal dataSet As AccountingExportProduct2DataSet) As Integer

        ' Throws ArgumentException when GetFillParameters was never called. Each Value goes
        ' through ToString and DateTime.Parse, so it must be a DateTime or a string the current
        ' culture can parse; a Value left as Nothing fails at ToString.
        If Not Me.fillDataParameters Is Nothing Then
            Return Fill(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()))
        Else
            Throw New ArgumentException
        End If
        Return 0
    End Function 'Fill


    Overridable Overloads Function FillPage(ByVal dataSet As AccountingExportProduct2DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer

        If Not Me.fillDataParameters Is Nothing Then
            ' Same parameter rule as the Fill overload above. The number of rows added is not
            ' passed back.
            Call FillPage(dataSet, DateTime.Parse(fillDataParameters(0).Value.ToString()), DateTime.Parse(fillDataParameters(1).Value.ToString()), startRow, maxRows)
        Else
            Throw New ArgumentException
        End If
        Return 0
    End Function 'FillPage

    ''' <summary>
    ''' Appends matching rows to AccountingExportProduct2Set. The caller must set that dataset, the
    ''' two date fields and orderString beforehand, as Fill and FillPage do.
    ''' </summary>
    Public Sub executePrivate (ByVal startRow As Integer , ByVal maxRows As Integer )

        ' With a transaction the select uses that transaction's connection and runs inside it;
        ' otherwise it uses a fresh read-only connection.
        If (Not Transaction Is Nothing ) Then
            connOrdersDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(Transaction.Connection, Me.Transaction)
        Else
            connOrdersDetailsSelect2 = Me.dsDefault.GetReadOnlyConnection()
        End If
        
        ' Paging asks SQL Server for the first startRow+maxRows rows with TOP and then skips
        ' startRow of them on the client. For startRow 20 and maxRows 10 the query is TOP 30, 20
        ' records are skipped and 10 are kept. A negative maxRows omits TOP.
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " + maxRows.ToString()  + "  T1.[OrderID], T4.[OrderAccountID], T4.[O" & _
                    "rderNo], T4.[OrderedDate], T4.[OrderCheckoutDate], T5.[CompanyName], T5.[Company" & _
                    "TruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription" & _
                    "], T1.[ItemUnitPrice], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[Product" & _
                    "WeightBased], T4.[CompanyID], T1.[ProductID], T2.[SpecieCode], T5.[CompanyCustom" & _
                    "Text5], T1.[OrderItemWeightBased] FROM (((([OrdersDetails] T1 INNER JOIN [Produc" & _
                    "t] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode" & _
                    "] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT" & _
                    " JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >" & _
                    "= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[Comp" & _
                    "anyCustomText5] <> 'Y')" & orderString & ""
            Else
                scmdbuf = "SELECT TOP " + (startRow + maxRows).ToString()  + "  T1.[OrderID], T4.[OrderA" & _
                    "ccountID], T4.[OrderNo], T4.[OrderedDate], T4.[OrderCheckoutDate], T5.[CompanyNa" & _
                    "me], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[Pr" & _
                    "oductDescription], T1.[ItemUnitPrice], T1.[OrderItemWeight], T1.[OrderItemQuanti" & _
                    "ty], T2.[ProductWeightBased], T4.[CompanyID], T1.[ProductID], T2.[SpecieCode], T" & _
                    "5.[CompanyCustomText5], T1.[OrderItemWeightBased] FROM (((([OrdersDetails] T1 IN" & _
                    "NER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 " & _
                    "ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T" & _
                    "1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & " (T4.[Or" & _
                    "derCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[Co" & _
                    "mpanyCustomText5] <> 'Y')" & orderString & ""
            End If
        Else
            ' Unpaged form used by Fill. Its WHERE part and trailing orderString match the paged
            ' forms, so a change to the conditions must be made in all three strings and in the
            ' count query.
            scmdbuf = "SELECT T1.[OrderID], T4.[OrderAccountID], T4.[OrderNo], T4.[OrderedDate], T4.[" & _
                "OrderCheckoutDate], T5.[CompanyName], T5.[CompanyTruckRunNo], T3.[SpecieDescripti" & _
                "on], T2.[ProductPLUCode], T2.[ProductDescription], T1.[ItemUnitPrice], T1.[OrderI" & _
                "temWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T4.[CompanyID], T1.[" & _
                "ProductID], T2.[SpecieCode], T5.[CompanyCustomText5], T1.[OrderItemWeightBased] F" & _
                "ROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[Produ" & _
                "ctID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Or" & _
                "ders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID]" & _
                " = T4.[CompanyID]) WHERE " & filterString & " (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[Or" & _
                "derCheckoutDate] <= @dteEndCheckoutDate) AND (T5.[CompanyCustomText5] <> 'Y')" & orderString & " "
        End If


            cmOrdersDetailsSelect2 = connOrdersDetailsSelect2.GetCommand(scmdbuf,  False)
            If cmOrdersDetailsSelect2.IDbCommand.Parameters.Count = 0 Then
                cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
                cmOrdersDetailsSelect2.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
            End If
            cmOrdersDetailsSelect2.SetParameterDateTimeObject(0,m_dteStartCheckoutDate)
            cmOrdersDetailsSelect2.SetParameterDateTimeObject(1,m_dteEndCheckoutDate)
            cmOrdersDetailsSelect2.ErrorMask = Deklarit.Data.ErrorMask.IgnoreNoRows
            OrdersDetailsSelect2 = cmOrdersDetailsSelect2.FetchData()

            ' Skips startRow records by advancing the reader. If the results run out first,
            ' HasMoreRows turns false and the copy loop adds nothing.
            While cmOrdersDetailsSelect2.HasMoreRows AndAlso startRow > 0 
                cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read() 
                startRow = startRow - 1
            End While

            Dim nEntries As Integer = 0
            ' The body reads the current record before calling Read, so it relies on FetchData
            ' leaving the reader on the first record with HasMoreRows set. With maxRows -1,
            ' nEntries never equals it and every record is copied; with maxRows 0 nothing is
            ' copied.
            While cmOrdersDetailsSelect2.HasMoreRows AndAlso nEntries <> maxRows  
                ' Ordinals follow the select-list order; each call also sets the matching IsNull
                ' flag used when the row is built.
                m_OrderID = dsDefault.Db.GetInt32(OrdersDetailsSelect2,0,m__OrderIDIsNull) 
                m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2,1,m__OrderAccountIDIsNull) 
                m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2,2,m__OrderNoIsNull) 
                m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2,3,m__OrderedDateIsNull) 
                m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2,4,m__OrderCheckoutDateIsNull) 
                m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2,5,m__CompanyNameIsNull) 
                m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2,6,m__CompanyTruckRunNoIsNull) 
                m_SpecieDescription = dsDefault.Db.GetString(OrdersDetailsSelect2,7,m__SpecieDescriptionIsNull) 
                m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2,8,m__ProductPLUCodeIsNull) 
                m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2,9,m__ProductDescriptionIsNull) 
                m_ItemUnitPrice = dsDefault.Db.GetDecimal(OrdersDetailsSelect2,10,m__ItemUnitPriceIsNull) 
                m_OrderItemWeight = dsDefault.Db.GetDecimal(OrdersDetailsSelect2,11,m__OrderItemWeightIsNull) 
                m_OrderItemQuantity = dsDefault.Db.GetDecimal(OrdersDetailsSelect2,12,m__OrderItemQuantityIsNull) 
                m_ProductWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2,13,m__ProductWeightBasedIsNull) 
                m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2,14,m__CompanyIDIsNull) 
                m_ProductID = dsDefault.Db.GetInt32(OrdersDetailsSelect2,15,m__ProductIDIsNull) 
                m_SpecieCode = dsDefault.Db.GetInt16(OrdersDetailsSelect2,16,m__SpecieCodeIsNull) 
                m_CompanyCustomText5 = dsDefault.Db.GetString(OrdersDetailsSelect2,17,m__CompanyCustomText5IsNull) 
                m_OrderItemWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2,18,m__OrderItemWeightBasedIsNull) 

                    m_ProductPLUCode = dsDefault.Db.GetString(OrdersDetailsSelect2,8,m__ProductPLUCodeIsNull)
                    m_ProductDescription = dsDefault.Db.GetString(OrdersDetailsSelect2,9,m__ProductDescriptionIsNull)
                    m_ProductWeightBased = dsDefault.Db.GetBoolean(OrdersDetailsSelect2,13,m__ProductWeightBasedIsNull)
                    m_SpecieCode = dsDefault.Db.GetInt16(OrdersDetailsSelect2,16,m__SpecieCodeIsNull)
                    m_SpecieDescription = dsDefault.Db.GetString(OrdersDetailsSelect2,7,m__SpecieDescriptionIsNull)
                    m_OrderAccountID = dsDefault.Db.GetString(OrdersDetailsSelect2,1,m__OrderAccountIDIsNull)
                    m_OrderNo = dsDefault.Db.GetString(OrdersDetailsSelect2,2,m__OrderNoIsNull)
                    m_OrderedDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2,3,m__OrderedDateIsNull)
                    m_OrderCheckoutDate = dsDefault.Db.GetDateTime(OrdersDetailsSelect2,4,m__OrderCheckoutDateIsNull)
                    m_CompanyID = dsDefault.Db.GetInt32(OrdersDetailsSelect2,14,m__CompanyIDIsNull)
                    m_CompanyName = dsDefault.Db.GetString(OrdersDetailsSelect2,5,m__CompanyNameIsNull)
                    m_CompanyTruckRunNo = dsDefault.Db.GetInt32(OrdersDetailsSelect2,6,m__CompanyTruckRunNoIsNull)
                    m_CompanyCustomText5 = dsDefault.Db.GetString(OrdersDetailsSelect2,17,m__CompanyCustomText5IsNull)

                    ' Lines flagged weight-based by the order item's own OrderItemWeightBased are
                    ' priced by weight, others by quantity, not by the product's
                    ' ProductWeightBased. Quantity 3 at unit price 2.50 gives 7.50; a weight-based
                    ' line of 1.2 at 10.00 gives 12.00.
                    If Not m_OrderItemWeightBased Then
                        m_ItemTotalPrice = m_OrderItemQuantity*m_ItemUnitPrice
                    Else
                        m_ItemTotalPrice = m_OrderItemWeight*m_ItemUnitPrice
                    End If


                        ' Each set null flag becomes DBNull in the row. ItemTotalPrice goes
                        ' through the typed property and is never DBNull.
                        rowOrdersDetails = AccountingExportProduct2Set.OrdersDetails.NewOrdersDetailsRow()
                        rowOrdersDetails("OrderID") = IIf (m__OrderIDIsNull, DBNull.Value, CType(m_OrderID, object))
                        rowOrdersDetails("OrderAccountID") = IIf (m__OrderAccountIDIsNull, DBNull.Value, CType(m_OrderAccountID, object))
                        rowOrdersDetails("OrderNo") = IIf (m__OrderNoIsNull, DBNull.Value, CType(m_OrderNo, object))
                        rowOrdersDetails("OrderedDate") = IIf (m__OrderedDateIsNull, DBNull.Value, CType(m_OrderedDate, object))
                        rowOrdersDetails("OrderCheckoutDate") = IIf (m__OrderCheckoutDateIsNull, DBNull.Value, CType(m_OrderCheckoutDate, object))
                        rowOrdersDetails("CompanyName") = IIf (m__CompanyNameIsNull, DBNull.Value, CType(m_CompanyName, object))
                        rowOrdersDetails("CompanyTruckRunNo") = IIf (m__CompanyTruckRunNoIsNull, DBNull.Value, CType(m_CompanyTruckRunNo, object))
                        rowOrdersDetails("SpecieDescription") = IIf (m__SpecieDescriptionIsNull, DBNull.Value, CType(m_SpecieDescription, object))
                        rowOrdersDetails("ProductPLUCode") = IIf (m__ProductPLUCodeIsNull, DBNull.Value, CType(m_ProductPLUCode, object))
                        rowOrdersDetails("ProductDescription") = IIf (m__ProductDescriptionIsNull, DBNull.Value, CType(m_ProductDescription, object))
                        rowOrdersDetails("ItemUnitPrice") = IIf (m__ItemUnitPriceIsNull, DBNull.Value, CType(m_ItemUnitPrice, object))
                        rowOrdersDetails.ItemTotalPrice = m_ItemTotalPrice
                        rowOrdersDetails("OrderItemWeight") = IIf (m__OrderItemWeightIsNull, DBNull.Value, CType(m_OrderItemWeight, object))
                        rowOrdersDetails("OrderItemQuantity") = IIf (m__OrderItemQuantityIsNull, DBNull.Value, CType(m_OrderItemQuantity, object))
                        rowOrdersDetails("ProductWeightBased") = IIf (m__ProductWeightBasedIsNull, DBNull.Value, CType(m_ProductWeightBased, object))
                        rowOrdersDetails("SpecieDescription") = IIf (m__SpecieDescriptionIsNull, DBNull.Value, CType(m_SpecieDescription, object))
                        AddRowOrdersdetails()
    
                nEntries = nEntries + 1
                    cmOrdersDetailsSelect2.HasMoreRows = OrdersDetailsSelect2.Read() 
            End While

            ' On success the reader, connection and DataStore are released here; if the select
            ' fails, the callers' Finally blocks still run Cleanup.
            OrdersDetailsSelect2.Close()
            Me.dsDefault.CloseConnection(connOrdersDetailsSelect2)
            Cleanup()
    End Sub 'executePrivate

    ''' <summary>
    ''' Disposes the DataStore created in the constructor. Fill and FillPage call this in Finally,
    ''' and executePrivate calls it after closing its connection.
    ''' </summary>
    Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub 'Cleanup

    ''' <summary>
    ''' AcceptChanges marks each added row Unchanged, so the loaded table reports no pending inserts
    ''' to HasChanges or GetChanges.
    ''' </summary>
    Private Sub AddRowOrdersdetails()
        AccountingExportProduct2Set.OrdersDetails.AddOrdersDetailsRow(rowOrdersDetails)
        rowOrdersDetails.AcceptChanges()
    End Sub 'AddRowOrdersdetails

    Public Property Filter() As String Implements IAccountingExportProduct2DataAdapter.Filter

        Get
            Return filterCondition
        End Get

        Set(ByVal Value As String)
            ' The result goes straight into the SQL text after WHERE and before the date
            ' condition, so whatever AddFilterString returns must let that condition still follow.
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set

    End Property


#End Region

    Private Sub Init_order_Ordersdetails() 
        ' Called from the constructor, so a new adapter's Order is never Nothing.
        Order = New ArrayList
    End Sub 'Init_order_Ordersdetails

    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        ' Maps an Attribute to its qualified column text: Attribute.CompanyName gives
        ' "T5.[CompanyName]".
        Return(attributeNames(attribute))
    End Function


    Private Sub Initialize() 
        ' Clears every scratch field before each fill so values from an earlier run cannot carry
        ' into the first record. The thread data slot named _Deklarit_Transaction is read only
        ' when no Transaction was set.
        resourceManager = ResourceManager.Instance
        m_dteStartCheckoutDate = DateTime.MinValue
        m_dteEndCheckoutDate = DateTime.MinValue
        m_RecordCount = 0
        scmdbuf = ""
        m__OrderIDIsNull = False
        m_OrderID = 0
        m__OrderAccountIDIsNull = False
        m_OrderAccountID = ""
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__OrderedDateIsNull = False
        m_OrderedDate = DateTime.MinValue
        m__OrderCheckoutDateIsNull = False
        m_OrderCheckoutDate = DateTime.MinValue
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyTruckRunNoIsNull = False
        m_CompanyTruckRunNo = 0
        m__SpecieDescriptionIsNull = False
        m_SpecieDescription = ""
        m__ProductPLUCodeIsNull = False
        m_ProductPLUCode = ""
        m__ProductDescriptionIsNull = False
        m_ProductDescription = ""
        m__ItemUnitPriceIsNull = False
        m_ItemUnitPrice = 0
        m__OrderItemWeightIsNull = False
        m_OrderItemWeight = 0
        m__OrderItemQuantityIsNull = False
        m_OrderItemQuantity = 0
        m__ProductWeightBasedIsNull = False
        m_ProductWeightBased = False
        m__CompanyIDIsNull = False
        m_CompanyID = 0
        m__ProductIDIsNull = False
        m_ProductID = 0
        m__SpecieCodeIsNull = False
        m_SpecieCode = 0
        m__CompanyCustomText5IsNull = False
        m_CompanyCustomText5 = ""
        m__OrderItemWeightBasedIsNull = False
        m_OrderItemWeightBased = False
        m_ItemTotalPrice = 0
        If (Transaction Is Nothing ) Then
            Transaction = CType(System.Threading.Thread.GetData(System.Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction) 
        End If
    End Sub 'Initialize


    ''' <summary>
    ''' One sort key for Order. The column text is looked up from attributeNames when it is
    ''' constructed, and the one-argument constructor sorts ascending.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean) 
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            OrderAttributeString = attributeNames(Me.OrderAttributeName) 
        End Sub 'New

        Public Sub New(ByVal orderAttributeName As Attribute) 
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            OrderAttributeString = attributeNames(Me.OrderAttributeName) 
        End Sub 'New
    End Class  'OrderAttribute


    ''' <summary>
    ''' Members are used as indexes into attributeNames, so their order must match that array; only
    ''' these fourteen selected columns can be used as sort keys.
    ''' </summary>
    Public Enum Attribute 
        OrderID
        OrderAccountID
        OrderNo
        OrderedDate
        OrderCheckoutDate
        CompanyName
        CompanyTruckRunNo
        SpecieDescription
        ProductPLUCode
        ProductDescription
        ItemUnitPrice
        OrderItemWeight
        OrderItemQuantity
        ProductWeightBased
    End Enum  'Attribute


End Class  'AccountingExportProduct2DataAdapter 

''' <summary>
''' What callers reach on AccountingExportProduct2DataAdapter through this interface: IDataAdapter and the members
''' the adapter's Implements clauses name.
''' </summary>
Public Interface IAccountingExportProduct2DataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Property Transaction() As IDbTransaction
  ''' <summary>
  ''' Implemented by the DataSet overload, which takes its dates from GetFillParameters, so both
  ''' Values must be set before it is called.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As DataSet) As Integer
  Property Filter() As String
#End Region
End Interface
