Imports System.Collections

Imports Deklarit.Data

Imports System.Data

Public Class OrderDataDateRangeDataReader
	Implements IDisposable
#Region "Private Database Field Variables"
	''' <summary>
	''' Raw filter text as the caller assigned it through Filter; the getter hands this back
	''' unchanged.
	''' </summary>
	Private filterCondition As String
	''' <summary>
	''' Filter text as returned by QueryHelper.AddFilterString; Open concatenates it straight after
	''' WHERE and ahead of the checkout-date condition, so its text becomes part of the SQL.
	''' </summary>
	Private filterString As String
	Private filterStringCond As String
	Private orderString As String
	''' <summary>
	''' List of OrderAttribute items; each becomes one ORDER BY term, in list order.
	''' </summary>
	Private orderArray As ArrayList

	' Disposed or finalized already flag  
	Private m_Disposed As Boolean

	' DataStore instance.
	Private dsDefault As DataStore

	' ReadWriteConnection instance.
	Private connDefault As ReadWriteConnection

	' Command object.
	Private cmOrdersSelect3 As ReadWriteCommand

	' IDataReader object
	Private OrdersSelect3 As IDataReader
#End Region
#Region "Attribute Names"
	''' <summary>
	''' Indexed by the Attribute enum values, so the two must stay in the same order, e.g.
	''' Attribute.CompanyCode = 4 selects "T3.[CompanyCode]".
	''' </summary>
	Private Shared attributeNames() As String = {"T1.[OrderID]", "T1.[OrderAccountID]", "T2.[EmployeeFirstName]", "T2.[EmployeeLastName]", "T3.[CompanyCode]", "T3.[CompanyName]", "T3.[CompanyTruckRunNo]", "T1.[OrderNo]", "T1.[OrderedDate]", "T1.[OrderCheckoutDate]", "T1.[OrderNote]", "T1.[OrderDiscount]", "T1.[OrderPackaged]", "T1.[OrderHalfPackaged]", "T1.[OrderInactive]", "T1.[OrderReady]", "T1.[OrderExported]"}

	''' <summary>
	''' Starts with an empty sort list, so orderString is "" until Order is filled; Open rebuilds it
	''' anyway.
	''' </summary>
	Public Sub New()
		Init_order_Orders()
		orderString = GetOrderString(Order)
	End Sub

	''' <summary>
	''' Runs at each Open, so sort changes made after construction take effect, a new DataStore is
	''' created, and the disposed flag is cleared so the instance can be opened again after Close.
	''' </summary>
	Private Sub init_reader()
		If dsDefault IsNot Nothing Then Dispose()
		Initialize()
		orderString = GetOrderString(Order)
		dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
		m_Disposed = False
	End Sub

#End Region
#Region "Open Method"
	''' <summary>
	''' Both dates are inclusive bounds, e.g. a start and end on the same instant match only orders
	''' checked out at exactly that instant.
	''' </summary>
	Public Function Open(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As IDataReader
		init_reader()
		connDefault = dsDefault.GetReadWriteConnection()
		cmOrdersSelect3 = connDefault.GetCommand( _
        "SELECT T1.[OrderID], T1.[OrderAccountID], T2.[EmployeeFirstName], T2.[EmployeeLastName], " & _
            "T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T1.[OrderNo], " & _
        "T1.[OrderedDate], T1.[OrderCheckoutDate], T1.[OrderNote], T1.[OrderDiscount], T1.[OrderPackaged], " & _
        "T1.[OrderHalfPackaged], T1.[OrderInactive], T1.[OrderReady], T1.[OrderExported], " & _
        "T1.[EmployeeID], T1.[CompanyID] " & _
        "FROM (([Orders] T1 " & _
        "INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & _
            "  T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & "  ", _
		False)

		' Parameters are added only when the command has none, and are then filled by position, so
		' index 0 is the start date and index 1 the end date, matching the order they were added.
		If cmOrdersSelect3.IDbCommand.Parameters.Count = 0 Then
			cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
			cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
		End If

		cmOrdersSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
		cmOrdersSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
		cmOrdersSelect3.ErrorMask = ErrorMask.ErrorMask_IgnoreNoMoreRows

		' ExecuteReader
		OrdersSelect3 = cmOrdersSelect3.ExecuteReader(CommandBehavior.CloseConnection)
    Return OrdersSelect3
	End Function
#End Region
#Region "Dispose/Close Methods"
	''' <summary>
	''' The flag is set first so a second call does nothing; the nested Finally blocks make sure the
	''' connection is closed and Cleanup runs even if closing the reader throws.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		If Not m_Disposed Then
			m_Disposed = True

			Try
				If OrdersSelect3 IsNot Nothing Then OrdersSelect3.Close()
			Finally
				Try
					If connDefault IsNot Nothing Then connDefault.Close()
				Finally
					Cleanup()
				End Try
			End Try
		End If
	End Sub

    Public Sub Close()
        Dispose()
    End Sub

