Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports Deklarit.Data

''' <summary>
''' Runs one parameterized SELECT over order lines joined to products, species, orders and
''' companies, and hands the caller a live data reader. The instance keeps the DataStore,
''' connection and reader until Dispose or Close, so it should be disposed once the reader has
''' been read.
''' </summary>
Public Class AccountingExportProductCompanyDataReader
       Implements IDisposable

       Dim filterCondition As String
       ''' <summary>
       ''' filterString is rebuilt from filterCondition each time Filter is set. While Filter is
       ''' unset it stays Nothing, which VB concatenation treats as empty, so only the fixed
       ''' conditions apply.
       ''' </summary>
       Dim filterString, filterStringCond, orderString As String
       Dim orderArray As ArrayList
       Dim m_Disposed As Boolean
       Dim dsDefault As DataStore
       Dim connDefault As ReadWriteConnection
       Dim cmOrdersDetailsSelect3 As ReadWriteCommand
       Dim OrdersDetailsSelect3 As IDataReader
       ''' <summary>
       ''' Indexed by Attribute value, so the order here must match the enum order; for example
       ''' Attribute.CompanyName (6) maps to "T5.[CompanyName]".
       ''' </summary>
       Shared attributeNames As String() = {"T1.[OrderID]", "T4.[OrderNo]", "T4.[OrderAccountID]", "T4.[OrderedDate]", "T4.[OrderCheckoutDate]", "T4.[CompanyID]", "T5.[CompanyName]", "T5.[CompanyCode]", "T5.[CompanyTruckRunNo]", "T3.[SpecieDescription]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T2.[ProductWeightBased]"}
       Public Enum Attribute
           OrderID
           OrderNo
           OrderAccountID
           OrderedDate
           OrderCheckoutDate
           CompanyID
           CompanyName
           CompanyCode
           CompanyTruckRunNo
           SpecieDescription
           ProductPLUCode
           ProductDescription
           OrderItemWeight
           OrderItemQuantity
           ProductWeightBased
       End Enum
       ''' <summary>
       ''' Starts with an empty Order list, so orderString is empty until sort attributes are
       ''' added.
       ''' </summary>
       Public Sub New()
           Init_order_Ordersdetails()
           orderString = GetOrderString(Order)
       End Sub
       Private Sub init_reader()
           If Not dsDefault Is Nothing Then Dispose()
           Initialize()
           ' Recomputed on every Open, so changes made to Order after construction still reach
           ' the query.
           orderString = GetOrderString(Order)
           dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
           m_Disposed = False
       End Sub
       Public Function Open(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date, ByVal lngCompanyID As Integer) As IDataReader
           init_reader()
           connDefault = dsDefault.GetReadWriteConnection()
           ' Both date bounds are inclusive. The LEFT JOINs keep lines whose product has no
           ' species or whose order has no company, and those fields come back null. The last
           ' four selected columns have no Attribute entry, so they cannot be used as sort keys.
           cmOrdersDetailsSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], T4.[OrderNo], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyName], T5.[CompanyCode], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T1.[ProductID], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & "  (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T4.[CompanyID] = @lngCompanyID)" & orderString & "  ", False)
           ' Parameters are added only when the command has none, so a command that already
           ' carries them does not get duplicates; they are then set by position 0, 1 and 2 in
           ' the order they were added.
           If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
               cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
               cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
               cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lngCompanyID", SqlDbType.Int))
           End If
           cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
           cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
           cmOrdersDetailsSelect3.SetParameter(2, lngCompanyID)
           cmOrdersDetailsSelect3.ErrorMask = CType(1, ErrorMask)
           ' With CloseConnection, closing the reader also closes the connection. The reader is
           ' returned open, so the caller must finish reading before disposing this object.
           OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
           Open = OrdersDetailsSelect3
       End Function
       ''' <summary>
       ''' m_Disposed is set first so that repeat calls do nothing. The nested Try/Finally still
       ''' closes the connection and disposes the DataStore when an earlier step throws.
       ''' </summary>
       Public Sub Dispose() Implements IDisposable.Dispose
           If Not m_Disposed Then
               m_Disposed = True
               Try
                   If Not OrdersDetailsSelect3 Is Nothing Then OrdersDetailsSelect3.Close()
               Finally
                   Try
                       If Not connDefault Is Nothing Then connDefault.Close()
                   Finally
                       Cleanup()
                   End Try
               End Try
           End If
       End Sub
       Public Sub Close()
           Dispose()
       End Sub
       Public Property Order() As ArrayList
           Get
               Return orderArray
           End Get
           Set(ByVal Value As ArrayList)
               orderArray = Value
           End Set
       End Property
       ''' <summary>
       ''' Trace: with CompanyName ascending and then OrderNo descending, the first pass writes "
       ''' ORDER BY  T5.[CompanyName]", the separator becomes ", ", and the second pass appends ",
       ''' T4.[OrderNo] DESC". An empty list returns "".
       ''' </summary>
       Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
           Dim Str As String = ""
           Dim separator As String = ""
           If ListOrder.Count > 0 Then
               separator = " ORDER BY "
           End If
           Dim currentOrder As OrderAttribute
           For Each currentOrder In ListOrder
               If currentOrder.OrderAttributeAscending Then
                   Str = Str & separator & " " & currentOrder.OrderAttributeString
               Else
                   Str = Str & separator & " " & currentOrder.OrderAttributeString & " DESC"
               End If
               separator = ", "
           Next currentOrder
           Return Str
       End Function
       ''' <summary>
       ''' The result of QueryHelper.AddFilterString is inserted directly after WHERE, ahead of the
       ''' fixed date and company conditions.
       ''' </summary>
       Public Property Filter() As String
           Get
               Return filterCondition
           End Get
           Set(ByVal Value As String)
               filterCondition = Value
               filterString = QueryHelper.AddFilterString(filterCondition)
           End Set
       End Property
       ''' <summary>
       ''' The column text is looked up once in the constructor, so changing OrderAttributeName
       ''' afterwards leaves OrderAttributeString unchanged.
       ''' </summary>
       Class OrderAttribute

           Public OrderAttributeName As Attribute
           Public OrderAttributeAscending As Boolean
           Public OrderAttributeString As String

           Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
               Me.OrderAttributeName = orderAttributeName
               Me.OrderAttributeAscending = orderAttributeAscending
               OrderAttributeString = AccountingExportProductCompanyDataReader.attributeNames(OrderAttributeName)
           End Sub

           Public Sub New(ByVal orderAttributeName As Attribute)
               Me.OrderAttributeName = orderAttributeName
               Me.OrderAttributeAscending = True ' Default
               OrderAttributeString = AccountingExportProductCompanyDataReader.attributeNames(OrderAttributeName)
           End Sub
       End Class
       Private Sub Init_order_Ordersdetails()
           Order = New ArrayList
       End Sub
       Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
           Return attributeNames(attribute)
       End Function
       ''' <summary>
       ''' Disposes the DataStore made by init_reader; it runs last in Dispose, after the reader
       ''' and connection are closed.
       ''' </summary>
       Protected Sub Cleanup()
           If Not dsDefault Is Nothing Then dsDefault.Dispose()
       End Sub
       ''' <summary>
       ''' Clears the disposed flag on each Open, so an instance reopened after Dispose can be
       ''' disposed again.
       ''' </summary>
       Private Sub Initialize()
           m_Disposed = False
       End Sub

   End Class
