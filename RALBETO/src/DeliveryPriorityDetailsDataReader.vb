''' <summary>
''' Opens a forward-only reader over active companies, joined to their type, state and suburb, with
''' a caller-supplied filter and sort order. Callers set Filter and Order first, with Order holding
''' OrderAttribute entries built from the Attribute enum, and then call Open. Each Open drops any
''' earlier reader, connection and data store and builds a new query. Close or Dispose releases the
''' reader, then the connection, then the store.
''' </summary>
Public Class DeliveryPriorityDetailsDataReader
Implements IDisposable 

    Dim dsDefault As Deklarit.Data.DataStore
    Dim connDefault As Deklarit.Data.ReadWriteConnection
    Dim cmCompanySelect3 As Deklarit.Data.ReadWriteCommand
    Dim CompanySelect3 As System.Data.IDataReader
    Dim filterCondition As String
    Dim filterString As String
    Dim filterStringCond As String
    Dim orderString As String
    Dim orderArray As System.Collections.ArrayList
    Dim m_Disposed As Boolean


    ''' <summary>
    ''' Each value is used as an index into attributeNames and also matches the column's position in
    ''' the SELECT list, so reader ordinals 0 to 13 equal these values. New members must keep all
    ''' three in the same order.
    ''' </summary>
    Public Enum Attribute
        CompanyID
        CompanyCode
        CompanyName
        CompanyAddress
        SuburbID
        SuburbName
        SuburbPostcode
        StateID
        StateName
        CompanyTypeDesc
        CompanyTruckRunNo
        CompanyDeliveryPriority
        CompanyCreditDays
        CompanyInactive
    End Enum

    Private Shared attributeNames() As String = {"T1.[CompanyID]", "T1.[CompanyCode]", "T1.[CompanyName]", "T1.[CompanyAddress]", "T1.[SuburbID]", "T4.[SuburbName]", "T4.[SuburbPostcode]", "T1.[StateID]", "T3.[StateName]", "T2.[CompanyTypeDesc]", "T1.[CompanyTruckRunNo]", "T1.[CompanyDeliveryPriority]", "T1.[CompanyCreditDays]", "T1.[CompanyInactive]"}

    ''' <summary>
    ''' Starts with an empty Order, so a query opened without setting Order has no ORDER BY clause.
    ''' </summary>
    Public Sub New()
        Init_order_Company()
        orderString = GetOrderString(Order)
    End Sub

    ''' <summary>
    ''' Dispose runs first so any earlier reader and store are released before they are replaced.
    ''' The order string is rebuilt here so changes made to Order after construction still apply.
    ''' </summary>
    Private Sub init_reader()
        Dispose()
        Initialize()
        orderString = GetOrderString(Order)
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
        m_Disposed = False
    End Sub

    Public Function Open() As System.Data.IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        ' filterString is placed directly before the inactive-company test and is not checked. If
        ' Filter was never set it is Nothing, which VB concatenates as an empty string.
        cmCompanySelect3 = connDefault.GetCommand("SELECT T1.[CompanyID], T1.[CompanyCode], T1.[CompanyName], T1.[CompanyAddress], T1.[SuburbID], T4.[SuburbName], T4.[SuburbPostcode], T1.[StateID], T3.[StateName], T2.[CompanyTypeDesc], T1.[CompanyTruckRunNo], T1.[CompanyDeliveryPriority], T1.[CompanyCreditDays], T1.[CompanyInactive], T1.[CompanyTypeID] FROM ((([Company] T1 LEFT JOIN [CompanyType] T2 ON T2.[CompanyTypeID] = T1.[CompanyTypeID]) INNER JOIN [State] T3 ON T3.[StateID] = T1.[StateID]) INNER JOIN [Suburb] T4 ON T4.[SuburbID] = T1.[SuburbID]) WHERE " & filterString & "  T1.[CompanyInactive] = 0" & orderString & "  ", False)
cmCompanySelect3.ErrorMask = Deklarit.Data.ErrorMask.ThrowExceptions
        ' CloseConnection makes closing the returned reader also close connDefault.
        CompanySelect3 = cmCompanySelect3.ExecuteReader(System.Data.CommandBehavior.CloseConnection)
        Open = CompanySelect3
    End Function

    ''' <summary>
    ''' Captures the SQL column text when it is constructed, so it fixes the column from the enum
    ''' value given at that point.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String

        Public Sub New(ByVal attributeName As Attribute, ByVal ascending As Boolean)
            OrderAttributeName = attributeName
            OrderAttributeAscending = ascending
            OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub

        Public Sub New(ByVal attributeName As Attribute)
            OrderAttributeName = attributeName
            OrderAttributeAscending = True
            OrderAttributeString = attributeNames(OrderAttributeName)
        End Sub
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag makes repeated Close or Dispose calls do nothing until the next Open resets it.
        If m_Disposed = False Then
            m_Disposed = True
            ' The nested Finally blocks still close the connection and dispose the store if
            ' closing the reader throws.
            Try
                If Me.CompanySelect3 IsNot Nothing Then Me.CompanySelect3.Close()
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

    Public Property Order() As System.Collections.ArrayList
        Get
            Order = orderArray
        End Get

        Set(ByVal OrderList As System.Collections.ArrayList)
            orderArray = OrderList
        End Set

    End Property

    ''' <summary>
    ''' Builds the sort clause from the list. For example, CompanyName ascending followed by
    ''' CompanyCreditDays descending gives " ORDER BY  T1.[CompanyName],  T1.[CompanyCreditDays]
    ''' DESC". An empty list gives "". A list of Nothing fails at Count, and items that are not
    ''' OrderAttribute fail the loop's cast.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As System.Collections.ArrayList) As String
        Dim ValoriOrder As OrderAttribute
        Dim whereString As String
        Dim prefixString As String
        whereString = ""
        prefixString = ""
        If ListOrder.Count > 0 Then
            prefixString = " ORDER BY "
        End If
        For Each ValoriOrder In ListOrder
            If ValoriOrder.OrderAttributeAscending = True Then
                whereString = whereString & prefixString & " " & ValoriOrder.OrderAttributeString
            Else
                whereString = whereString & prefixString & " " & ValoriOrder.OrderAttributeString & " DESC"
            End If
            prefixString = ", "
        Next
        GetOrderString = whereString
    End Function

    Public Property Filter() As String
        Get
            Filter = filterCondition
        End Get

        Set(ByVal FilterConditions As String)
            filterCondition = FilterConditions
            ' The raw condition is kept for the getter, and the helper's result is what Open
            ' places into the WHERE clause.
            filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set

    End Property

    Private Sub Init_order_Company()
        Order = New System.Collections.ArrayList
    End Sub

    Public Shared Function GetAttributeName(ByVal attr As Attribute) As String
        GetAttributeName = attributeNames(attr)
    End Function

    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the disposed flag so that the Dispose call that follows Open can release this
    ''' reader's new resources.
    ''' </summary>
    Private Sub Initialize()
        m_Disposed = False
    End Sub

End Class
