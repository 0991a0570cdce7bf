Imports System.Data.SqlClient
Imports Deklarit.Data

''' <summary>
''' Runs one parameterized SQL Server query that joins order lines to their products, product types,
''' locations, areas, orders, companies and company types, keeps the orders whose checkout date
''' falls in a given range, and returns the rows as a data reader. Callers may set Filter and Order
''' before calling Open, and the query text is built from them when Open runs. The reader is opened
''' so that closing it also closes the connection. Dispose or Close then releases the reader, the
''' connection and the data store, in that order.
''' </summary>
Public Class ProductionHistoryReportDataReader
    Implements IDisposable

    #Region "Class Member Declarations"
    ''' <summary>
    ''' Used to set the filter condition.
    ''' </summary>
    Private filterCondition as String
    ''' <summary>
    ''' Filter text as prepared by QueryHelper.AddFilterString. It stays Nothing until Filter is
    ''' set, and VB concatenation then treats it as empty in the query.
    ''' </summary>
    Private filterString as String
    Private filterStringCond as String
    ''' <summary>
    ''' ORDER BY clause built by GetOrderString. It is an empty string when Order holds no items.
    ''' </summary>
    Private orderString as String

    ''' <summary>
    ''' Order By Array
    ''' </summary>
    Private orderArray As ArrayList

    ''' <summary>
    ''' Guards Dispose so it releases resources only once. init_reader sets it back to False, so a
    ''' later Open call can use the instance again.
    ''' </summary>
    Private m_Disposed As Boolean
    Private dsDefault As DataStore
    Private connDefault As ReadWriteConnection
    Private cmOrdersDetailsSelect3 As ReadWriteCommand
    ''' <summary>
    ''' Reader handed back to the caller. Dispose closes it before it closes the connection.
    ''' </summary>
    Private OrdersDetailsSelect3 as IDataReader
    #End Region

    #Region "AttributeNames Array"
    ''' <summary>
    ''' Attribute Names Array which contains attribute name of each
    ''' class attribute in normal index order.
    ''' </summary>
    Private Shared attributeNames As String() = New String() {
        "T2.[ProductPLUCode]",
        "T2.[ProductDescription]",
        "T2.[ProductTypeID]",
        "T5.[ProductType]",
        "T1.[OrderItemType]",
        "T1.[ItemQuantity]",
        "T1.[OrderItemNote]",
        "T3.[ProductLocationDescription]",
        "T4.[ProductAreaDescription]",
        "T7.[CompanyTypeID]",
        "T8.[CompanyTypeDesc]",
        "T7.[CompanyTruckRunNo]",
        "T7.[CompanyDeliveryPriority]",
        "T6.[CompanyID]",
        "T7.[CompanyName]",
        "T1.[OrderID]"
    }
    #End Region

    #Region "Constructor"
    ''' <summary>
    ''' Starts with an empty sort list, so the query has no ORDER BY until items are added to Order.
    ''' </summary>
    Public Sub New()
        Init_order_Ordersdetails()
        orderString = GetOrderString(Me.Order)
    End Sub
    #End Region

    #Region "Open Function"
    Private Sub init_reader()
        Dispose()
        Initialize()
        ' The sort string is built again here so that changes made to Order after construction
        ' reach the query.
        orderString = GetOrderString(Me.Order)
        dsDefault = New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
        m_Disposed = false
    End Sub

    ''' <param name="dteStartCheckoutDate">dteStartCheckoutDate</param>
    ''' <param name="dteEndCheckoutDate">dteEndCheckoutDate</param>
    Public Function Open( _
        ByVal dteStartCheckoutDate as DateTime, _
        ByVal dteEndCheckoutDate as DateTime) as IDataReader
        init_reader()
        connDefault = dsDefault.GetReadWriteConnection()
        ' The filter text comes directly after WHERE and before the date conditions. A non-empty
        ' filter must therefore end in a way that joins with the first date test. Both date bounds
        ' are inclusive: a start of 1 March 00:00 and an end of 31 March 00:00 leave out checkouts
        ' later on 31 March.
        cmOrdersDetailsSelect3 = connDefault.GetCommand( _
            "SELECT " & _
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
            "T1.[ProductID], " & _
            "T2.[ProductLocationID], " & _
            "T2.[ProductAreaID], " & _
            "T6.[OrderCheckoutDate] " & _
            "FROM ((((((([OrdersDetails] T1 INNER JOIN [Product] T2 ON T2.[ProductID] = T1.[ProductID]) " & _
            "LEFT JOIN [ProductLocation] T3 ON T3.[ProductLocationID] = T2.[ProductLocationID]) " & _
            "LEFT JOIN [ProductArea] T4 ON T4.[ProductAreaID] = T2.[ProductAreaID]) " & _
            "INNER JOIN [ProductType] T5 ON T5.[ProductTypeID] = T2.[ProductTypeID]) " & _
            "INNER JOIN [Orders] T6 ON T6.[OrderID] = T1.[OrderID]) " & _
            "LEFT JOIN [Company] T7 ON T7.[CompanyID] = T6.[CompanyID]) " & _
            "LEFT JOIN [CompanyType] T8 ON T8.[CompanyTypeID] = T7.[CompanyTypeID]) " & _
            "WHERE " & _
            filterString & _
            " " & _
            " T6.[OrderCheckoutDate] >= @dteStartCheckoutDate and " & _
            "T6.[OrderCheckoutDate] <= @dteEndCheckoutDate" &
            orderString &
            "  ",
            false)
        ' The parameters are added only when the command has none, so the later
        ' SetParameterDateTimeObject calls with indexes 0 and 1 match start and end in this order.
        If cmOrdersDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect3.IDbCommand.Parameters.Add( _
                new SqlParameter("@dteStartCheckoutDate", SqlDbType.DateTime))
            cmOrdersDetailsSelect3.IDbcommand.Parameters.Add( _
                new SqlParameter("@dteEndCheckoutDate", SqlDbType.DateTime))
        End If
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(0, dteStartCheckoutDate)
        cmOrdersDetailsSelect3.SetParameterDateTimeObject(1, dteEndCheckoutDate)
        cmOrdersDetailsSelect3.ErrorMask = CType(1, Deklarit.Data.ErrorMask)
        ' CommandBehavior.CloseConnection makes closing the returned reader also close its
        ' connection.
        OrdersDetailsSelect3 = cmOrdersDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
        Return OrdersDetailsSelect3
    End Function
    #End Region

    #Region "Close and Dispose Functions"
    ''' <summary>
    ''' The nested Try/Finally blocks close the connection and dispose the data store even when
    ''' closing the reader throws.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        If Not m_Disposed Then
            m_Disposed = true
            Try
                If OrdersDetailsSelect3 IsNot Nothing Then OrdersDetailsSelect3.Close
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

    Public Property Order as Arraylist
        Get
            Return orderArray
        End Get
        Set
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the clause from each item's column text. For example, ProductDescription ascending
    ''' followed by CompanyName descending gives " ORDER BY  T2.[ProductDescription],
    ''' T7.[CompanyName] DESC". An empty list returns "".
    ''' </summary>
    Public Shared Function GetOrderString(ListOrder as ArrayList) as String
        Dim s as String = ""
        Dim separator as String = ""
        If ListOrder.Count > 0 Then separator = " ORDER BY "
        for each orderItem as OrderAttribute in ListOrder
            If orderItem.OrderAttributeAscending Then
                s = s & separator & " " & orderItem.OrderAttributeString
            Else
                s = s & separator & " " & orderItem.OrderAttributeString & " DESC"
            End If
            separator = ", "
        next
        Return s
    End Function
    ''' <summary>
    ''' Setting the filter prepares filterString at once, and Open reads it when it builds the
    ''' query.
    ''' </summary>
    Public Property Filter as String
        Get
            Return filterCondition
        End Get
        Set
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property


    Private Sub Init_order_Ordersdetails()
        Order = New Arraylist()
    End Sub

    Public Shared Function GetAttributeName(attribute As Attribute) _
        As String
        ' The enum value is used as an index, so the members of Attribute must stay in the same
        ' order as attributeNames.
        Return attributeNames(attribute)
    End Function

    Protected Sub Cleanup()
        If dsDefault IsNot Nothing Then dsDefault.Dispose()
    End Sub

    Private Sub Initialize()
        m_Disposed = False
    End Sub
    #End Region

    #Region "Public Enums"
    ''' <summary>
    ''' Used in specifying attributes by their names.
    ''' </summary>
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
    End Enum

    ''' <summary>
    ''' One sort key. The column text is looked up in attributeNames when the key is built, and
    ''' GetOrderString appends it to the query as it stands.
    ''' </summary>
    Public Class OrderAttribute
        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending as Boolean
        Public OrderAttributeString As String
        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
        ''' <summary>
        ''' With no direction given, the sort is ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = true
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
    End Class
    #End Region
End Class
