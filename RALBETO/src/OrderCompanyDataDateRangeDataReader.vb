Option Strict Off
Imports System
Imports System.Data
Imports Deklarit.Data

''' <summary>
''' Wraps one parameterized SELECT over Orders joined to Employee and Company. A caller sets Filter
''' and Order, calls Open, reads the returned reader, then calls Close or Dispose, which release the
''' reader, the connection and the data store.
''' </summary>
Public Class OrderCompanyDataDateRangeDataReader
	Implements IDisposable
    Private filterCondition As String
    ''' <summary>
    ''' The Filter text after QueryHelper.AddFilterString; it is joined into the WHERE clause in
    ''' front of the date and company test.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' The ORDER BY clause built from Order; it is rebuilt on every Open, so changes to Order take
    ''' effect at the next Open.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    Private m_Disposed As Boolean
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmOrdersSelect3 As ReadWriteCommand
    ''' <summary>
    ''' The reader handed to the caller; it is opened with CloseConnection, so closing it also
    ''' closes connDefault.
    ''' </summary>
    Private OrdersSelect3 As IDataReader
    ''' <summary>
    ''' The enum value is used directly as an index into attributeNames, so both lists must stay in
    ''' the same order.
    ''' </summary>
    Enum Attribute
        OrderID
        EmployeeFirstName
        EmployeeLastName
        CompanyName
        OrderNo
        OrderedDate
        OrderCheckoutDate
        OrderDiscount
        OrderPackaged
        OrderHalfPackaged
        CompanyTruckRunNo
        OrderInactive
        OrderReady
    End Enum
    ''' <summary>
    ''' T1, T2 and T3 are the aliases that Orders, Employee and Company get in Open's query, so
    ''' these strings only make sense inside that query.
    ''' </summary>
    Private Shared attributeNames() As String = New String() {"T1.[OrderID]" _
                                                       , "T2.[EmployeeFirstName]" _
                                                       , "T2.[EmployeeLastName]" _
                                                       , "T3.[CompanyName]" _
                                                       , "T1.[OrderNo]" _
                                                       , "T1.[OrderedDate]" _
                                                       , "T1.[OrderCheckoutDate]" _
                                                       , "T1.[OrderDiscount]" _
                                                       , "T1.[OrderPackaged]" _
                                                       , "T1.[OrderHalfPackaged]" _
                                                       , "T3.[CompanyTruckRunNo]" _
                                                       , "T1.[OrderInactive]" _
                                                       , "T1.[OrderReady]"}
    ''' <summary>
    ''' One sort key, made of a column and a direction; the column text is looked up once, when the
    ''' key is built.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = OrderCompanyDataDateRangeDataReader.attributeNames(Me.OrderAttributeName)
        End Sub
        ''' <summary>
        ''' Sorts ascending by default.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = OrderCompanyDataDateRangeDataReader.attributeNames(Me.OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Starts with an empty sort list, so the query has no ORDER BY until Order is filled.
    ''' </summary>
    Public Sub New()
        Init_order_Orders()
        orderString = GetOrderString(Me.Order)
    End Sub
    ''' <summary>
    ''' Runs at the start of every Open. It clears the disposed flag so Dispose can run again,
    ''' rebuilds the sort clause and creates a fresh data store from the configured connection
    ''' string.
    ''' </summary>
    Private Sub init_reader()
        If Not dsDefault Is Nothing Then Dispose()
        Initialize()
        orderString = GetOrderString(Me.Order)
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False
    End Sub
    Public Function Open(dteStartCheckoutDate As System.DateTime, dteEndCheckoutDate As System.DateTime, lngCompanyID As Integer) As System.Data.IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        ' The INNER JOIN drops orders with no matching employee. The LEFT JOIN keeps orders whose
        ' company is missing, with null company columns. orderString, when not empty, begins with
        ' ORDER BY and comes last.
        cmOrdersSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], T2.[EmployeeFirstName], T2.[EmployeeLastName], T3.[CompanyName], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderDiscount], T1.[OrderPackaged], T1.[OrderHalfPackaged], T3.[CompanyTruckRunNo], T1.[OrderInactive], T1.[OrderReady], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " + filterString + "  (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[CompanyID] = @lngCompanyID)" + orderString + "  ", False)
        ' Parameters are added only when the command has none, so duplicates are never added. The
        ' positions 0 to 2 used below follow the order in which they are added here.
        If cmOrdersSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", System.Data.SqlDbType.DateTime))
            cmOrdersSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lngCompanyID", System.Data.SqlDbType.Int))
        End If
        ' Both bounds are inclusive and compare full DateTime values, so an end value at midnight
        ' leaves out later times on that same day.
        cmOrdersSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersSelect3.SetParameter(2, lngCompanyID)
        cmOrdersSelect3.ErrorMask = CType(1, ErrorMask)
        OrdersSelect3 = cmOrdersSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return OrdersSelect3
    End Function
	''' <summary>
	''' Runs once per Open. Each nested Finally lets the next step run even if the one before it
	''' throws, so the connection and data store are still released after a failed reader close.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If Not OrdersSelect3 Is Nothing Then OrdersSelect3.Close()
            Finally
                Try
                    If Not connDefault Is Nothing Then connDefault.Close()
                Finally
                    If Not dsDefault Is Nothing Then Cleanup()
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
    ''' Every item must be an OrderAttribute. Example: CompanyName ascending, then OrderNo
    ''' descending, gives " ORDER BY  T3.[CompanyName],  T1.[OrderNo] DESC". An empty list gives an
    ''' empty string.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim o As OrderAttribute
        Dim orderStringLocal As String = ""
        Dim delimiterString As String = ""
        If ListOrder.Count > 0 Then delimiterString = " ORDER BY "
        For Each o In ListOrder
            If o.OrderAttributeAscending Then
                orderStringLocal = orderStringLocal + delimiterString + " " + o.OrderAttributeString
            Else
                orderStringLocal = orderStringLocal + delimiterString + " " + o.OrderAttributeString + " DESC"
            End If
            delimiterString = ", "
        Next
        GetOrderString = orderStringLocal
    End Function
	Public Property [Filter]() As String
		Get
            Return filterCondition
		End Get
		Set(ByVal Value As String)
            ' The converted text is stored for the next Open, where it is joined into the
            ' statement itself rather than passed as a parameter.
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property
    Private Sub Init_order_Orders()
        Order = New ArrayList()
    End Sub
    ''' <summary>
    ''' Returns the qualified column text for an attribute, so OrderNo gives T1.[OrderNo], which
    ''' fits filter text written against this query.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        Return attributeNames(attribute)
    End Function
	''' <summary>
	''' Releases the data store created by the latest Open; this is the last step in Dispose.
	''' </summary>
	Protected Sub Cleanup()
        dsDefault.Dispose()
    End Sub
    ''' <summary>
    ''' Clearing the flag lets Dispose run again after each new Open.
    ''' </summary>
    Private Sub Initialize()
        m_Disposed = False
    End Sub

End Class
