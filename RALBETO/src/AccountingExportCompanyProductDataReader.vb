' Produces a forward-only reader over order lines for one product whose orders were checked out
' within a date range, joined with product, species, order and company details. Callers may set
' Filter and add OrderAttribute items to Order before calling Open. Open rebuilds the data store,
' composes the SQL from the current filter and sort strings, binds three parameters and returns
' the live reader. Dispose (or Close) closes the reader, then the connection, then the data store,
' so each Open must be paired with one of them.
Imports Microsoft.VisualBasic
Imports Deklarit.Data
Imports System.Data

Public Class AccountingExportCompanyProductDataReader
	Implements IDisposable


	Public Enum Attribute
		OrderID
		OrderAccountID
		OrderedDate
		OrderNo
		OrderCheckoutDate
		CompanyID
		CompanyCode
		CompanyName
		CompanyTruckRunNo
		SpecieDescription
		ProductID
		ProductPLUCode
		ProductDescription
		OrderItemWeight
		OrderItemQuantity
		ProductWeightBased
	End Enum

	''' <summary>
	''' Indexed by Attribute value, so entries must stay in the same order as the enum (16 of each).
	''' </summary>
	Private Shared attributeNames As String() = New String() {"T1.[OrderID]", "T4.[OrderAccountID]", "T4.[OrderedDate]", "T4.[OrderNo]", "T4.[OrderCheckoutDate]", "T4.[CompanyID]", "T5.[CompanyCode]", "T5.[CompanyName]", "T5.[CompanyTruckRunNo]", "T3.[SpecieDescription]", "T1.[ProductID]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T1.[OrderItemWeight]", "T1.[OrderItemQuantity]", "T2.[ProductWeightBased]"}

	Public Sub New()
		Init_order_Ordersdetails()
		orderString = GetOrderString(Me.Order)
	End Sub

	''' <summary>
	''' Any earlier Open is torn down first, and the sort string is recomputed here, so changes to
	''' Order made after construction take effect on the next Open.
	''' </summary>
	Private Sub init_reader()
		If dsDefault IsNot Nothing Then Dispose()
		Initialize()

		orderString = GetOrderString(Me.Order)

		dsDefault = new DataStore(New SqlServerHandler, Configuration.ConnectionString)

		m_Disposed = false

	End Sub

	''' <summary>
	''' Both date bounds are inclusive. If Filter was never set, filterString is Nothing, which VB
	''' concatenates as an empty string.
	''' </summary>
	Public Function Open(dteStartCheckoutDate as DateTime, dteEndCheckoutDate as DateTime, lngProductID as Int32) As IDataReader

		init_reader()

		connDefault = dsDefault.GetReadWriteConnection()
		cmOrdersDetailsSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], T4.[OrderAccountID], T4.[OrderedDate], T4.[OrderNo], T4.[OrderCheckoutDate], T4.[CompanyID], T5.[CompanyCode], T5.[CompanyName], T5.[CompanyTruckRunNo], T3.[SpecieDescription], T1.[ProductID], T2.[ProductPLUCode], T2.[ProductDescription], T1.[OrderItemWeight], T1.[OrderItemQuantity], T2.[ProductWeightBased], T2.[SpecieCode], T1.[OrderItemWeightBased], T1.[ItemUnitPrice] FROM (((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) LEFT JOIN [Specie] T3 ON T3.[SpecieCode] = T2.[SpecieCode]) INNER JOIN [Orders] T4 ON T4.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T5 ON T5.[CompanyID] = T4.[CompanyID]) WHERE " & filterString & "  (T4.[OrderCheckoutDate] >= @dteStartCheckoutDate and T4.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[ProductID] = @lngProductID)" & orderString & "  ", False)

		' Parameters are added only when the command has none; the indexes 0, 1 and 2 used below
		' rely on this add order.
		If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then

			cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteStartCheckoutDate", System.Data.SqlDbType.DateTime))

			cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteEndCheckoutDate", System.Data.SqlDbType.DateTime))

			cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@lngProductID", System.Data.SqlDbType.Int))

		End If

		cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)

		cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)

		cmOrdersDetailsSelect3.SetParameter(2, lngProductID)

		cmOrdersDetailsSelect3.ErrorMask = ErrorMask.SqlException

		' CloseConnection makes closing the returned reader also close its connection.
		OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)

		Return OrdersDetailsSelect3
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		' The flag is set before any closing, so a second Dispose or Close does nothing.
		If Not m_Disposed Then

			m_Disposed = True

			' Nested Finally blocks make the connection close and the data store cleanup run even
			' if closing the reader throws.
			Try
				If OrdersDetailsSelect3 IsNot Nothing Then OrdersDetailsSelect3.Close()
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


	''' <summary>
	''' Pairs a sortable column with its direction and caches its SQL column text from
	''' attributeNames.
	''' </summary>
	Public Class OrderAttribute
		Public OrderAttributeName as Attribute
		Public OrderAttributeAscending as Boolean

		Public OrderAttributeString as String

		Public Sub New(orderAttributeName as Attribute, orderAttributeAscending as Boolean)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = orderAttributeAscending
			Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
		End Sub

		''' <summary>
		''' Defaults to ascending order.
		''' </summary>
		Public Sub New(orderAttributeName as Attribute)
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = true
			Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
		End Sub

	End Class

	Public Property Order As ArrayList
		Get
			Return orderArray
		End Get
		Set (Value as ArrayList)
			orderArray = Value
		End Set
	End Property


	''' <summary>
	''' For ProductID ascending then OrderedDate descending this yields " ORDER BY  T1.[ProductID],
	''' T4.[OrderedDate] DESC"; an empty list yields "". Items that are not OrderAttribute fail the
	''' loop cast.
	''' </summary>
	Public Shared Function GetOrderString(ListOrder as ArrayList) As String

		Dim strOrderString as String = ""
		Dim separator as String = ""

		If ListOrder.Count > 0 Then separator = " ORDER BY "

		For Each orderItem as OrderAttribute in ListOrder
			If orderItem.OrderAttributeAscending Then
				strOrderString = strOrderString & separator & " " & orderItem.OrderAttributeString
			Else
				strOrderString = strOrderString & separator & " " & orderItem.OrderAttributeString & " DESC"
			End If
			separator = ", "
		Next
		Return(strOrderString)
	End Function

	Public Property Filter As String
		Get
			Return filterCondition
		End Get
		Set (Value as String)
			filterCondition = Value
			filterString = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property

	Private filterCondition as String
	Private filterString as String
	Private filterStringCond as String
	Private orderString as String
	Private orderArray As ArrayList
	Private m_Disposed As Boolean
	Private dsDefault as DataStore
	Private connDefault as ReadWriteConnection
	Private cmOrdersDetailsSelect3 as ReadWriteCommand
	Private OrdersDetailsSelect3 as IDataReader

	Private Sub Init_order_Ordersdetails()
		Me.Order = New ArrayList
	End Sub

	Public Shared Function GetAttributeName(attribute as Attribute) As String
		Return(attributeNames(attribute))
	End Function

	Protected Sub Cleanup()
		If dsDefault IsNot Nothing Then dsDefault.Dispose()
	End Sub

	Private Sub Initialize()
		m_Disposed = false
	End Sub

End Class
