Option Explicit On

Imports Deklarit.Data
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections

''' <summary>
''' Runs one SQL query that returns the orders checked out between two dates whose company belongs
''' to a given group, together with company, group and employee columns. Callers may set Filter and
''' Order before calling Open, which builds the WHERE and ORDER BY text from them, creates a new
''' data store and returns a reader that closes its connection when it is closed. Dispose (or Close)
''' then closes that reader and the connection and disposes the store, doing this only once. The
''' Attribute enum values index attributeNames to give the column expressions used for sorting.
''' </summary>
Public Class AccountingExportGroupDataReader
    Implements IDisposable

    ' This DataReader object reads data from the Orders table
    Dim filterCondition As String
    ''' <summary>
    ''' Inserted as-is right after WHERE and before the fixed date and group conditions. It is
    ''' Nothing until Filter is set, and concatenating Nothing adds no text.
    ''' </summary>
    Dim filterString As String
    Dim filterStringCond As String
    ''' <summary>
    ''' Empty when Order has no entries, so the query then has no ORDER BY.
    ''' </summary>
    Dim orderString As String
    Dim orderArray As ArrayList

    Private m_Disposed As Boolean

    Public Sub New()

        Init_order_Orders()
        orderString = GetOrderString(Order)

    End Sub


    Private Sub init_reader()

        ' Releases the reader, connection and store left by an earlier Open that was not closed.
        If dsDefault IsNot Nothing Then Dispose()
        OrdersSelect3 = Nothing
        connDefault = Nothing

        Initialize()

        ' Rebuilt on every Open, so an Order list assigned after construction is used.
        orderString = GetOrderString(Order)

        ' commands for AccountingExportGroupDataReader.Open()
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)

        m_Disposed = False

    End Sub

    Dim dsDefault As DataStore
    Dim connDefault As ReadWriteConnection
    Dim cmOrdersSelect3 As ReadWriteCommand

    ''' <summary>
    ''' This method creates the command objects and executes the reader
    ''' </summary>
    Public Function Open(dteStartCheckoutDate As DateTime, dteEndCheckoutDate As DateTime, lngGroupID As Int32) As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()

        ' The INNER JOIN drops orders without a matching employee. The condition on T3.[GroupID]
        ' also drops orders whose company or group is missing, despite the LEFT JOINs. Both date
        ' bounds are inclusive.
        cmOrdersSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], T1.[OrderNo], T1.[OrderAccountID], T1.[OrderedDate], T1.[OrderCheckoutDate], " & _
        "T3.[CompanyName], T3.[CompanyCode], T3.[CompanyTruckRunNo], T3.[GroupID], T4.[GroupName], " & _
        "T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], " & _
        "T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM ((([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) LEFT JOIN [Group] T4 ON T4.[GroupID] = T3.[GroupID]) WHERE " & filterString & _
        "  (T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate) AND (T3.[GroupID] = @lngGroupID)" & orderString & _
        "  ", False)


        ' Parameters are added only when the command has none. The positional setters below rely
        ' on this add order: 0 is start, 1 is end, 2 is group.
        If cmOrdersSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlParameter("@lngGroupID", SqlDbType.Int))
        End If

        cmOrdersSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersSelect3.SetParameter(2, lngGroupID)

        cmOrdersSelect3.ErrorMask = CType(1, ErrorMask)


        ' CloseConnection makes closing the returned reader also close connDefault.
        OrdersSelect3 = cmOrdersSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        Return OrdersSelect3

    End Function

    Dim OrdersSelect3 As IDataReader


    Public Sub Dispose() Implements IDisposable.Dispose

        ' Repeated calls to Dispose or Close do nothing after the first.
        If m_Disposed Then
            Exit Sub
        End If

        m_Disposed = True

        ' The nested Finally blocks make sure the connection close and Cleanup still run if an
        ' earlier close throws.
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

    Public Property Order As ArrayList
        Get
            Return orderArray
        End Get
        Set(value As ArrayList)
            orderArray = value
        End Set
    End Property

    ''' <summary>
    ''' Each element must be an OrderAttribute. For example, OrderNo ascending then CompanyName
    ''' descending gives " ORDER BY  T1.[OrderNo],  T3.[CompanyName] DESC", and an empty list gives
    ''' "".
    ''' </summary>
    Public Shared Function GetOrderString(ListOrder As ArrayList) As String

        Dim separator As String
        Dim strResult As String
        Dim blnFirst As Boolean

        strResult = ""
        blnFirst = ListOrder.Count > 0
        separator = ""
        If blnFirst Then separator = " ORDER BY "

        For Each objOrder As OrderAttribute In ListOrder
            If objOrder.OrderAttributeAscending Then
                strResult = strResult & separator & " " & objOrder.OrderAttributeString
            Else
                strResult = strResult & separator & " " & objOrder.OrderAttributeString & " DESC"
            End If

            separator = ", "
        Next

        Return strResult

    End Function

    Public Property Filter As String
        Get
            Return filterCondition
        End Get
        Set(value As String)
            filterCondition = value
            ' The SQL fragment is recomputed on every assignment, so it always matches the last
            ' Filter set.
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    Private Sub Init_order_Orders()
        ' A new empty list, so results are unsorted unless the caller adds entries.
        Order = New ArrayList()
    End Sub

    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(attributeName As Attribute, ascending As Boolean)

            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = ascending
            ' The enum's ordinal selects the column expression, so Attribute and attributeNames
            ' must keep the same order.
            Me.OrderAttributeString = attributeNames(CInt(Me.OrderAttributeName))

        End Sub

        Public Sub New(attributeName As Attribute)

            Me.OrderAttributeName = attributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(CInt(Me.OrderAttributeName))

        End Sub
    End Class

    Public Enum Attribute
        OrderID
        OrderNo
        OrderAccountID
        OrderedDate
        OrderCheckoutDate
        CompanyName
        CompanyCode
        CompanyTruckRunNo
        GroupID
        GroupName
        EmployeeFirstName
        EmployeeLastName
        OrderPackaged
        OrderHalfPackaged
        OrderReady
        OrderInactive
        OrderExported
    End Enum

    Public Shared Function GetAttributeName(value As Attribute) As String
        Return attributeNames(CInt(value))
    End Function

    ''' <summary>
    ''' Has 17 entries (upper bound 16), one per Attribute member from OrderID (0) to OrderExported
    ''' (16).
    ''' </summary>
    Private Shared attributeNames() As String = New String(16) {"T1.[OrderID]", "T1.[OrderNo]", "T1.[OrderAccountID]", "T1.[OrderedDate]", "T1.[OrderCheckoutDate]", "T3.[CompanyName]", "T3.[CompanyCode]", "T3.[CompanyTruckRunNo]", "T3.[GroupID]", "T4.[GroupName]", "T2.[EmployeeFirstName]", "T2.[EmployeeLastName]", "T1.[OrderPackaged]", "T1.[OrderHalfPackaged]", "T1.[OrderReady]", "T1.[OrderInactive]", "T1.[OrderExported]"}

    Protected Sub Cleanup()
        ' Releases the data store created in init_reader.
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub

End Class
