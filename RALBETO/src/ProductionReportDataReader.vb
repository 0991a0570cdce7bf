Imports System.Data.SqlClient
Imports Deklarit.Data
Public Class ProductionReportDataReader
    Implements IDisposable

    Private filterCondition as String
    Private filterString as String
    Private filterStringCond as String
    Private orderString as String
    Private orderArray As ArrayList
	
	Public Enum Attribute
		ProductPLUCode
		ProductAccountingCode
		ProductDescription
		ProductTypeID
		ProductType
		OrderItemType
		ItemQuantity
		OrderItemQuantity
		OrderItemWeight
		ProductCurrentQTY
		ProductCurrentWeight
		OrderItemNote
		ProductLocationDescription
		ProductAreaDescription
		ProductAreaSortOrder
		CompanyTypeID
		CompanyTypeDesc
		CompanyTruckRunNo
		CompanyDeliveryPriority
		CompanyID
		CompanyName
		OrderID
		OrderNo
		OrderInstructions
	End Enum 
	
	''' <summary>
	''' Column text for each Attribute, looked up by the enum's numeric value, so its order must
	''' match the enum exactly: Attribute.ProductType (4) gives "T5.[ProductType]". The first 24
	''' columns of the SELECT in Open follow the same order, so a reader ordinal equals the matching
	''' Attribute value.
	''' </summary>
	Private Shared attributeNames() As String = _
		{"T2.[ProductPLUCode]", _
			"T2.[ProductAccountingCode]", _
			"T2.[ProductDescription]", _
			"T2.[ProductTypeID]", _
			"T5.[ProductType]", _
			"T1.[OrderItemType]", _
			"T1.[ItemQuantity]", _
			"T1.[OrderItemQuantity]", _
			"T1.[OrderItemWeight]", _
			"T2.[ProductCurrentQTY]", _
			"T2.[ProductCurrentWeight]", _
			"T1.[OrderItemNote]", _
			"T3.[ProductLocationDescription]", _
			"T4.[ProductAreaDescription]", _
			"T4.[ProductAreaSortOrder]", _
			"T7.[CompanyTypeID]", _
			"T8.[CompanyTypeDesc]", _
			"T7.[CompanyTruckRunNo]", _
			"T7.[CompanyDeliveryPriority]", _
			"T6.[CompanyID]", _
			"T7.[CompanyName]", _
			"T1.[OrderID]", _
			"T6.[OrderNo]", _
			"T6.[OrderInstructions]"}
	
	
	''' <summary>
	''' One sort key for the Order list; the SQL column text is fixed when the object is built.
	''' </summary>
	Public Class OrderAttribute 
		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String
		
		Public Sub New (orderAttributeName As Attribute,orderAttributeAscending As Boolean)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = orderAttributeAscending
			Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
		End Sub 
		
		''' <summary>
		''' Sorts ascending by default.
		''' </summary>
		Public Sub New (orderAttributeName As Attribute)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = True
			Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
		End Sub 
	End Class		
	
    ''' <summary>
    ''' Starts with an empty sort list, so orderString is empty and the query has no ORDER BY until
    ''' Order is filled.
    ''' </summary>
    Public Sub New()
		Me.Init_order_Ordersdetails()
        Me.orderString = GetOrderString(Me.Order)
    End Sub
	
	''' <summary>
	''' Runs at the start of every Open. It clears the disposed flag and creates a new DataStore, so
	''' each Open gets its own store, and a disposed instance can be opened again.
	''' </summary>
	Private Sub init_reader()
		If Not dsDefault Is Nothing Then Dispose()
		Me.Initialize 
       
		' Rebuilt here so that sort keys added to Order after construction take effect on the next
		' Open.
		Me.orderString = GetOrderString(Me.Order)
        dsDefault = New DataStore(New SqlServerHandler, _
                                  Configuration.ConnectionString)
		m_Disposed = False
	End Sub
	
	
	
	' Execute the command and return a DataReader
    Public Function Open( _
        ByVal dteStartCheckoutDate As Date, _
        ByVal dteEndCheckoutDate As Date) As IDataReader
	    init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        ' filterString goes straight after WHERE with no AND after it, so it must be empty or end
        ' with its own connector. If Filter was never set it is Nothing, which VB concatenates as
        ' an empty string. Both date bounds are inclusive. With a midnight end value, checkouts
        ' later that same day are left out. Orders with no matching company have a null
        ' CompanyName, so the name test drops them as well.
        cmOrdersDetailsSelect3 = connDefault.GetCommand( _
            "SELECT T2.[ProductPLUCode], " + _
			"T2.[ProductAccountingCode], " + _
			"T2.[ProductDescription], " + _
			"T2.[ProductTypeID], " + _
			"T5.[ProductType], " + _
			"T1.[OrderItemType], " + _
			"T1.[ItemQuantity], " + _
			"T1.[OrderItemQuantity], " + _
			"T1.[OrderItemWeight], " + _
			"T2.[ProductCurrentQTY], " + _
			"T2.[ProductCurrentWeight], " + _
			"T1.[OrderItemNote], " + _
			"T3.[ProductLocationDescription], " + _
			"T4.[ProductAreaDescription], " + _
			"T4.[ProductAreaSortOrder], " + _
			"T7.[CompanyTypeID], " + _
			"T8.[CompanyTypeDesc], " + _
			"T7.[CompanyTruckRunNo], " + _
            "T7.[CompanyDeliveryPriority], " + _
			"T6.[CompanyID], " + _
            "T7.[CompanyName], " + _
			"T1.[OrderID], " + _
			"T6.[OrderNo], " + _
			"T6.[OrderInstructions], " + _
			"T1.[ProductID], " + _
			"T2.[ProductLocationID], " + _
			"T2.[ProductAreaID], " + _
			"T1.[ProductPick], " + _
			"T6.[OrderCheckoutDate] " + _
                    "FROM ((((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [ProductLocation] T3 ON T3.[ProductLocationID] = T2.[ProductLocationID]) LEFT JOIN [ProductArea] T4 ON T4.[ProductAreaID] = T2.[ProductAreaID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [Orders] T6 ON T6.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T7 ON T7.[CompanyID] = T6.[CompanyID]) LEFT JOIN [CompanyType] T8 ON T8.[CompanyTypeID] = T7.[CompanyTypeID]) WHERE " + _
                    Me.filterString + _
                    "  " + "(T6.[OrderCheckoutDate] >= @dteStartCheckoutDate and T6.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND " + _
                    "(T1.[ProductPick] = 0) AND " + _
                    "(T7.[CompanyName] <> 'RETAIL CHRISTMAS ORDERS')" + _
                    Me.orderString + _
                    "  ", False)

        ' Add parameters if the command object is new
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            ' Added first, so it is parameter 0, which is the index used when the start date is
            ' set below.
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add( _
                New SqlParameter("@dteStartCheckoutDate", _
                    SqlDbType.DateTime))

            ' Parameter 1, the end date.
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add( _
                New SqlParameter("@dteEndCheckoutDate", _
                    SqlDbType.DateTime))

        End If
    
        ' Set parameter values
	    cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)

        ' Set behavior on error
        cmOrdersDetailsSelect3.ErrorMask = ErrorMask.ReturnNull
    
        ' With CloseConnection, closing the returned reader also closes the connection. The reader
        ' stays in a field so that Dispose can close it.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        ' The caller reads the rows and then calls Close or Dispose to release the reader, the
        ' connection and the DataStore.
        Return OrdersDetailsSelect3
    
    End Function
    
    ''' <summary>
    ''' Only the first call after an Open does any work.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not (Me.m_Disposed) Then
            
            ' The flag is set before any close, so a later call skips this block even if one of
            ' the closes below throws.
            Me.m_Disposed = True
            
            Try 
            
                ' Close IDataReader
                If Not OrdersDetailsSelect3 Is Nothing Then OrdersDetailsSelect3.Close()
            
            Finally
            
                ' The nested Finally blocks make sure the connection close and Cleanup still run
                ' when an earlier close throws.
                Try 
            
                    ' Close ReadWriteConnection
                    If Not connDefault Is Nothing Then connDefault.Close()
            
                Finally
                
                    Cleanup()
                    
                End Try 
            
            End Try
            
        End If
    End Sub
	
	''' <summary>
	''' Same as Dispose.
	''' </summary>
	Public Sub Close()
		Dispose
	End Sub

    ''' <summary>
    ''' Only affects the query built by the next Open, because Open turns the list into orderString.
    ''' </summary>
    Public Property Order() As ArrayList
        Get
            Return orderArray
        End Get
        Set
            orderArray = value
        End Set
    End Property
	
	''' <summary>
	''' Turns the sort list into an ORDER BY clause. For example, CompanyTruckRunNo ascending
	''' followed by ProductAreaSortOrder descending gives " ORDER BY  T7.[CompanyTruckRunNo],
	''' T4.[ProductAreaSortOrder] DESC". An empty list gives "". Every item must be an
	''' OrderAttribute, or the For Each cast fails.
	''' </summary>
	Public Shared Function GetOrderString(ListOrder As ArrayList) As String
		Dim Ord As OrderAttribute
		Dim retOrderString As String = ""
		Dim sepString As String = ""
		If ListOrder.Count > 0 Then
			sepString = " ORDER BY "
		End If
		For Each Ord In ListOrder
			If Ord.OrderAttributeAscending Then
				retOrderString = retOrderString & sepString & " " & Ord.OrderAttributeString
			Else
				retOrderString = retOrderString & sepString & " " & Ord.OrderAttributeString & " DESC"
			End If
			sepString = ", "
		Next
		Return retOrderString
	End Function
	
	''' <summary>
	''' Setting the filter rebuilds filterString at once. The stored condition is returned
	''' unchanged.
	''' </summary>
	Public Property Filter As String
		Get
			Return filterCondition
		End Get
		Set
			filterCondition = value
			filterString = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property
	
	Private Sub Init_order_Ordersdetails()
		Me.Order = New ArrayList
	End Sub 
	

	
	''' <summary>
	''' Lets callers write filter text using the same column expressions as the query, for example
	''' "T7.[CompanyName]".
	''' </summary>
	Public Shared Function GetAttributeName (attribute As Attribute) As String
		GetAttributeName = attributeNames(attribute)
	End Function
 
	''' <summary>
	''' Releases the DataStore created by the last Open.
	''' </summary>
	Protected Sub Cleanup()

		' Dispose DataStores
		If Not dsDefault Is Nothing Then dsDefault.Dispose()
	End Sub
	
	Private Sub Initialize()
		m_Disposed = False
	End Sub

	''' <summary>
	''' Cleared on each Open and set by Dispose, so each opened reader is released only once.
	''' </summary>
	Private m_Disposed As Boolean

    Private dsDefault As DataStore

    Private connDefault As ReadWriteConnection

    Private cmOrdersDetailsSelect3 As ReadWriteCommand

    ''' <summary>
    ''' The reader returned by Open, kept so that Dispose can close it.
    ''' </summary>
    Private OrdersDetailsSelect3 As IDataReader

End Class
