Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data
Imports Deklarit.Utils

''' <summary>
''' Runs one parameterized query that joins order items to their product, order, employee and
''' optional company, and returns a live reader over the rows. Open builds the SQL on each call from
''' a caller-set Filter fragment, the fixed search conditions and an ORDER BY clause built from the
''' Order list of OrderAttribute entries. Shared attributeNames maps each Attribute value to its
''' qualified column, and the sort and column-name helpers both read from it. The reader owns the
''' connection and the DataStore until Dispose or Close releases them, and a later Open call sets up
''' new ones.
''' </summary>
Public Class SearchOrderItemsDataReader
  Implements IDisposable


  ' enum used to make a selection of order attributes to be used 
  ' e.g. in GetOrderString method. 

  Public Enum Attribute
    ''' <summary>
    ''' Each member's ordinal is used as an index into attributeNames, so the two lists must keep
    ''' the same order.
    ''' </summary>
    OrderID
    OrderedDate
    OrderNo
    OrderCheckoutDate
    CompanyName
    EmployeeFirstName
    EmployeeLastName
    OrderNote
    OrderInstructions
    ProductPLUCode
    ItemQuantity
    ProductDescription
    OrderItemType
    OrderItemNote
  End Enum

  ' This class is used to make a single entry in the list of sort columns for a query.


  Public Class OrderAttribute

    ''' <summary>
    ''' The column this sort entry applies to.
    ''' </summary>
    Public OrderAttributeName As SearchOrderItemsDataReader.Attribute
    Public OrderAttributeAscending As Boolean
    ''' <summary>
    ''' The qualified column text that GetOrderString writes into the ORDER BY clause.
    ''' </summary>
    Public OrderAttributeString As String

    Public Sub New(ByVal attributeName As SearchOrderItemsDataReader.Attribute, ByVal attributeAscending As Boolean)
      Me.OrderAttributeName = attributeName
      Me.OrderAttributeAscending = attributeAscending
      ' The enum's integer value picks the column, e.g. Attribute.OrderNo (2) gives
      ' "T3.[OrderNo]".
      Me.OrderAttributeString = attributeNames(CInt(Me.OrderAttributeName))
    End Sub

    ''' <summary>
    ''' Sorts ascending by default.
    ''' </summary>
    Public Sub New(ByVal attributeName As SearchOrderItemsDataReader.Attribute)
      Me.OrderAttributeName = attributeName
      Me.OrderAttributeAscending = True
      Me.OrderAttributeString = attributeNames(CInt(Me.OrderAttributeName))
    End Sub

  End Class

  Private filterCondition As String
  ''' <summary>
  ''' The result of QueryHelper.AddFilterString, placed right after WHERE. Until Filter is set it is
  ''' Nothing, which VB joins as an empty string.
  ''' </summary>
  Private filterString As String
  Private filterStringCond As String
  Private orderString As String
  ''' <summary>
  ''' The sort entries that GetOrderString reads. The list starts empty, so the query is unsorted
  ''' until entries are added.
  ''' </summary>
  Private orderArray As ArrayList
  Private Shared attributeNames() As String = { _
                                              "T1.[OrderID]", _
                                              "T3.[OrderedDate]", _
                                              "T3.[OrderNo]", _
                                              "T3.[OrderCheckoutDate]", _
                                              "T5.[CompanyName]", _
                                              "T4.[EmployeeFirstName]", _
                                              "T4.[EmployeeLastName]", _
                                              "T3.[OrderNote]", _
                                              "T3.[OrderInstructions]", _
                                              "T2.[ProductPLUCode]", _
                                              "T1.[ItemQuantity]", _
                                              "T2.[ProductDescription]", _
                                              "T1.[OrderItemType]", _
                                              "T1.[OrderItemNote]"}
  Public Sub New()
    Init_order_Ordersdetails()
    ' The constructor builds the clause from the empty list, giving "". Open builds it again, so
    ' sort entries added later still take effect.
    Me.orderString = Me.GetOrderString(Me.Order)
  End Sub

  Private Sub init_reader()
    Dispose()
    Initialize()
    Me.orderString = Me.GetOrderString(Me.Order)
    dsDefault = New Deklarit.Data.DataStore(New SqlServerHandler(), RALBETO.Configuration.ConnectionString)
    ' Clearing the flag lets an instance that was disposed be opened again and disposed again.
    m_Disposed = False
  End Sub

  Public Function Open(ByVal strSearchData As String, ByVal strProductCode As String, ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date) As System.Data.IDataReader
    Me.init_reader()
    Me.connDefault = Me.dsDefault.GetReadWriteConnection()
    ' The three inner joins leave out any item that has no product, order or employee. The left
    ' join keeps orders that have no company, and their CompanyName comes back as DBNull. The date
    ' range includes both ends. The reader returns three more columns after the fourteen in the
    ' enum: EmployeeID, CompanyID and ProductID.
    cmOrdersDetailsSelect3 = Me.connDefault.GetCommand("SELECT T1.[OrderID], " & _
                                                       "T3.[OrderedDate], " & _
                                                       "T3.[OrderNo], " & _
                                                       "T3.[OrderCheckoutDate], " & _
                                                       "T5.[CompanyName], " & _
                                                       "T4.[EmployeeFirstName], " & _
                                                       "T4.[EmployeeLastName], " & _
                                                       "T3.[OrderNote], " & _
                                                       "T3.[OrderInstructions], " & _
                                                       "T2.[ProductPLUCode], " & _
                                                       "T1.[ItemQuantity], " & _
                                                       "T2.[ProductDescription], " & _
                                                       "T1.[OrderItemType], " & _
                                                       "T1.[OrderItemNote], " & _
                                                       "T3.[EmployeeID], " & _
                                                       "T3.[CompanyID], " & _
                                                       "T1.[ProductID] " & _
                                                       "FROM (((([OrdersDetails] T1 " & _
                                                       "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " & _
                                                       "INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) " & _
                                                       "INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) " & _
                                                       "LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) WHERE " & _
                                                       Me.filterString & _
                                                       "  (T1.[OrderItemNote] like '%' + @strSearchData + '%') AND " & _
                                                       "(T2.[ProductPLUCode] like '%' + @strProductCode + '%') AND " & _
                                                       "(T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate)" & _
                                                       Me.orderString & _
                                                       "  ", False)
    ' Parameters are added only when the command has none. SetParameter works by position, so
    ' indices 0–3 must follow the order in which they are added here.
    If Me.cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
      Me.cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strSearchData", SqlDbType.VarChar, 500))
      Me.cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@strProductCode", SqlDbType.VarChar, 16))
      Me.cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
      Me.cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
    End If
    ' Trailing spaces are trimmed and the value is padded with "%" to the parameter size. For
    ' example, "abc" becomes "abc" followed by 497 "%" characters, which the LIKE treats as one
    ' more trailing wildcard. An empty search string becomes all "%", which matches any note.
    Me.m_strSearchDataPattern = StringUtil.PadRight(StringUtil.RTrim(strSearchData), 500, "%")
    ' Same rule for product code: "12" becomes "12" followed by 14 "%" characters, filling the
    ' 16-character VarChar.
    Me.m_strProductCodePattern = StringUtil.PadRight(StringUtil.RTrim(strProductCode), 16, "%")
    cmOrdersDetailsSelect3.SetParameter(0, m_strSearchDataPattern)
    cmOrdersDetailsSelect3.SetParameter(1, m_strProductCodePattern)
    cmOrdersDetailsSelect3.SetParameterDateTimeObject(2, dteStartCheckoutDate)
    cmOrdersDetailsSelect3.SetParameterDateTimeObject(3, dteEndCheckoutDate)
    cmOrdersDetailsSelect3.ErrorMask = ErrorMask.NoRecordsAffected
    ' With CloseConnection, closing the reader also closes its connection. The reader is kept so
    ' that Dispose can close it.
    Me.OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
    Return OrdersDetailsSelect3
  End Function

  Public Sub Dispose() Implements IDisposable.Dispose
    ' The flag is set before cleanup starts, so a repeated Dispose or Close does nothing.
    If Not (m_Disposed) Then
      m_Disposed = True
      ' The nested Finally blocks make sure the connection is closed and the DataStore is disposed
      ' even if an earlier close throws.
      Try
        If Not OrdersDetailsSelect3 Is Nothing Then OrdersDetailsSelect3.Close()
      Finally
        Try
          If Not Me.connDefault Is Nothing Then Me.connDefault.Close()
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
  ''' Every element must be an OrderAttribute. For example, [CompanyName asc, OrderNo desc] gives "
  ''' ORDER BY  T5.[CompanyName],  T3.[OrderNo] DESC", and an empty list gives "".
  ''' </summary>
  Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
    Dim Result As String = ""
    Dim separator As String = ""
    If (ListOrder.Count > 0) Then
      separator = " ORDER BY "
    End If
    For Each attr As OrderAttribute In ListOrder
      If (attr.OrderAttributeAscending) Then
        Result = Result & separator & " " & attr.OrderAttributeString
      Else
        Result = Result & separator & " " & attr.OrderAttributeString & " DESC"
      End If
      ' From the second entry on, a comma replaces the ORDER BY keyword.
      separator = ", "
    Next attr
    Return Result
  End Function

  Public Property Filter() As String
    Get
      Return filterCondition
    End Get
    Set(ByVal Value As String)
      ' The raw condition is kept for the getter, and the derived filterString is what Open puts
      ' into the SQL.
      filterCondition = Value
      filterString = QueryHelper.AddFilterString(filterCondition)
    End Set
  End Property

  Private Sub Init_order_Ordersdetails()
    Me.Order = New ArrayList
  End Sub

  ' gets effective column name for a Attribute value.

  Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
    ' Uses the same index lookup as the OrderAttribute constructors, e.g. Attribute.CompanyName
    ' gives "T5.[CompanyName]".
    Return attributeNames(CInt(attributeValue))
  End Function

  Protected Sub Cleanup()
    If Not dsDefault Is Nothing Then dsDefault.Dispose()
  End Sub

  Private dsDefault As Deklarit.Data.DataStore
  Private connDefault As Deklarit.Data.ReadWriteConnection
  Private cmOrdersDetailsSelect3 As Deklarit.Data.ReadWriteCommand
  Private OrdersDetailsSelect3 As System.Data.IDataReader
  Private Sub Initialize()
    m_Disposed = False
    ' Resets the padded parameter values before Open computes them again.
    Me.m_strSearchDataPattern = ""
    Me.m_strProductCodePattern = ""
  End Sub

  Private m_Disposed As Boolean

  Private m_strSearchDataPattern As String
  Private m_strProductCodePattern As String
End Class
