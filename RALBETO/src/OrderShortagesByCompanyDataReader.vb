Option Strict Off
Option Explicit On

Imports System.Data
Imports Deklarit.Data

''' <summary>
''' Runs a SQL Server query that joins order lines to their product, order and company rows and
''' hands the caller a live IDataReader over the matching lines. Callers set Filter and Order first,
''' then call Open with the checkout date range, read the returned reader, and end with Dispose or
''' Close. Open rebuilds the sort text from Order, creates a new DataStore and connection, and runs
''' the command. The Attribute enum, the attributeNames table and the SELECT column list share one
''' order, so an Attribute value is also the column ordinal in the returned reader.
''' </summary>
Public Class OrderShortagesByCompanyDataReader
Implements IDisposable
	
	'/ <member name="FLD">The filter applied to this query. For internal use </member>
	Private filterCondition As String
	
	'/ <member name="FLD">The formatted filter applied to this query. For internal use </member>
	Private filterString, filterStringCond As String
	
	'/ <member name="FLD">The formatted order by applied to this query. For internal use </member>
	Private orderString As String
	
	'/ <member name="FLD">The order by arraylist of items being OrderAttribute describing the order applied to this query. For internal use </member>
	Private orderArray As ArrayList
	
	'/ <member name="FLD">Flag that indicates if the object is already disposed </member>
	Private m_Disposed As Boolean
	
	'/ <member name="FLD">The datastore restituting this object</member>
	Private dsDefault As DataStore
	
	'/ <member name="FLD">The connection underlying the query</member>
	Private connDefault As ReadWriteConnection
	
    Public Sub New()
		MyBase.New()
        Init_order_Ordersdetails()

        ' Order starts as an empty list, so orderString starts as an empty string and rows come
        ' back unsorted unless a caller fills Order.
        orderString = GetOrderString(Order)
    End Sub

    Private Sub init_reader()
        Dispose()
        Initialize()

        ' The sort text is rebuilt here because Order may have been changed after construction;
        ' the value built in the constructor is not used by Open.
        orderString = GetOrderString(Order)

        ' A new DataStore is made on every Open; Cleanup disposes it.
        dsDefault = New DataStore(New SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    '/ <member name="FLD">The datareader providing access to the raw data</member>
    Private cmOrdersDetailsSelect3 As ReadWriteCommand
    Private OrdersDetailsSelect3 As IDataReader
	
	'/ <member name="FUNC">Factory method that creates a ReadWriteConnection object if none is available, and opens the datareader providing access to the raw data.</member>
	'/ <returns> The opened datareader providing access to the raw data.</returns>
	Public Function Open(ByVal dteStartDate As Date, ByVal dteEndDate As Date) As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        ' The Filter text goes in verbatim right after WHERE, with no AND added here. The date
        ' range includes both ends, and since the values are DateTime, an end value at midnight
        ' leaves out checkouts later that day. A line with ItemQuantity 10 and OrderItemQuantity 7
        ' is returned; equal quantities are not. The Company join is LEFT, so orders with no
        ' matching company still appear with null company columns.
        cmOrdersDetailsSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], T3.[CompanyID], " & _
        "T4.[CompanyName], T4.[CompanyTruckRunNo], " & _
        "T3.[OrderedDate], T3.[OrderCheckoutDate], " & _
        "T3.[OrderNo], T4.[CompanyTel], " & _
        "T1.[ProductID], T2.[ProductPLUCode], " & _
        "T2.[ProductDescription], T2.[ProductWeightBased], " & _
        "T1.[ItemQuantity], T1.[OrderItemQuantity], " & _
        "T1.[OrderItemWeight], T1.[OrderItemType] FROM " & _
        "((([OrdersDetails] T1 " & _
        "INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " & _
        "INNER JOIN [Orders] T3 ON T3.[OrderID] = T1.[OrderID]) " & _
        "LEFT JOIN [Company] T4 ON T4.[CompanyID] = T3.[CompanyID]) " & _
        "WHERE " & _
        filterString & "  (T3.[OrderCheckoutDate] >= @dteStartDate and " & _
        "T3.[OrderCheckoutDate] <= @dteEndDate) AND (T1.[ItemQuantity] > T1.[OrderItemQuantity])" & _
        orderString & "  ", False)

        ' Parameters are added only when the command has none, so a command that already has them
        ' gets no duplicates. Positions 0 and 1 below depend on this add order.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteStartDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dteEndDate", SqlDbType.DateTime))
        End If

        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndDate)

        cmOrdersDetailsSelect3.ErrorMask = ErrorMask.Ignore_SqlRecompiled

        ' CloseConnection means closing the returned reader also closes its connection.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        Return OrdersDetailsSelect3

    End Function
	
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag is set before any cleanup, so a second call does nothing. Open clears it again,
        ' which lets the instance be opened once more.
        If Not m_Disposed Then
            m_Disposed = True

            Try
                If OrdersDetailsSelect3 IsNot Nothing Then
                    OrdersDetailsSelect3.Close()
                End If
            Finally
                ' The nested Finally blocks make sure the connection close and Cleanup still run
                ' if closing the reader throws.
                Try
                    If connDefault IsNot Nothing Then
                        connDefault.Close()
                    End If
                Finally
                    Cleanup()
                End Try
            End Try

        End If
    End Sub
    Public Sub Close()
        Dispose()
    End Sub

    '/ <member name=PROP>Returns the set of attributes used to order longer selects</member>
    Public Property Order() As ArrayList
        Get
            Order = orderArray
        End Get
        Set(ByVal Value As ArrayList)
            ' Only stores the list. The ORDER BY text is built from it at the next Open, so Order
            ' must not be Nothing by then, because GetOrderString reads its Count.
            orderArray = Value
        End Set
    End Property

    '/ <member name="FUNC">Returns the string version of the order for given OrderAttributeList and a specified language.</member>
    Public Overloads Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim strOrder As String = ""
        Dim strComma As String = ""

        ' An empty list returns an empty string, so the query gets no ORDER BY clause.
        If ListOrder.Count > 0 Then
            strComma = " ORDER BY "
        End If

        ' Each item must be an OrderAttribute, or CType throws. For example, CompanyName ascending
        ' followed by OrderNo descending gives " ORDER BY  T4.[CompanyName],  T3.[OrderNo] DESC".
        For Each OrderAttribute As Object In ListOrder
            If (CType(OrderAttribute, OrderAttribute)).OrderAttributeAscending Then
                strOrder = strOrder & strComma & " " & CType(OrderAttribute, OrderAttribute).OrderAttributeString
            Else
                strOrder = strOrder & strComma & " " & CType(OrderAttribute, OrderAttribute).OrderAttributeString & " " & "DESC"
            End If

            ' Every item after the first is joined with a comma instead of the ORDER BY keyword.
            strComma = ", "
        Next

        Return strOrder
    End Function

    Public Property Filter() As String
        Get
            Filter = filterCondition
        End Get

        Set(ByVal Value As String)

            filterCondition = Value
            ' The getter returns the raw condition, while Open uses this formatted form.
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    '/ <member name="FUNC">Initialize all tables for their default order, by setting the private variable orderArray .</member>
    Private Sub Init_order_Ordersdetails()
        Order = New ArrayList
    End Sub


    '/ <member name="FUNC">Returns string name of specified language of specified attribute.</member>
    '/ <returns> private name of attributes.</returns>
    Public Overloads Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        ' The enum value is used as an index into attributeNames, so a value outside the enum's
        ' range throws.
        Return attributeNames(attribute)
    End Function

    '/ <member name="FLD">Internal variable holding string names of Attributes in order of the Attribute enum. Used by GetAttributeName method</member>
    Private Shared attributeNames() As String = New String() {"T1.[OrderID]", "T3.[CompanyID]", "T4.[CompanyName]", "T4.[CompanyTruckRunNo]", "T3.[OrderedDate]", "T3.[OrderCheckoutDate]", "T3.[OrderNo]", "T4.[CompanyTel]", "T1.[ProductID]", "T2.[ProductPLUCode]", "T2.[ProductDescription]", "T2.[ProductWeightBased]", "T1.[ItemQuantity]", "T1.[OrderItemQuantity]", "T1.[OrderItemWeight]", "T1.[OrderItemType]"}
	
	'/ <member name="FUNC">Cleanup method to close DataStore in case the datareader was not opened. Automatically called by Dispose.</member>
	Protected Sub Cleanup()
		' Make sure all the owned DataStores are closed
		If dsDefault IsNot Nothing Then
			' dsDefault is Nothing until the first Open, so Dispose before Open only skips this
			' step.
			dsDefault.Dispose()
		End If
	End Sub
	
	Private Sub Initialize()
		
		m_Disposed = False
		
	End Sub
	
	'/ <member name="CLS">Utility class used to construct sort order.</member>
	Public Class OrderAttribute
		Public OrderAttributeName As Attribute
		
		Public OrderAttributeAscending As Boolean
		
		''' <summary>
		''' Holds the column text looked up once in the constructor. GetOrderString uses it as is
		''' and ignores OrderAttributeName.
		''' </summary>
		Public OrderAttributeString As String
		
		'/ <member name="FUNC">Constructor.</member>
		Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
			MyBase.New()
			Me.OrderAttributeName = orderAttributeName
			Me.OrderAttributeAscending = orderAttributeAscending
			OrderAttributeString = OrderShortagesByCompanyDataReader.attributeNames(Me.OrderAttributeName)
		End Sub
		
		'/ <member name="FUNC">Constructor (defaults to ascending order).</member>
		Public Sub New(ByVal orderAttributeName As Attribute)
			MyBase.New()
			Me.OrderAttributeName = orderAttributeName
			OrderAttributeAscending = True
			OrderAttributeString = OrderShortagesByCompanyDataReader.attributeNames(Me.OrderAttributeName)
		End Sub
	End Class
	
	
	'/ <member name="ENUM">Enum for attributes of OrderShortagesByCompanyDataReader.</member>
	Public Enum Attribute
		''' <summary>
		''' The order of these members must match attributeNames and the SELECT column list. For
		''' example, ItemQuantity is 12, which is both its table index and its reader ordinal.
		''' </summary>
		OrderID
		CompanyID
		CompanyName
		CompanyTruckRunNo
		OrderedDate
		OrderCheckoutDate
		OrderNo
		CompanyTel
		ProductID
		ProductPLUCode
		ProductDescription
		ProductWeightBased
		ItemQuantity
		OrderItemQuantity
		OrderItemWeight
		OrderItemType
	End Enum
End Class
