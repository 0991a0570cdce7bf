' Builds and runs a SQL query that reads products joined with their type, packaging and optional
' lookup tables, and returns the rows as a data reader. Set the Filter and Order properties before
' calling Open, because Open turns them into the WHERE and ORDER BY text. Each call to Open first
' disposes any earlier reader, connection and data store, then creates a new store. Dispose, or
' Close, releases the reader, then the connection, then the store.
Imports Deklarit.Data

Public Class ProductDataDataReader
	Implements IDisposable

	''' <summary>
	''' Starts with an empty Order list, so the order string is empty until items are added.
	''' </summary>
	Public Sub New()
		Init_order_Product
		orderString = GetOrderString(Order)
	End Sub
	Private filterCondition As String
	Private filterString As String
	Private filterStringCond As String
	Private orderString As String
	Private orderArray As ArrayList
	Private m_Disposed As Boolean
	Private Sub init_reader()
		' Reopening an instance releases the previous reader, connection and store first.
		If dsDefault IsNot Nothing Then Dispose

		' Dispose has just set m_Disposed to True, so it is reset here. Otherwise the resources
		' opened next could never be released.
		Initialize()
		' Recomputed on each Open, so changes made to Order after construction are used.
		orderString = GetOrderString(Order)
		dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
		m_Disposed = False
	End Sub
	Public Function Open() As IDataReader
		init_reader()
		connDefault = dsDefault.GetReadWriteConnection
		' If Filter was never set, filterString is Nothing, and VB concatenation treats Nothing as
		' an empty string.
		cmProductSelect3 = connDefault.GetCommand("SELECT T1.[ProductID], T1.[ProductPLUCode], T1.[ProductEANBarcode]," &
				" T1.[ProductAccountingCode], T1.[ProductDescription], T4.[CompanyTypeDesc], T2.[ProductType], T1.[ProductTypeOrder], T3.[ProductPackaging], T5.[ProductLocationDescription]," &
				" T6.[ProductAreaDescription], T8.[ProductGroupDescription], T7.[SpecieDescription], T1.[ProductCustomText1], T1.[ProductCustomText2], T1.[ProductCustomText3]," &
				" T1.[ProductCustomText4], T1.[ProductCustomText5], T1.[ProductPrice], T1.[ProductTax], T1.[ProductWeightBased], T1.[ProductWeight]," &
				" T1.[ProductInactive], T1.[ProductTypeID], T1.[ProductPackagingID], T1.[CompanyTypeID], T1.[ProductLocationID]," &
				" T1.[ProductAreaID], T1.[SpecieCode], T1.[ProductGroupID] FROM ((((((([Product] T1 INNER JOIN [ProductType] T2 ON T2.[ProductTypeID] = T1.[ProductTypeID]) INNER JOIN [ProductPackaging] T3 ON T3.[ProductPackagingID] = T1.[ProductPackagingID]) LEFT JOIN [CompanyType] T4 ON T4.[CompanyTypeID] = T1.[CompanyTypeID]) LEFT JOIN [ProductLocation] T5 ON T5.[ProductLocationID] = T1.[ProductLocationID]) LEFT JOIN [ProductArea] T6 ON T6.[ProductAreaID] = T1.[ProductAreaID]) LEFT JOIN [Specie] T7 ON T7.[SpecieCode] = T1.[SpecieCode]) LEFT JOIN [ProductGroup] T8 ON T8.[ProductGroupID] = T1.[ProductGroupID])" & filterString & "  " & orderString & "  ", False)
		cmProductSelect3.ErrorMask = Deklarit.Data.ErrorMask.DefaultMask
		' Because of CloseConnection, closing the returned reader also closes its connection.
		ProductSelect3 = cmProductSelect3.ExecuteReader(CommandBehavior.CloseConnection)
		Return ProductSelect3
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		' Multiple calls okay
		If Not m_Disposed Then
			' The flag is set before any release is attempted, so later calls do nothing even if a
			' close throws.
			m_Disposed = True
			' The nested Try/Finally blocks make sure the connection is closed and the store
			' disposed even when an earlier close throws.
			Try
				If ProductSelect3 IsNot Nothing Then ProductSelect3.Close
			Finally
				Try
					If connDefault IsNot Nothing Then connDefault.Close
				Finally
					Cleanup
				End Try
			End Try
		End If
	End Sub

	Public Sub Close
		Dispose()
	End Sub

	' Querying Interface:
	Private dsDefault As DataStore
	Private connDefault As ReadWriteConnection
	Private cmProductSelect3 As ReadWriteCommand
	Private ProductSelect3 As IDataReader

	Public Enum Attribute
		ProductPLUCode
		ProductEANBarcode
		ProductAccountingCode
		ProductDescription
		CompanyTypeDesc
		ProductType
		ProductTypeOrder
		ProductPackaging
		ProductLocationDescription
		ProductAreaDescription
		ProductGroupDescription
		SpecieDescription
		ProductCustomText1
		ProductCustomText2
		ProductCustomText3
		ProductCustomText4
		ProductCustomText5
		ProductPrice
		ProductTax
		ProductWeightBased
		ProductWeight
		ProductInactive
	End Enum
	' Order definition (order of resulting dataset row):
	#Region "OrderDefinition"
	Public Class OrderAttribute
    
		Public Sub New(ByVal attributeName As Attribute, ByVal attributeAscending As Boolean)
			Me.OrderAttributeName = attributeName
			Me.OrderAttributeAscending = attributeAscending
			Me.OrderAttributeString = attributeNames(OrderAttributeName)
		End Sub
	
		Public Sub New(ByVal attributeName As Attribute)
			Me.OrderAttributeName = attributeName
			Me.OrderAttributeAscending = True
			Me.OrderAttributeString = attributeNames(OrderAttributeName)
		End Sub
		Public OrderAttributeName As Attribute
		Public OrderAttributeAscending As Boolean
		Public OrderAttributeString As String
	End Class
	''' <summary>
	''' With PLUCode ascending and then Price descending, the result is " ORDER BY
	''' T1.[ProductPLUCode],  T1.[ProductPrice] DESC". An empty list gives "".
	''' </summary>
	Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
		Dim orderItem As OrderAttribute
		Dim orderText As String = ""
		Dim strColSep As String = ""
		If ListOrder.Count > 0 Then
			strColSep = " ORDER BY "
		End If
		For Each orderItem In ListOrder
			If orderItem.OrderAttributeAscending Then
				orderText = orderText & strColSep & " " & orderItem.OrderAttributeString
			Else
				orderText = orderText & strColSep & " " & orderItem.OrderAttributeString & " DESC"
			End If
			' Every item after the first is joined with a comma instead of the ORDER BY keyword.
			strColSep = ", "
		Next
		Return orderText
	End Function
	' Property Filter
	Property Filter() As String
		Get
			Return filterCondition
		End Get
		Set(ByVal value As String)
			' The raw condition is kept for the getter, and the derived clause text is computed
			' once here.
			filterCondition = value
			filterString = QueryHelper.GetFilterString(filterCondition)
			filterStringCond = QueryHelper.AddFilterString(filterCondition)
		End Set
	End Property
	Private Sub Init_order_Product()
		Order = New ArrayList()
	End Sub
	' Property Order
	Property Order() As ArrayList
		Get
			Return orderArray
		End Get
		Set(ByVal value As ArrayList)
			orderArray = value
		End Set
	End Property
	' Attribute name array
	Private Shared attributeNames As String() = { "T1.[ProductPLUCode]", "T1.[ProductEANBarcode]", "T1.[ProductAccountingCode]", "T1.[ProductDescription]", "T4.[CompanyTypeDesc]", "T2.[ProductType]", "T1.[ProductTypeOrder]", "T3.[ProductPackaging]", "T5.[ProductLocationDescription]", "T6.[ProductAreaDescription]", "T8.[ProductGroupDescription]", "T7.[SpecieDescription]", "T1.[ProductCustomText1]", "T1.[ProductCustomText2]", "T1.[ProductCustomText3]", "T1.[ProductCustomText4]", "T1.[ProductCustomText5]", "T1.[ProductPrice]", "T1.[ProductTax]", "T1.[ProductWeightBased]", "T1.[ProductWeight]", "T1.[ProductInactive]"}
	''' <summary>
	''' An integer cast to Attribute that lies outside the array throws an IndexOutOfRangeException.
	''' </summary>
	Public Shared Function GetAttributeName(ByVal attributeValue As Attribute) As String
		Return attributeNames(attributeValue)
	End Function
	#End Region
	Protected Sub Cleanup
		' The connection has already been closed by Dispose before the store is released here.
		If dsDefault IsNot Nothing Then dsDefault.Dispose
	End Sub
	Private Sub Initialize
		m_Disposed = False
	End Sub
End Class
