Imports System.Data.SqlClient

Partial Public Class AccountingExportDataReader
    Implements IDisposable
    ''' <summary>
    ''' filterCondition keeps the Filter text exactly as it was set. filterString keeps the form
    ''' made from it by QueryHelper.AddFilterString, and only that form reaches the query.
    ''' </summary>
    Dim filterCondition As String
    Dim filterString As String
    Dim filterStringCond As String
    ''' <summary>
    ''' orderString is the ORDER BY clause built from orderArray, and it is empty when the list is
    ''' empty.
    ''' </summary>
    Dim orderString As String
    Dim orderArray As ArrayList


    ''' <summary>
    ''' The order list starts empty, so rows come back in no set order until Order is filled.
    ''' </summary>
    Public Sub New()
        Init_order_Orders()
        orderString = GetOrderString(Me.Order)
    End Sub

    ''' <summary>
    ''' Each Open needs a new DataStore because Dispose calls Cleanup, which disposes the old one,
    ''' so this lets one instance be opened again after Close. orderString is rebuilt here, so
    ''' changes to Order made before Open take effect.
    ''' </summary>
    Private Sub init_reader()
        If dsDefault IsNot Nothing Then Dispose()
        Initialize()
        orderString = GetOrderString(Me.Order)
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    ''' <summary>
    ''' Both ends of the range are inclusive. An end value at midnight leaves out orders later on
    ''' that same day.
    ''' </summary>
    Public Function Open(ByVal dteStartCheckoutDate As Date, ByVal dteEndCheckoutDate As Date) As IDataReader
        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        ' The SELECT lists columns in the same order as attributeNames and the Attribute enum, so
        ' reader ordinals 0 to 14 match Attribute values, with EmployeeID at 15 and CompanyID at
        ' 16. The INNER JOIN leaves out orders that have no matching employee. The LEFT JOIN keeps
        ' orders that have no company and returns null company columns for them. The filterString
        ' text goes in unchanged between WHERE and the date test.
        cmOrdersSelect3 = connDefault.GetCommand("SELECT T1.[OrderID], T1.[OrderAccountID], T1.[OrderNo], T1.[OrderedDate], T1.[OrderCheckoutDate], T3.[CompanyCode], T3.[CompanyName], T3.[CompanyTruckRunNo], T2.[EmployeeFirstName], T2.[EmployeeLastName], T1.[OrderPackaged], T1.[OrderHalfPackaged], T1.[OrderReady], T1.[OrderInactive], T1.[OrderExported], T1.[EmployeeID], T1.[CompanyID] FROM (([Orders] T1 INNER JOIN [Employee] T2 ON T2.[EmployeeID] = T1.[EmployeeID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T1.[CompanyID]) WHERE " & filterString & "  T1.[OrderCheckoutDate] >= @dteStartCheckoutDate and T1.[OrderCheckoutDate] <= @dteEndCheckoutDate" & Me.orderString & "  ", False)
        ' The two parameters are added only when the command has none, so they are never added
        ' twice. They are then filled by position: 0 is the start date and 1 is the end date.
        If cmOrdersSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersSelect3.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        cmOrdersSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersSelect3.ErrorMask = 1
        ' With CloseConnection, closing the reader also closes its connection.
        OrdersSelect3 = cmOrdersSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        Return Me.OrdersSelect3
    End Function


    ''' <summary>
    ''' m_Disposed is set first, so a second call does nothing. The nested Finally blocks still
    ''' close the connection and run Cleanup if closing the reader throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = True
            Try
                If Me.OrdersSelect3 IsNot Nothing Then
                    Me.OrdersSelect3.Close()
                End If
            Finally
                Try
                    If Me.connDefault IsNot Nothing Then
                        Me.connDefault.Close()
                    End If
                Finally
                    If dsDefault IsNot Nothing Then
                        Cleanup()
                    End If
                End Try
            End Try
        End If
    End Sub

    Public Sub Close()
        ' Closes the reader
        Me.Dispose()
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
    ''' Each entry adds its column, with DESC when it is descending. For example, OrderNo ascending
    ''' then OrderedDate descending gives " ORDER BY  T1.[OrderNo],  T1.[OrderedDate] DESC", and an
    ''' empty list gives "".
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim oa As AccountingExportDataReader.OrderAttribute
        GetOrderString = ""
        Dim str_divider As String = ""
        If (ListOrder.Count > 0) Then
            str_divider = " ORDER BY "
        End If

        For Each oa In ListOrder
            If oa.OrderAttributeAscending Then
                GetOrderString = GetOrderString & str_divider & " " & oa.OrderAttributeString
            Else
                GetOrderString = GetOrderString & str_divider & " " & oa.OrderAttributeString & " DESC"
            End If
            str_divider = ", "
        Next
    End Function


    Public Property Filter() As String
        Get
            Return filterCondition
        End Get

        Set(ByVal Value As String)
            filterCondition = Value
            ' The new filter is used from the next Open onward.
            Me.filterString = Deklarit.Data.QueryHelper.AddFilterString(Me.filterCondition)
        End Set
    End Property

    Private Sub Init_order_Orders()
        Me.Order = New ArrayList()
    End Sub

End Class
