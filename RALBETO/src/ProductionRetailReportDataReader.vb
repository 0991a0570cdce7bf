Imports Deklarit.Data

Imports System
Imports System.Data
Imports System.Collections
''' <summary>
''' Reads the unpicked order lines of one fixed customer whose orders were checked out within a
''' date range, as a forward-only data reader. The SQL is built from the text made by the Filter
''' setter, the fixed conditions and an ORDER BY made from the Order list, so set Filter and
''' Order before calling Open. Each Open creates a new data store, gets a connection from it and
''' binds the two dates. Dispose or Close then releases the reader, the connection and the data
''' store in that order.
''' </summary>
Public Class ProductionRetailReportDataReader
		Implements IDisposable

	Public Sub New ()
		Init_order_Ordersdetails ()

		orderString = GetOrderString (Order)
	End Sub


	Private Sub init_reader()
		Dispose ()
		Initialize ()

		' The sort text is rebuilt here as well as in the constructor, so changes made to
		' Order after construction take effect on each Open.
		orderString = GetOrderString (Order)

		' Each Open creates its own data store, which Cleanup disposes.
		dsDefault = New DataStore (New SqlServerHandler, Configuration.ConnectionString)

		m_Disposed = False

	End Sub

	Public Function Open(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As IDataReader

		Me.init_reader()
		connDefault = dsDefault.GetReadWriteConnection ()

		' The date range includes both ends, and ProductPick = 0 keeps only unpicked lines.
		' The company is tested with WHERE on T7, so orders with no matching company are
		' dropped even though Company is LEFT JOINed. The filter text is placed directly
		' before the date condition, with nothing added between them.
		cmOrdersDetailsSelect3 = connDefault.GetCommand ("SELECT " & _
				"T2.[ProductPLUCode], " & _
				"T2.[ProductDescription], " & _
				"T2.[ProductTypeID], " & _
				"T5.[ProductType], " & _
				"T1.[OrderItemType], " & _
				"T1.[ItemQuantity], " & _
				"T1.[OrderItemNote], " & _
				"T3.[ProductLocationDescription], " & _
				"T4.[ProductAreaDescription], " & _
					"T7.[CompanyTypeID], " & _
					"T8.[CompanyTypeDesc], " & _
					"T7.[CompanyTruckRunNo], " & _
					"T7.[CompanyDeliveryPriority], " & _
				"T6.[CompanyID], " & _
				"T7.[CompanyName], " & _
					"T1.[OrderID], " & _
					"T6.[OrderNo], " & _
				"T6.[OrderInstructions], " & _
				"T1.[ProductID], T2.[ProductLocationID], T2.[ProductAreaID], T1.[ProductPick], T6.[OrderCheckoutDate] " & _
		"FROM ((((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [ProductLocation] T3 ON T3.[ProductLocationID] = T2.[ProductLocationID]) LEFT JOIN [ProductArea] T4 ON T4.[ProductAreaID] = T2.[ProductAreaID]) INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T2.[ProductTypeID]) INNER JOIN [Orders] T6 ON T6.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T7 ON T7.[CompanyID] = T6.[CompanyID]) LEFT JOIN [CompanyType] T8 ON T8.[CompanyTypeID] = T7.[CompanyTypeID]) WHERE " & _
		Me.filterString & _
		"  (T6.[OrderCheckoutDate] >= @dteStartCheckoutDate and T6.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[ProductPick] = 0) AND (T7.[CompanyName] = 'RETAIL CHRISTMAS ORDERS')" & _
		orderString & _
		"  " , False)
		' The parameters are added only when the command has none, which keeps the start date
		' at position 0 and the end date at position 1.
		If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
			cmOrdersDetailsSelect3.IDbCommand.Parameters.Add (New System.Data.SqlClient.SqlParameter ("@dteStartCheckoutDate", System.Data.SqlDbType.DateTime))
			cmOrdersDetailsSelect3.IDbCommand.Parameters.Add (New System.Data.SqlClient.SqlParameter ("@dteEndCheckoutDate", System.Data.SqlDbType.DateTime))
		End If
		cmOrdersDetailsSelect3.SetParameterDateTimeObject (0, dteStartCheckoutDate)
		cmOrdersDetailsSelect3.SetParameterDateTimeObject (1, dteEndCheckoutDate)

		cmOrdersDetailsSelect3.ErrorMask = ErrorMask.ThrowOnSQLError
		' With CloseConnection, closing the returned reader also closes the connection.
		OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader (CommandBehavior.CloseConnection)


		Return OrdersDetailsSelect3

	End Function

	''' <summary>
	''' Each release step sits in a Finally block, so the connection and the data store are
	''' still released if an earlier close throws. The m_Disposed flag makes repeated calls do
	''' nothing.
	''' </summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		If m_Disposed Then Return
		m_Disposed = True
		Try
			If Not OrdersDetailsSelect3 Is Nothing Then OrdersDetailsSelect3.Close ()
		Finally
			Try 
				If Not connDefault Is Nothing Then connDefault.Close ()
			Finally
				Cleanup ()
			End Try
		End Try
	End Sub

	Public Sub Close()
		Dispose ()
	End Sub


	Public Property Order() As ArrayList
		Get
			Return orderArray
		End Get
		Set
			orderArray = value
		End Set
	End Property

	''' <summary>
	''' Builds the ORDER BY text from each attribute's column text. For example,
	''' ProductDescription ascending then CompanyTruckRunNo descending gives " ORDER BY
	''' T2.[ProductDescription],  T7.[CompanyTruckRunNo] DESC". An empty list gives an empty
	''' string, so no ORDER BY is added.
	''' </summary>
	Public Shared Function GetOrderString (ListOrder As ArrayList) As String
		Dim s As String = ""
		Dim separator As String = ""
		If ListOrder.Count > 0 Then
			separator = " ORDER BY "
		End If

		For Each orderItem As OrderAttribute In ListOrder
	
			If orderItem.OrderAttributeAscending Then
				s = s & separator & " " & orderItem.OrderAttributeString
			Else			
				s = s & separator & " " & orderItem.OrderAttributeString & " DESC"
			End If
			separator = ", "
		Next

		GetOrderString = s
	End Function

	Private filterCondition As String
	Public Property Filter () As String
		Get
			Return filterCondition
		End Get

		Set
			filterCondition = value
			' The SQL fragment is recomputed on every set, and Open uses the latest value.
			filterString = QueryHelper.AddFilterString (filterCondition)
		End Set
	End Property

	'=========================================================================
	'  Sort and Order By Attributes
	'=========================================================================
	Private Sub Init_order_Ordersdetails()
		Order = New ArrayList ()
	End Sub

	Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String

		' Indexes the array by the enum's numeric value, so attributeNames must list columns
		' in the same order as Attribute.
		Return attributeNames (attribute)

	End Function

	''' <summary>
	''' Resolves the column text once, at construction, from the shared name table.
	''' </summary>
	Public Class OrderAttribute
		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String

		Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = orderAttributeAscending
			Me.OrderAttributeString = ProductionRetailReportDataReader.attributeNames(Me.OrderAttributeName)
		End Sub

		Public Sub New(ByVal orderAttributeName As Attribute)
			Me.OrderAttributeName = orderAttributeName
			' Ascending is the default when no direction is given.
			Me.OrderAttributeAscending = True
			Me.OrderAttributeString = ProductionRetailReportDataReader.attributeNames(Me.OrderAttributeName)
		End Sub

	End Class

	Public Enum Attribute
		ProductPLUCode
		ProductDescription
		ProductTypeID
		ProductType
		OrderItemType
		ItemQuantity
		OrderItemNote
		ProductLocationDescription
		ProductAreaDescription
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
	''' Holds one column expression per Attribute member, in enum order. It uses the same table
	''' aliases as the SELECT in Open, so the text is valid in its ORDER BY.
	''' </summary>
	Private Shared attributeNames() As String = {"T2.[ProductPLUCode]", "T2.[ProductDescription]", "T2.[ProductTypeID]", "T5.[ProductType]", "T1.[OrderItemType]", "T1.[ItemQuantity]", "T1.[OrderItemNote]", "T3.[ProductLocationDescription]", "T4.[ProductAreaDescription]", "T7.[CompanyTypeID]", "T8.[CompanyTypeDesc]", "T7.[CompanyTruckRunNo]", "T7.[CompanyDeliveryPriority]", "T6.[CompanyID]", "T7.[CompanyName]", "T1.[OrderID]", "T6.[OrderNo]", "T6.[OrderInstructions]"}


#Region "Data store and Connections"

	Private filterString As String
	Private filterStringCond As String
	Private orderString As String
	Private orderArray As ArrayList

	Private m_Disposed As Boolean

	Private dsDefault As DataStore

	Private connDefault As ReadWriteConnection

	Private cmOrdersDetailsSelect3 As ReadWriteCommand


	Private OrdersDetailsSelect3 As IDataReader
#End Region

	''' <summary>
	''' Disposing the data store is the last release step and runs even if closing the reader or
	''' the connection fails.
	''' </summary>
	Protected Sub Cleanup()
		If Not dsDefault Is Nothing Then dsDefault.Dispose ()
	End Sub

	Private Sub Initialize()
		m_Disposed = False
	End Sub

End Class
