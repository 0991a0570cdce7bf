''' <summary>
''' Data Access Component for vw_DeliveryView
''' </summary>
''' <remarks>
''' This class is used to retrieve information from the vw_DeliveryView view.
'''	This view contains all the information needed for retrieving the delivery information
''' </remarks>
Public Class DeliveryViewDataReader
   Implements IDisposable

   ''' <summary>
   ''' Enumeration type that represent the columns of vw_DeliveryView.
   ''' </summary>
   Public Enum Attribute
      ''' <summary>
      ''' Each member's ordinal value indexes attributeNames, so members must stay in the same order
      ''' as that array's entries.
      ''' </summary>
      DeliveryID
      VehicleID
      CarPlate
      EmployeeID
      EmployeeFirstName
      EmployeeLastName
      DeliveryDate
      OrderID
      OrderNo
      CompanyID
      CompanyName
      CompanyAddress
      CompanyCreditDays
      SuburbID
      SuburbName
      StateID
      StateName
      SuburbPostcode
      OrderHalfPackaged
      OrderPackaged
      DeliveryPriority
      DeliveryInstructions
      OrderPickup
   End Enum

   ''' <summary>
   ''' Inner class used to describe an order in a query.
   ''' </summary>
   ''' <remarks>
   ''' Order is a list of OrderAttribute objects.
   ''' </remarks>
   Public Class OrderAttribute
   ' Public accessed data members of a OrderAttribute object
   ' OrderAttributeName is the attribute name
   ' OrderAttributeAscending is true or false to represent ascending or descending, respectively

      Public OrderAttributeName As Attribute
      Public OrderAttributeAscending As Boolean
      Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
         ' Constructor to initialize an ascending or descending order on an attribute
         Me.OrderAttributeName = orderAttributeName
         Me.OrderAttributeAscending = orderAttributeAscending
         ' Resolves the qualified column text once, from the shared attributeNames array, so
         ' GetOrderString can emit it without further lookups.
         Me.OrderAttributeString = DeliveryViewDataReader.attributeNames(Me.OrderAttributeName)
      End Sub

      Public Sub New(ByVal orderAttributeName As Attribute)
         ' Constructor to initialize an ascending order on an attribute
         Me.OrderAttributeName = orderAttributeName
         Me.OrderAttributeAscending = True
         Me.OrderAttributeString = DeliveryViewDataReader.attributeNames(Me.OrderAttributeName)
      End Sub

      Public OrderAttributeString as String
   End Class

   ' Public property for specifying a filter.
   Private filterCondition As String
	Private filterString As String
	Private filterStringCond As String
   ''' <summary>
   ''' The filter text is placed in the WHERE clause directly before the pickup condition, so it
   ''' narrows the rows that are not marked for pickup.
   ''' </summary>
   Property [Filter]() As String
      Get
         Return Me.filterCondition
      End Get
      Set(ByVal Value As String)
         Me.filterCondition = Value
         ' Only the converted filterString reaches the SQL; if Filter is never set, filterString
         ' stays Nothing and VB concatenation treats it as an empty string.
         Me.filterString = Deklarit.Data.QueryHelper.AddFilterString(Me.filterCondition)
      End Set
   End Property

   Private orderString As String
   Private orderArray As ArrayList
   ''' <summary>
   ''' Starts with an empty Order list, which makes orderString empty, so the query is unsorted
   ''' unless the caller adds OrderAttribute items before Open.
   ''' </summary>
   Public Sub New()
      Init_order_Deliverydetails()
      Me.orderString = GetOrderString(Order)
   End Sub

   ''' <summary>
   ''' Every list element must be an OrderAttribute, or the For Each conversion throws; a Nothing
   ''' list throws at Count.
   ''' </summary>
   Public Shared Function GetOrderString(ByVal ListOrder As ArrayList) As String
      Dim strOrder As String = ""
      Dim sep As String = ""
      ' The ORDER BY keyword is used only as the first separator; after the first item, sep
      ' becomes a comma.
      If ListOrder.Count > 0 Then sep = " ORDER BY "
      
      Dim attr As OrderAttribute
      For Each attr In ListOrder
         If attr.OrderAttributeAscending Then
            ' Example: [CompanyName ascending, DeliveryDate descending] gives " ORDER BY
            ' T3.[CompanyName],  T6.[DeliveryDate] DESC"; an empty list gives "".
            strOrder = strOrder & sep & " " & attr.OrderAttributeString
         Else
            strOrder = strOrder & sep & " " & attr.OrderAttributeString & " DESC"
         End If
         sep = ", "
      Next

      Return strOrder
   End Function

   Private Sub Init_order_Deliverydetails()
      Me.Order = New ArrayList
   End Sub

   'attributeNames = the real column names in the table.
   'they are used to construct the query string, when Open() is called
   Private Shared attributeNames As String() = {
      "T1.[DeliveryID]",
      "T6.[VehicleID]",
      "T8.[CarPlate]",
      "T6.[EmployeeID]",
      "T7.[EmployeeFirstName]",
      "T7.[EmployeeLastName]",
      "T6.[DeliveryDate]",
      "T1.[OrderID]",
      "T2.[OrderNo]",
      "T2.[CompanyID]",
      "T3.[CompanyName]",
      "T3.[CompanyAddress]",
      "T3.[CompanyCreditDays]",
      "T3.[SuburbID]",
      "T5.[SuburbName]",
      "T3.[StateID]",
      "T4.[StateName]",
      "T5.[SuburbPostcode]",
      "T2.[OrderHalfPackaged]",
      "T2.[OrderPackaged]",
      "T1.[DeliveryPriority]",
      "T1.[DeliveryInstructions]",
      "T2.[OrderPickup]"}

   ''' <summary>
   ''' Used to retrieve attributeName from the enumeration.
   ''' </summary>
   ''' <param name="attribute">column enumeration item</param>
   ''' <returns>
   ''' The name of the column given the column enumeration item
   ''' </returns>
   ''' <remarks>
   ''' e.g. DeliveryViewDataReader.Attribute.DeliveryID
   ''' </remarks>
   Public Shared Function GetAttributeName(ByVal attribute As Attribute) As String
      ' The enum's ordinal value is used directly as the array index, e.g. CompanyName (10) maps
      ' to "T3.[CompanyName]".
      Return attributeNames(attribute)
   End Function

   ' Implementation of IDisposable

   Dim dsDefault As Deklarit.Data.DataStore
   Dim connDefault As Deklarit.Data.ReadWriteConnection

   Private m_Disposed As Boolean = False

   ''' <summary>
   ''' Releases the DataStore created by init_reader; Dispose calls it last, after the reader and
   ''' connection are closed.
   ''' </summary>
   Protected Sub Cleanup()
      If dsDefault IsNot Nothing Then dsDefault.Dispose()
   End Sub

   Private Sub init_reader()
      If dsDefault IsNot Nothing Then Dispose()
      Initialize()
      ' The sort text is rebuilt on every Open, so changes made to Order after construction still
      ' take effect.
      Me.orderString = GetOrderString(Order)

      ' Each Open creates a new DataStore, using the connection string from Configuration.
      Me.dsDefault = new Deklarit.Data.DataStore(new Deklarit.Data.SqlServerHandler(), Configuration.ConnectionString)

      m_Disposed = False
   End Sub

	Dim cmDeliveryDetailsSelect3 As Deklarit.Data.ReadWriteCommand

	Dim DeliveryDetailsSelect3 As IDataReader

   ''' <summary>
   ''' Returns a DataReader object that will iterate over the result set specified by this DataReader object.
   ''' </summary>
   Public Function Open() As IDataReader
      init_reader()
		connDefault = dsDefault.GetReadWriteConnection

		' The pickup test is always in the WHERE clause, so pickup orders are never returned;
		' orderString is appended right after it and adds its own leading space when not empty.
		cmDeliveryDetailsSelect3 = connDefault.GetCommand("SELECT T1.[DeliveryID], T6.[VehicleID], T8.[CarPlate], T6.[EmployeeID], T7.[EmployeeFirstName], T7.[EmployeeLastName], T6.[DeliveryDate], T1.[OrderID], T2.[OrderNo], T2.[CompanyID], T3.[CompanyName], T3.[CompanyAddress], T3.[CompanyCreditDays], T3.[SuburbID], T5.[SuburbName], T3.[StateID], T4.[StateName], T5.[SuburbPostcode], T2.[OrderHalfPackaged], T2.[OrderPackaged], T1.[DeliveryPriority], T1.[DeliveryInstructions], T2.[OrderPickup] " + _
			"FROM ((((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [State] T4 ON T4.[StateID] = T3.[StateID]) LEFT JOIN [Suburb] T5 ON T5.[SuburbID] = T3.[SuburbID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Employee] T7 ON T7.[EmployeeID] = T6.[EmployeeID]) INNER JOIN [Vehicle] T8 ON T8.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & "  T2.[OrderPickup] = 0" + orderString + "  " ,false)

		cmDeliveryDetailsSelect3.ErrorMask = Deklarit.Data.ErrorMask.SystemError
		' With CloseConnection, closing the returned reader also closes connDefault.
		DeliveryDetailsSelect3 = cmDeliveryDetailsSelect3.ExecuteReader(CommandBehavior.CloseConnection)
      return DeliveryDetailsSelect3
   End Function

   ''' <summary>
   ''' Dispose expects a prior Open, because it closes the reader, connection and store that Open
   ''' set up.
   ''' </summary>
   Public Sub Dispose() Implements IDisposable.Dispose

      If Not m_Disposed Then
         ' The flag is set before any cleanup, so a second Dispose or Close call does nothing.
         m_Disposed = True
         Try
            If DeliveryDetailsSelect3 IsNot Nothing Then DeliveryDetailsSelect3.Close()
         Finally
            ' The nested Finally blocks still close the connection and dispose the store if
            ' closing the reader throws.
            Try
               If connDefault IsNot Nothing Then connDefault.Close()
            Finally
               Cleanup()
            End Try
         End Try
      End If

   End Sub

   ''' <summary>
   ''' Closes the DataReader object.
   ''' </summary>
   Public Sub Close()
      ' Close and Dispose do the same thing; callers can use either one.
      Dispose()
   End Sub

   ''' <summary>
   ''' Can use to set the order of query.
   ''' </summary>
   Public Property [Order]() As ArrayList
      Get
         Return Me.orderArray
      End Get
      Set(ByVal Value As ArrayList)
         Me.orderArray = Value
      End Set
   End Property

   ''' <summary>
   ''' Clears the disposed flag so the same object can be opened again after it has been closed.
   ''' </summary>
   Private Sub Initialize()
      m_Disposed = False
   End Sub

End Class
