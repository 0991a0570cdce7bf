' Reads orders whose checkout date falls in a given range, joined to the employee on each order
' and, where one exists, the company, and hands the caller an open data reader. Callers may set
' Filter and Order before calling Open. Each Open releases any earlier reader, connection and data
' store, rebuilds the ORDER BY text from Order and runs a fresh command. Dispose or Close releases
' all three together, and the shared column table lets OrderAttribute and GetAttributeName turn
' Attribute values into column references.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Deklarit.Data

Public Class OrdersZeroValueDataReader
    Implements IDisposable
    Private filterCondition as string
    Private filterString as string
    Private filterStringCond as string
    Private orderString as string
    Private orderArray as ArrayList
    Private m_Disposed As Boolean
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmOrdersSelect3 As ReadWriteCommand
    Private OrdersSelect3 As IDataReader

    Public Sub New()
        Init_order_Orders()
        ' Order has just been set to an empty list, so orderString starts as an empty string.
        orderString = GetOrderString(Order)
    End Sub

    Private Sub init_reader()
        ' An earlier Open leaves its reader, connection and data store in place, so they are
        ' released before new ones are made.
        If dsDefault IsNot Nothing Then Dispose()
        Initialize()
        ' This is recomputed on every Open, so changes made to Order after construction take
        ' effect in the next query.
        orderString = GetOrderString(Order)
        dsDefault = New DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    Public Function Open(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date) As IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        ' filterString sits directly before the date conditions. It stays Nothing until Filter is
        ' set, and VB concatenation treats Nothing as an empty string. orderString follows the
        ' date conditions.
        cmOrdersSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderNo], T1.[OrderCheckoutDate], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[CompanyID], T3.[CompanyName], T3.[CompanyTel], T1.[EmployeeID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & "  T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & orderString & "  ", False)
        ' Parameters are added only when the command has none. Values are then set by position, so
        ' index 0 must stay the start date and index 1 the end date.
        If cmOrdersSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        cmOrdersSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersSelect3.ErrorMask = ErrorMask.AllExceptNoDataFound
        ' CloseConnection ties the connection to the returned reader, so closing that reader also
        ' closes the connection.
        OrdersSelect3 = cmOrdersSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Open = OrdersSelect3
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        'Release method can only be called once
        If m_Disposed Then Return
        m_Disposed = True
        ' The nested Finally blocks make sure the connection is closed and Cleanup runs even if
        ' closing the reader throws.
        Try
            If OrdersSelect3 IsNot Nothing Then OrdersSelect3.Close()
        Finally
            Try
                If connDefault IsNot Nothing Then connDefault.Close()
            Finally
                Cleanup()
            End Try
        End Try
    End Sub

    Public Sub Close()
        Dispose()
    End Sub

    Public Property Order() As ArrayList
    Get
        Return orderArray
    End Get
    Set (Value as ArrayList)
        orderArray = Value
    End Set
    End Property

    Public Shared  Function GetOrderString(ListOrder as ArrayList) as String
    Dim orderAttr as OrderAttribute
    Dim Result as String = ""
    Dim Prefix as string = ""

        ' For example, OrderNo ascending followed by OrderedDate descending gives " ORDER BY
        ' T1.[OrderNo],  T1.[OrderedDate] DESC". An empty list gives an empty string, and a list
        ' that is Nothing throws on Count.
        If ListOrder.Count > 0 Then Prefix = " ORDER BY "

        For Each orderAttr In ListOrder
            If orderAttr.OrderAttributeAscending Then
                Result = Result & Prefix & " " & orderAttr.OrderAttributeString
            Else
                Result = Result & Prefix & " " & orderAttr.OrderAttributeString & " DESC"
            End If
            Prefix = ", "
        Next
        GetOrderString = Result
    End Function

    ''' <summary>
    ''' Setting the filter also derives filterString through QueryHelper. The new filter is used
    ''' only at the next Open.
    ''' </summary>
    Public Property Filter as String
        Get
            Return filterCondition
        End Get
        Set(value as String)
            filterCondition = value
            filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    ''' <summary>
    ''' The array is indexed by the integer value of Attribute, so its order must match the enum.
    ''' The selected T1.[EmployeeID] column has no entry here, so it cannot be sorted on.
    ''' </summary>
    Private Shared attributeNames() as String = New String () _
        {"T1.[OrderID]", _
        "T1.[OrderAccountID]", _
        "T1.[OrderedDate]", _
        "T1.[OrderNo]", _
        "T1.[OrderCheckoutDate]", _
        "T2.[EmployeeFirstName]", _
        "T2.[EmployeeLastName]", _
        "T1.[CompanyID]", _
        "T3.[CompanyName]", _
        "T3.[CompanyTel]"}

	private Sub Init_order_Orders()
		Order = New ArrayList()
	End Sub

    Public Shared Function GetAttributeName(ByVal attribute As Attribute) as String
        ' An Attribute value outside 0 to 9 raises an index-out-of-range error here.
        GetAttributeName = attributeNames(CType(attribute, Integer))
    End Function

    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub

    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            ' The column text is resolved once at construction, so GetOrderString reads it without
            ' any lookup.
            Me.OrderAttributeString = attributeNames(CType(Me.OrderAttributeName, Integer))
        End Sub

        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(CType(Me.OrderAttributeName, Integer))
        End Sub
    End Class

    Public Enum Attribute As Integer
        OrderID = 0
        OrderAccountID = 1
        OrderedDate = 2
        OrderNo = 3
        OrderCheckoutDate = 4
        EmployeeFirstName = 5
        EmployeeLastName = 6
        CompanyID = 7
        CompanyName = 8
        CompanyTel = 9
    End Enum
End Class
