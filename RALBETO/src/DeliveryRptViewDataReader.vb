Public Class DeliveryRptViewDataReader
    Implements IDisposable

    ''' <summary>
    ''' Raw filter text as last given to Filter; the property getter returns it unchanged.
    ''' </summary>
    Private filterCondition As String
    ''' <summary>
    ''' SQL text built from filterCondition and placed straight after WHERE, ahead of the fixed
    ''' conditions. It is read only when Open runs, so Filter must be set before Open. If Filter is
    ''' never set it is Nothing, which VB concatenates as an empty string.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY clause appended at the end of the query. Open rebuilds it from Order, so changes to
    ''' Order made after construction still apply.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    Private m_Disposed As Boolean

    ''' <summary>
    ''' Name patterns from Open's driver name arguments, each right-trimmed and then right-padded
    ''' with '%' to 50 characters before it is bound.
    ''' </summary>
    Private m_strDriverFirstNamePattern As String
    Private m_strDriverLastNamePattern As String

    Private dsDefault As Deklarit.Data.DataStore
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private cmDeliveryDetailsSelect3 As Deklarit.Data.ReadWriteCommand
    Private DeliveryDetailsSelect3 As IDataReader

    Enum Attribute
        '#Deklarit Attribute: [DeliveryID]
        DeliveryID
        '#Deklarit Attribute: [DeliveryDate]
        DeliveryDate
        '#Deklarit Attribute: [CarPlate]
        CarPlate
        '#Deklarit Attribute: [EmployeeFirstName]
        EmployeeFirstName
        '#Deklarit Attribute: [EmployeeLastName]
        EmployeeLastName
        '#Deklarit Attribute: [DeliveryPriority]
        DeliveryPriority
        '#Deklarit Attribute: [DeliveryInstructions]
        DeliveryInstructions
        '#Deklarit Attribute: [OrderID]
        OrderID
        '#Deklarit Attribute: [OrderAccountID]
        OrderAccountID
        '#Deklarit Attribute: [OrderCartonCount]
        OrderCartonCount
        '#Deklarit Attribute: [OrderHookCount]
        OrderHookCount
        '#Deklarit Attribute: [OrderNo]
        OrderNo
        '#Deklarit Attribute: [OrderInstructions]
        OrderInstructions
        '#Deklarit Attribute: [OrderNote]
        OrderNote
        '#Deklarit Attribute: [CompanyName]
        CompanyName
        '#Deklarit Attribute: [CompanyAddress]
        CompanyAddress
        '#Deklarit Attribute: [CompanyCreditDays]
        CompanyCreditDays
        '#Deklarit Attribute: [SuburbName]
        SuburbName
        '#Deklarit Attribute: [StateName]
        StateName
        '#Deklarit Attribute: [SuburbPostcode]
        SuburbPostcode
    End Enum

    ''' <summary>
    ''' Indexed by the numeric value of Attribute, so entry n must stay in the same position as enum
    ''' member n. For example, Attribute.CarPlate is 2 and maps to "T7.[CarPlate]". The first 20
    ''' columns of Open's SELECT list follow this same order, so an Attribute value is also the
    ''' ordinal of its column in the returned reader.
    ''' </summary>
    Private Shared attributeNames As String() = { _
            "T1.[DeliveryID]", _
            "T6.[DeliveryDate]", _
            "T7.[CarPlate]", _
            "T8.[EmployeeFirstName]", _
            "T8.[EmployeeLastName]", _
            "T1.[DeliveryPriority]", _
            "T1.[DeliveryInstructions]", _
            "T1.[OrderID]", _
            "T2.[OrderAccountID]", _
            "T2.[OrderCartonCount]", _
            "T2.[OrderHookCount]", _
            "T2.[OrderNo]", _
            "T2.[OrderInstructions]", _
            "T2.[OrderNote]", _
            "T3.[CompanyName]", _
            "T3.[CompanyAddress]", _
            "T3.[CompanyCreditDays]", _
            "T4.[SuburbName]", _
            "T5.[StateName]", _
            "T4.[SuburbPostcode]"}

    ''' <summary>
    ''' One sort column for the Order list. The SQL text is looked up from attributeNames when the
    ''' object is built.
    ''' </summary>
    Public Class OrderAttribute

        Public OrderAttributeName As Attribute

        Public OrderAttributeAscending As Boolean

        Public OrderAttributeString As String

        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Defaults to ascending.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = attributeNames(Me.OrderAttributeName)
        End Sub
    End Class

    ''' <summary>
    ''' Starts with a single ascending sort on DeliveryPriority. Callers may replace or extend Order
    ''' before calling Open.
    ''' </summary>
    Public Sub New()
        init_order_Deliverydetails()
        orderString = GetOrderString(Order)
    End Sub

    ''' <summary>
    ''' Runs on every Open. It recomputes the sort clause from the current Order and creates a new
    ''' SQL Server data store from Configuration.ConnectionString. It also clears m_Disposed, so a
    ''' reader opened again after Dispose can be disposed again.
    ''' </summary>
    Private Sub init_reader()
        If Not dsDefault Is Nothing Then Dispose()
        Initialize()
        orderString = GetOrderString(Order)

        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)

        m_Disposed = False
    End Sub

    ''' <summary>
    ''' Returns the live reader. Columns 0-19 follow Attribute; VehicleID, EmployeeID, CompanyID,
    ''' SuburbID and StateID come after them. Name matches are partial, while the plate and date
    ''' must be equal. Because the date test is an equality test, a stored DeliveryDate only matches
    ''' if its time part is the same as the one passed in. Close or Dispose this object when reading
    ''' is done.
    ''' </summary>
    Public Function Open(ByVal strDriverFirstName As String, ByVal strDriverLastName As String, ByVal strCarPlate As String, ByVal dtDeliveryDate As Date) As IDataReader

        init_reader()

        connDefault = dsDefault.GetReadWriteConnection()
        ' Company, suburb and state use LEFT JOINs, so orders without a company still appear, with
        ' null details. Delivery, vehicle and employee use INNER JOINs, so rows with no match in
        ' those tables are dropped.
        cmDeliveryDetailsSelect3 = connDefault.GetCommand("SELECT T1.[DeliveryID], T6.[DeliveryDate], T7.[CarPlate], T8.[EmployeeFirstName], T8.[EmployeeLastName], T1.[DeliveryPriority], T1.[DeliveryInstructions], T1.[OrderID], T2.[OrderAccountID], T2.[OrderCartonCount], T2.[OrderHookCount], T2.[OrderNo], T2.[OrderInstructions], T2.[OrderNote], T3.[CompanyName], T3.[CompanyAddress], T3.[CompanyCreditDays], T4.[SuburbName], T5.[StateName], T4.[SuburbPostcode], T6.[VehicleID], T6.[EmployeeID], T2.[CompanyID], T3.[SuburbID], T3.[StateID] FROM ((((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [Suburb] T4 ON T4.[SuburbID] = T3.[SuburbID]) LEFT JOIN [State] T5 ON T5.[StateID] = T3.[StateID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Vehicle] T7 ON T7.[VehicleID] = T6.[VehicleID]) INNER JOIN [Employee] T8 ON T8.[EmployeeID] = T6.[EmployeeID]) WHERE " & filterString & "  (T8.[EmployeeFirstName] like '%' + @strDriverFirstName + '%') AND (T8.[EmployeeLastName] like '%' + @strDriverLastName + '%') AND (T7.[CarPlate] = @strCarPlate) AND (T6.[DeliveryDate] = @dtDeliveryDate)" & orderString & "  ", False)

        ' Parameters are added only when the collection is empty, so they are never duplicated.
        ' Their positions, 0 to 3, are the indexes that SetParameter uses below.
        If cmDeliveryDetailsSelect3.IDbCommand.Parameters.Count = 0 Then
            cmDeliveryDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@strDriverFirstName", System.Data.SqlDbType.VarChar, 50))
            cmDeliveryDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@strDriverLastName", System.Data.SqlDbType.VarChar, 50))
            cmDeliveryDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@strCarPlate", System.Data.SqlDbType.VarChar, 50))
            cmDeliveryDetailsSelect3.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dtDeliveryDate", System.Data.SqlDbType.DateTime))
        End If

        ' For example, "Jo " becomes "Jo" followed by 48 '%' characters. Inside LIKE '%' + value +
        ' '%', the extra '%' act as wildcards. An empty name becomes all '%' and matches any
        ' driver.
        m_strDriverFirstNamePattern = Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(strDriverFirstName), 50, "%")
        m_strDriverLastNamePattern = Deklarit.Utils.StringUtil.PadRight(Deklarit.Utils.StringUtil.RTrim(strDriverLastName), 50, "%")

        cmDeliveryDetailsSelect3.SetParameter(0, m_strDriverFirstNamePattern)
        cmDeliveryDetailsSelect3.SetParameter(1, m_strDriverLastNamePattern)
        cmDeliveryDetailsSelect3.SetParameter(2, strCarPlate)
        cmDeliveryDetailsSelect3.SetParameterDateObject(3, dtDeliveryDate)

        cmDeliveryDetailsSelect3.ErrorMask = Deklarit.Data.ErrorMask.MaskSpecificError

        ' CloseConnection asks that the connection be closed when the reader is closed.
        DeliveryDetailsSelect3 = cmDeliveryDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)

        Open = DeliveryDetailsSelect3

    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag is set before any cleanup, so a second call does nothing.
        If Not m_Disposed Then
            m_Disposed = True
            ' Each close is nested in Finally, so the connection is still closed and the store
            ' still disposed even if an earlier step throws.
            Try
                If Not DeliveryDetailsSelect3 Is Nothing Then DeliveryDetailsSelect3.Close()
            Finally
                Try
                    If Not connDefault Is Nothing Then connDefault.Close()
                Finally
                    Cleanup()
                End Try
            End Try
        End If
    End Sub
    Public Sub Close()
        Dispose()
    End Sub

    Public Property Order() As ArrayList
        Get
            Order = orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    ''' <summary>
    ''' Joins the items in list order. For the default list the result is " ORDER BY
    ''' T1.[DeliveryPriority]". Adding OrderNo descending gives " ORDER BY  T1.[DeliveryPriority],
    ''' T2.[OrderNo] DESC". An empty list gives an empty string. Every item must be an
    ''' OrderAttribute, and the list must not be Nothing.
    ''' </summary>
    Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
        Dim orderItem As OrderAttribute
        Dim orderStr As String = ""
        Dim newColumnPrefix As String = ""
        If ListOrder.Count > 0 Then
            newColumnPrefix = " ORDER BY "
        End If
        For Each orderItem In ListOrder
            If orderItem.OrderAttributeAscending Then
                orderStr = orderStr & newColumnPrefix & " " & orderItem.OrderAttributeString
            Else
                orderStr = orderStr & newColumnPrefix & " " & orderItem.OrderAttributeString & " DESC"
            End If
            newColumnPrefix = ", "
        Next
        GetOrderString = orderStr
    End Function

    Public Property Filter() As String
        Get
            Filter = filterCondition
        End Get
        Set(ByVal Value As String)
            ' The SQL fragment is derived once, here, and reused by every later Open.
            filterCondition = Value
            filterString = Deklarit.Data.QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    Private Sub init_order_Deliverydetails()
        Me.Order = New ArrayList
        Me.Order.Add(New OrderAttribute(Attribute.DeliveryPriority, True))
    End Sub

    ''' <summary>
    ''' Returns the qualified column text, for example "T8.[EmployeeLastName]", which callers can
    ''' use when writing Filter conditions.
    ''' </summary>
    Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
        GetAttributeName = attributeNames(attribute)
    End Function

    ''' <summary>
    ''' Releases the store created by init_reader; the next Open creates a new one.
    ''' </summary>
    Protected Sub Cleanup()
        If Not dsDefault Is Nothing Then dsDefault.Dispose()
    End Sub

    ''' <summary>
    ''' Clears the per-query state before the patterns are rebuilt in Open.
    ''' </summary>
    Private Sub Initialize()
        m_Disposed = False

        m_strDriverFirstNamePattern = ""
        m_strDriverLastNamePattern = ""
    End Sub

End Class
