Option Explicit On 

Imports System.Data.SqlClient
Imports Deklarit.Data

''' <summary>
''' Reads order detail lines whose item quantity and item weight are both zero and whose order
''' checkout date falls in a given range, joining each line with its product, order, employee and,
''' where present, company. Callers set Filter and Order before Open. Open rebuilds the sort clause
''' from Order, creates a data store and connection, runs the query and returns the live reader. The
''' reader, connection and data store stay in fields until Dispose or Close releases them. The
''' Attribute enum indexes attributeNames to name the sort columns.
''' </summary>
Public Class OrderZeroProductsDataReader
	Implements IDisposable

	Private filterCondition As String
	''' <summary>
	''' Fragment derived from filterCondition by QueryHelper and placed directly after WHERE, before
	''' the date condition. If Filter is never set it stays Nothing, which VB string concatenation
	''' treats as an empty string.
	''' </summary>
	Private filterString As String
	Private filterStringCond As String
	Private orderString As String
	Private orderArray As ArrayList
	Private m_Disposed As Boolean

	''' <summary>
	''' Column names in the same order as the Attribute enum, because OrderAttribute and
	''' GetAttributeName index this array by enum value; an enum member without a matching entry
	''' here would misalign the names or run past the array.
	''' </summary>
	Private Shared attributeNames() As String = New String(){ _
		"T1.[OrderID]", _
		"T3.[OrderAccountID]", _
		"T3.[OrderNo]", _
		"T3.[OrderedDate]", _
		"T3.[OrderCheckoutDate]", _
		"T4.[EmployeeFirstName]", _
		"T4.[EmployeeLastName]", _
		"T3.[CompanyID]", _
		"T5.[CompanyName]", _
		"T5.[CompanyTel]", _
		"T1.[ProductID]", _
		"T2.[ProductPLUCode]", _
		"T2.[ProductDescription]", _
		"T1.[ItemQuantity]", _
		"T1.[OrderItemType]", _
		"T1.[OrderItemNote]", _
		"T1.[OrderItemWeight]", _
		"T1.[OrderItemQuantity]"}

	Public Sub New()
		init_order_Ordersdetails()
		' The list was just created empty, so this yields an empty string; Open recomputes it
		' anyway.
		orderString = GetOrderString(Order)
	End Sub

	'*******************************************************************************
	' Private members
	'*******************************************************************************
	Private Sub init_reader()
		Me.Dispose()
		Initialize()
		' Rebuilt on every Open so that sort attributes added to Order after construction take
		' effect.
		orderString = GetOrderString(Order)
		' A new data store is made on each Open; Cleanup disposes it.
		dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
		m_Disposed = False
	End Sub

	'*******************************************************************************
	' Open()
	'*******************************************************************************
	Public Function Open(ByVal dteStartCheckoutDate As DateTime, ByVal dteEndCheckoutDate As DateTime) As IDataReader
		init_reader()

		connDefault = dsDefault.GetReadWriteConnection()
		' Both checkout-date bounds are inclusive. The LEFT JOIN keeps orders without a company,
		' with null company columns, while the inner joins drop lines lacking a product, order or
		' employee row. T3.EmployeeID is returned as an extra last column, index 18, with no
		' Attribute member.
		cmOrdersDetailsSelect3 = connDefault.GetCommand("SELECT " & _
			"T1.[OrderID], " & _
			"T3.[OrderAccountID], " & _
			"T3.[OrderNo], " & _
			"T3.[OrderedDate], " & _
			"T3.[OrderCheckoutDate], " & _
			"T4.[EmployeeFirstName], " & _
			"T4.[EmployeeLastName], " & _
			"T3.[CompanyID], " & _
			"T5.[CompanyName], " & _
			"T5.[CompanyTel], " & _
			"T1.[ProductID], " & _
			"T2.[ProductPLUCode], " & _
			"T2.[ProductDescription], " & _
			"T1.[ItemQuantity], " & _
			"T1.[OrderItemType], " & _
			"T1.[OrderItemNote], " & _
			"T1.[OrderItemWeight], " & _
			"T1.[OrderItemQuantity], " & _
			"T3.[EmployeeID] " & _
			"FROM (((([OrdersDetails] T1 " & _
			"INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " & _
			"INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) " & _
			"INNER JOIN [Employee] T4 ON T4.[EmployeeID] = T3.[EmployeeID]) " & _
			"LEFT JOIN [Company] T5 ON T5.[CompanyID] = T3.[CompanyID]) " & _
			"WHERE " & filterString & _
			"  (T3.[OrderCheckoutDate] >= @dteStartCheckoutDate and T3.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T1.[OrderItemQuantity] = 0) AND (T1.[OrderItemWeight] = 0)" & _
			orderString & _
			"  ", _
			False)
		' Parameters are added only when the command has none, and values are then set by
		' position, so index 0 is the start date and index 1 the end date.
		If (cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0) Then
			cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
			cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
		End If
		cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
		cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
		cmOrdersDetailsSelect3.ErrorMask = Deklarit.Data.ErrorMask.LogDetailedError

		' CloseConnection makes closing the reader also close the connection; the reader is kept
		' in a field so Dispose can close it.
		OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
		Return OrdersDetailsSelect3
	End Function

	'*******************************************************************************
	' Close()
	'*******************************************************************************
	' originaly from IDisposable
	Public Sub Dispose() Implements IDisposable.Dispose
		' The flag makes repeated Dispose or Close calls do nothing until init_reader clears it
		' again.
		If Not m_Disposed Then
			m_Disposed = True

			' The nested Finally blocks make the connection close and the data store disposal run
			' even if an earlier close throws.
			Try
				If Not OrdersDetailsSelect3 Is Nothing Then
					OrdersDetailsSelect3.Close()
					OrdersDetailsSelect3 = Nothing
				End If
			Finally
				Try
					If Not connDefault Is Nothing Then
						connDefault.Close()
						connDefault = Nothing
					End If
				Finally
					Cleanup()
				End Try
			End Try
		End If
	End Sub

	'*******************************************************************************
	' public Close()
	'*******************************************************************************
	Public Sub Close()
		Me.Dispose()
	End Sub

	'*******************************************************************************
	' Property Order
	'*******************************************************************************
	Public Property Order() As System.Collections.ArrayList
		Get
			Return orderArray
		End Get

		Set(Value As System.Collections.ArrayList)
			orderArray = Value
		End Set
	End Property

	''' <summary>
	''' Example: OrderNo ascending then CompanyName descending gives " ORDER BY  T3.[OrderNo],
	''' T5.[CompanyName] DESC". The first item takes the ORDER BY prefix and each later one a comma;
	''' an empty list returns an empty string.
	''' </summary>
	Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
		Dim strOrder As String = ""
		Dim strOrderElem As String = ""
		If ListOrder.Count > 0 Then
			strOrderElem = " ORDER BY "
		End If
		For Each orderItem As OrderAttribute In ListOrder
			If orderItem.OrderAttributeAscending Then
				strOrder = strOrder & strOrderElem & " " & orderItem.OrderAttributeString
			Else
				strOrder = strOrder & strOrderElem & " " & orderItem.OrderAttributeString & " DESC"
			End If
			strOrderElem = ", "
		Next
		Return strOrder
	End Function

	'*******************************************************************************
	' Property Filter
	'*******************************************************************************
	Public Property Filter() As String
		Get
			Return filterCondition
		End Get

		Set(ByVal Value As String)
			filterCondition = Value
			' The raw text is kept for the getter, while the derived fragment is what Open puts
			' into the query.
			filterString = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property

	'*******************************************************************************
	' Init order list
	'*******************************************************************************
	Private Sub init_order_Ordersdetails()
		Order = New ArrayList()
	End Sub


	'*******************************************************************************
	' To sort the data
	'*******************************************************************************
	Public Class OrderAttribute
		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String

		Public Sub New(ByVal attributeName As Attribute, ByVal ascending As Boolean)
			Me.OrderAttributeName = attributeName
			Me.OrderAttributeAscending = ascending
			' The column name is looked up once, at construction, from attributeNames by the enum
			' value.
			OrderAttributeString = attributeNames(Me.OrderAttributeName)
		End Sub

		Public Sub New(ByVal attributeName As Attribute)
			Me.OrderAttributeName = attributeName
			Me.OrderAttributeAscending = True
			OrderAttributeString = attributeNames(Me.OrderAttributeName)
		End Sub

	End Class

	'*******************************************************************************
	' To identify the attributes
	'*******************************************************************************
	Public Enum Attribute
		OrderID
		OrderAccountID
		OrderNo
		OrderedDate
		OrderCheckoutDate
		EmployeeFirstName
		EmployeeLastName
		CompanyID
		CompanyName
		CompanyTel
		ProductID
		ProductPLUCode
		ProductDescription
		ItemQuantity
		OrderItemType
		OrderItemNote
		OrderItemWeight
		OrderItemQuantity
	End Enum

	Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
		Return attributeNames(attributeValue)
	End Function

	Private dsDefault As DataStore
	Private connDefault As ReadWriteConnection
	Private cmOrdersDetailsSelect3 As ReadWriteCommand
	Private OrdersDetailsSelect3 As IDataReader

	''' <summary>
	''' Dispose calls this last, after closing the reader and the connection.
	''' </summary>
	Protected Sub Cleanup()
		If Not dsDefault Is Nothing Then
			dsDefault.Dispose()
			dsDefault = Nothing
		End If
	End Sub

	'*Deklarit
	Private Sub Initialize()
		' Clearing the flag lets an instance that is opened again after Dispose be disposed again.
		m_Disposed = False
	End Sub

End Class