#End Region

#Region "OrderListArray"

	Public Property Order() As ArrayList
		Get
			Return orderArray
		End Get

		Set(ByVal Value As ArrayList)
			orderArray = Value
		End Set
	End Property

	''' <summary>
	''' An empty list gives "". Tracing CompanyName ascending then OrderNo descending gives " ORDER
	''' BY  T3.[CompanyName],  T1.[OrderNo] DESC".
	''' </summary>
	Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
    Dim strOrderBy As String = ""
    Dim strSeperator As String = ""

    If ListOrder.Count > 0 Then
      strSeperator = " ORDER BY "
    End If

    Dim OrderIndex As OrderAttribute
    For Each OrderIndex In ListOrder
      If OrderIndex.OrderAttributeAscending = True Then
        strOrderBy = strOrderBy & strSeperator & " " & OrderIndex.OrderAttributeString
      Else
        strOrderBy = strOrderBy & strSeperator & " " & OrderIndex.OrderAttributeString & " DESC"
      End If
      ' After the first term, later terms are joined with a comma instead of ORDER BY.
      strSeperator = ", "
    Next
    Return strOrderBy
  End Function

#End Region

#Region "FilterProperty:"
  Public Property Filter() As String
    Get
      Return filterCondition
    End Get
    Set(ByVal Value As String)
      ' filterString is recomputed only here, so it always follows the latest value assigned to
      ' Filter.
      filterCondition = Value
      filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
    End Set
  End Property

#End Region

#Region "order.Orders - Sort"


	Private Sub Init_order_Orders()
		Order = New ArrayList()
  End Sub


	''' <summary>
	''' Casts the enum to its integer value and indexes attributeNames with it.
	''' </summary>
	Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
		Return attributeNames(CInt(attribute))
	End Function

#End Region
    Public Enum Attribute
        OrderID = 0
        OrderAccountID = 1
        EmployeeFirstName = 2
        EmployeeLastName = 3
        CompanyCode = 4
        CompanyName = 5
        CompanyTruckRunNo = 6
        OrderNo = 7
        OrderedDate = 8
        OrderCheckoutDate = 9
        OrderNote = 10
        OrderDiscount = 11
        OrderPackaged = 12
        OrderHalfPackaged = 13
        OrderInactive = 14
        OrderReady = 15
        OrderExported = 16
    End Enum

#Region "Private Helper Methods"
    Protected Sub Cleanup()
        ' Clean-up code here.
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        ' Initialization code here.
        m_Disposed = False
    End Sub
    ''' <summary>
    ''' Holds one sort term; the column text is looked up once, at construction, from
    ''' attributeNames.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal attributeName As Attribute, ByVal ascending As Boolean)
            OrderAttributeName = attributeName
            OrderAttributeAscending = ascending
            OrderAttributeString = attributeNames(CInt(OrderAttributeName))
        End Sub

        ''' <summary>
        ''' Without a direction argument, the term sorts ascending.
        ''' </summary>
        Public Sub New(ByVal attributeName As Attribute)
            OrderAttributeName = attributeName
            OrderAttributeAscending = True
            OrderAttributeString = attributeNames(CInt(OrderAttributeName))
        End Sub
    End Class
#End Region
End Class
