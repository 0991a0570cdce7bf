' Loads a read-only delivery view into the DeliveryDetails table of a DeliveryViewDataSet. Each
' row is a DeliveryDetails record joined to its order, company, state, suburb, delivery, employee
' and vehicle, limited to orders whose OrderPickup is 0. Fill and FillPage point the adapter at
' the target dataset, reset the per-row buffers through Initialize and rebuild the ORDER BY text
' from Order. executePrivate then builds and runs the select from filterString and orderString,
' skips startRow records and copies the rest into typed rows. For every copied row,
' GetOrderTotalCost runs a second query over OrdersDetails to work out the order's total cost and
' weight before the row is added and accepted.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Deklarit.Data

''' <summary>
''' Every column value passes through a pair of instance buffers, m_X and m__XIsNull, on its way
''' from the reader to the typed row, so one instance runs one fill at a time; Update throws, so the
''' adapter only reads.
''' </summary>
Public Class DeliveryViewDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter
    Implements IDeliveryViewDataAdapter

#Region "IDeliveryViewDataAdapter Members"

    ''' <summary>
    ''' Target of the current fill, set by every Fill and FillPage overload and read by
    ''' executePrivate and AddRowDeliverydetails.
    ''' </summary>
    Private DeliveryViewSet As DeliveryViewDataSet

    ''' <summary>
    ''' When set, executePrivate runs the main select on this transaction's connection;
    ''' GetInternalRecordCount and GetOrderTotalCost always open their own read-only connection.
    ''' </summary>
    Private daCurrentTransaction As IDbTransaction
    ''' <summary>
    ''' Raw filter text as the caller gave it; Filter returns this, while queries use filterString.
    ''' </summary>
    Private filterCondition As String
    ''' <summary>
    ''' Inserted between "WHERE " and " T2.[OrderPickup] = 0" in both the count and the fill query;
    ''' while Filter has never been set it is Nothing, which &amp; treats as an empty string,
    ''' leaving only the OrderPickup condition.
    ''' </summary>
    Private filterString As String
    Private filterStringCond As String
    ''' <summary>
    ''' ORDER BY clause appended straight after the OrderPickup condition; empty when Order has no
    ''' entries.
    ''' </summary>
    Private orderString As String
    Private orderArray As ArrayList
    ''' <summary>
    ''' Created empty on the first GetFillParameters call and returned again afterwards.
    ''' </summary>
    Private fillDataParameters As SqlParameter()
    ''' <summary>
    ''' Row being built; executePrivate replaces it with a fresh row for each record read.
    ''' </summary>
    Private rowDeliveryDetails As DeliveryViewDataSet.DeliveryDetailsRow
    ''' <summary>
    ''' Per-row buffers: each m_ value has a matching m__...IsNull flag set by the dsDefault.Db
    ''' readers, and a set flag turns the value into DBNull when the row is built.
    ''' </summary>
    Private m_DeliveryPriority As Int16
    Private m_RecordCount As Int32
    Private m_DeliveryID As Int32
    Private m_VehicleID As Int32
    Private m_EmployeeID As Int32
    Private m_OrderID As Int32
    Private m_CompanyID As Int32
    Private m_SuburbID As Int32
    Private m_StateID As Int32
    ''' <summary>
    ''' Computed by GetOrderTotalCost for the current order, not read from the joined select.
    ''' </summary>
    Private m_OrderTotalCost As Decimal
    Private m_OrderTotalWeight As Decimal
    Private m_ItemTotalPrice As Decimal
    ''' <summary>
    ''' SQL text of the most recent main select built by executePrivate.
    ''' </summary>
    Private scmdbuf As String
    Private m_DeliveryDate As Date
    Private m__DeliveryIDIsNull As Boolean
    Private m__VehicleIDIsNull As Boolean
    Private m__CarPlateIsNull As Boolean
    Private m__EmployeeIDIsNull As Boolean
    Private m__EmployeeFirstNameIsNull As Boolean
    Private m__EmployeeLastNameIsNull As Boolean
    Private m__DeliveryDateIsNull As Boolean
    Private m__OrderIDIsNull As Boolean
    Private m__OrderNoIsNull As Boolean
    Private m__CompanyIDIsNull As Boolean
    Private m__CompanyNameIsNull As Boolean
    Private m__CompanyAddressIsNull As Boolean
    Private m__CompanyCreditDaysIsNull As Boolean
    Private m__SuburbIDIsNull As Boolean
    Private m__SuburbNameIsNull As Boolean
    Private m__StateIDIsNull As Boolean
    Private m__StateNameIsNull As Boolean
    Private m__SuburbPostcodeIsNull As Boolean
    Private m__OrderHalfPackagedIsNull As Boolean
    Private m_OrderHalfPackaged As Boolean
    Private m__OrderPackagedIsNull As Boolean
    Private m_OrderPackaged As Boolean
    Private m__DeliveryPriorityIsNull As Boolean
    Private m__DeliveryInstructionsIsNull As Boolean
    Private m__OrderPickupIsNull As Boolean
    Private m_OrderPickup As Boolean
    Private m_CarPlate As String
    Private m_EmployeeFirstName As String
    Private m_EmployeeLastName As String
    Private m_OrderNo As String
    Private m_CompanyName As String
    Private m_CompanyAddress As String
    Private m_CompanyCreditDays As String
    Private m_SuburbName As String
    Private m_StateName As String
    Private m_SuburbPostcode As String
    Private m_DeliveryInstructions As String

    ''' <summary>
    ''' One sort key for Order; the column text is looked up in attributeNames by the enum's integer
    ''' value, so Attribute.CarPlate (2) yields "T8.[CarPlate]".
    ''' </summary>
    Public Class OrderAttribute
        Public Sub New(ByVal orderAttributeName As Attribute, ByVal orderAttributeAscending As Boolean)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = orderAttributeAscending
            Me.OrderAttributeString = DeliveryViewDataAdapter.attributeNames(Me.OrderAttributeName)
        End Sub

        ''' <summary>
        ''' Same lookup as above, with ascending order.
        ''' </summary>
        Public Sub New(ByVal orderAttributeName As Attribute)
            Me.OrderAttributeName = orderAttributeName
            Me.OrderAttributeAscending = True
            Me.OrderAttributeString = DeliveryViewDataAdapter.attributeNames(Me.OrderAttributeName)
        End Sub

        Public OrderAttributeName As Attribute
        Public OrderAttributeAscending As Boolean
        Public OrderAttributeString As String
    End Class

    '** This is the main DataStore shared by the Adapter and its DataReader
    Private dsDefault As New DataStore(New SqlServerHandler(), Configuration.ConnectionString)
    '** Use the ResourceManager to obtain the parametrized error messages
    Private resourceManager As System.Resources.ResourceManager

    ''' <summary>
    ''' Order must start as an empty list rather than Nothing because GetOrderString reads its
    ''' Count; an empty list gives an empty orderString.
    ''' </summary>
    Public Sub New()
        Init_order_Deliverydetails()
        orderString = GetOrderString(Order)
    End Sub

#Region " IDataAdapter Implementation "

    ''' <summary>
    ''' Always reports Passthrough; assigned values are discarded.
    ''' </summary>
    Public Property [MissingMappingAction]() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore; assigned values are discarded.
    ''' </summary>
    Public Property [MissingSchemaAction]() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Builds a new empty collection on every read, so mappings added to the returned object are
    ''' not kept.
    ''' </summary>
    Public ReadOnly Property [TableMappings]() As System.Data.ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            Dim Mappings As New Data.Common.DataTableMappingCollection
            Return Mappings
        End Get
    End Property

    '** Default Fill/Update Implementation
    Public Overridable Function [FillSchema](ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        ' Runs no query: returns the dataset's existing tables. With Count 0 the upper bound is
        ' -1, which gives an empty array.
        Dim arrData(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(arrData, 0)
        Return arrData
    End Function

    ''' <summary>
    ''' The view is read-only, so writing back is refused.
    ''' </summary>
    Public Overridable Function [Update](ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Update
        Throw New InvalidOperationException
    End Function

    ''' <summary>
    ''' The adapter takes no fill parameters; the empty array is created once and then reused.
    ''' </summary>
    Public Overridable Function [GetFillParameters]() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If (fillDataParameters Is Nothing) Then
            fillDataParameters = New SqlParameter() {}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' A typed DeliveryViewDataSet is filled directly. Any other dataset gets a temporary typed set
    ''' that is filled and then merged into it, and the count loaded into the temporary set is
    ''' returned.
    ''' </summary>
    Public Overridable Function [Fill](ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IDeliveryViewDataAdapter.Fill
        If TypeOf dataSet Is DeliveryViewDataSet Then DeliveryViewSet = CType(dataSet, DeliveryViewDataSet) Else DeliveryViewSet = Nothing
        If (Not (DeliveryViewSet) Is Nothing) Then
            ' DeliveryViewSet has the typed field type, so this resolves to the
            ' DeliveryViewDataSet overload rather than calling itself.
            Return Fill(DeliveryViewSet)
        Else
            DeliveryViewSet = New DeliveryViewDataSet()
            Dim rowsLoaded As Integer = Fill(DeliveryViewSet)
            dataSet.Merge(DeliveryViewSet)
            Return rowsLoaded
        End If
    End Function

#End Region

    ''' <summary>
    ''' Same dispatch as Fill; the merge path returns 0 whatever was loaded.
    ''' </summary>
    Public Overridable Function [FillPage](ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IDeliveryViewDataAdapter.FillPage
        If TypeOf dataSet Is DeliveryViewDataSet Then DeliveryViewSet = CType(dataSet, DeliveryViewDataSet) Else DeliveryViewSet = Nothing
        If (Not (DeliveryViewSet) Is Nothing) Then
            Return FillPage(DeliveryViewSet, startRow, maxRows)
        Else
            DeliveryViewSet = New DeliveryViewDataSet()
            FillPage(DeliveryViewSet, startRow, maxRows)
            dataSet.Merge(DeliveryViewSet)
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Returns the growth of DeliveryDetails: a table holding 5 rows that holds 12 afterwards
    ''' returns 7. maxRows -1 selects the query without TOP, and because iRowCount never equals -1,
    ''' every matching record is copied.
    ''' </summary>
    Public Overridable Function [Fill](ByVal dataSet As DeliveryViewDataSet) As Integer
        DeliveryViewSet = dataSet
        ' Only a starting value; executePrivate creates its own row for each record.
        rowDeliveryDetails = DeliveryViewSet.DeliveryDetails.NewDeliveryDetailsRow()
        Initialize()
        ' Rebuilt here so that changes to Order made after construction apply to this fill.
        orderString = GetOrderString(Order)
        Dim rowsBefore As Integer = dataSet.DeliveryDetails.Rows.Count
        Try
            executePrivate(0, -1)
        Finally
            Cleanup()
        End Try
        Return dataSet.DeliveryDetails.Rows.Count - rowsBefore
    End Function

    ''' <summary>
    ''' Skips startRow matching records and copies at most maxRows; always returns 0 rather than a
    ''' row count.
    ''' </summary>
    Public Overridable Function [FillPage](ByVal dataSet As DeliveryViewDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        DeliveryViewSet = dataSet
        rowDeliveryDetails = DeliveryViewSet.DeliveryDetails.NewDeliveryDetailsRow()
        Initialize()
        orderString = GetOrderString(Order)
        Try
            executePrivate(startRow, maxRows)
        Finally
            Cleanup()
        End Try
        Return 0
    End Function


    ''' <summary>
    ''' Counts the records the fill query would return (same joins, filter and OrderPickup = 0)
    ''' without Order or paging.
    ''' </summary>
    Public Overridable Function [GetRecordCount]() As Integer
        Return GetInternalRecordCount()
    End Function

    Private Function [GetInternalRecordCount]() As Integer
        connDeliveryDetailsSelect1 = dsDefault.GetReadOnlyConnection()
        cmDeliveryDetailsSelect1 = connDeliveryDetailsSelect1.GetCommand("SELECT COUNT(*) FROM ((((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [State] T4 ON T4.[StateID] = T3.[StateID]) LEFT JOIN [Suburb] T5 ON T5.[SuburbID] = T3.[SuburbID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Employee] T7 ON T7.[EmployeeID] = T6.[EmployeeID]) INNER JOIN [Vehicle] T8 ON T8.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " T2.[OrderPickup] = 0 ", False)
        cmDeliveryDetailsSelect1.ErrorMask = ErrorMask.NoErrors
        DeliveryDetailsSelect1 = Nothing
        Try
        DeliveryDetailsSelect1 = cmDeliveryDetailsSelect1.FetchData()
        ' A NULL count is reported as 0.
        If (DeliveryDetailsSelect1.IsDBNull(0)) Then
            m_RecordCount = 0
        Else
            m_RecordCount = DeliveryDetailsSelect1.GetInt32(0)
        End If
        Finally
        If Not DeliveryDetailsSelect1 Is Nothing Then DeliveryDetailsSelect1.Close()
        dsDefault.CloseConnection(connDeliveryDetailsSelect1)
        End Try
        Return m_RecordCount
    End Function

#Region " Parameter Definition and Load"

    ''' <summary>
    ''' Chooses one of three query shapes. With maxRows below 0 there is no TOP. With startRow 0 the
    ''' query uses TOP maxRows. Otherwise it uses TOP startRow+maxRows and discards the leading
    ''' records on the client: startRow 20 and maxRows 10 give TOP 30, skip 20 and keep 10.
    ''' </summary>
    Public Sub executePrivate(ByVal startRow As Integer, ByVal maxRows As Integer)
        Dim iRowCount As Integer

        ' With a transaction present, the read goes through that transaction's own connection and
        ' transaction.
        If Not (daCurrentTransaction Is Nothing) Then
            connDeliveryDetailsSelect2 = dsDefault.GetReadOnlyExternalConnection(daCurrentTransaction.Connection, daCurrentTransaction)
        Else
            connDeliveryDetailsSelect2 = dsDefault.GetReadOnlyConnection()
        End If
        ' maxRows 0 gives TOP 0, and the copy loop below would stop at once anyway.
        If maxRows >= 0 Then
            If startRow = 0 Then
                scmdbuf = "SELECT TOP " & maxRows.ToString() & "  T1.[DeliveryID], T6.[VehicleID], T8.[CarPlate], T6.[EmployeeID], T7.[EmployeeFirstName], T7.[EmployeeLastName], T6.[DeliveryDate], T1.[OrderID], T2.[OrderNo], T2.[CompanyID], T3.[CompanyName], T3.[CompanyAddress], T3.[CompanyCreditDays], T3.[SuburbID], T5.[SuburbName], T3.[StateID], T4.[StateName], T5.[SuburbPostcode], T2.[OrderHalfPackaged], T2.[OrderPackaged], T1.[DeliveryPriority], T1.[DeliveryInstructions], T2.[OrderPickup] FROM ((((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [State] T4 ON T4.[StateID] = T3.[StateID]) LEFT JOIN [Suburb] T5 ON T5.[SuburbID] = T3.[SuburbID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Employee] T7 ON T7.[EmployeeID] = T6.[EmployeeID]) INNER JOIN [Vehicle] T8 ON T8.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " T2.[OrderPickup] = 0" & orderString & ""
            Else
                scmdbuf = "SELECT TOP " & (startRow + maxRows).ToString() & "  T1.[DeliveryID], T6.[VehicleID], T8.[CarPlate], T6.[EmployeeID], T7.[EmployeeFirstName], T7.[EmployeeLastName], T6.[DeliveryDate], T1.[OrderID], T2.[OrderNo], T2.[CompanyID], T3.[CompanyName], T3.[CompanyAddress], T3.[CompanyCreditDays], T3.[SuburbID], T5.[SuburbName], T3.[StateID], T4.[StateName], T5.[SuburbPostcode], T2.[OrderHalfPackaged], T2.[OrderPackaged], T1.[DeliveryPriority], T1.[DeliveryInstructions], T2.[OrderPickup] FROM ((((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [State] T4 ON T4.[StateID] = T3.[StateID]) LEFT JOIN [Suburb] T5 ON T5.[SuburbID] = T3.[SuburbID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Employee] T7 ON T7.[EmployeeID] = T6.[EmployeeID]) INNER JOIN [Vehicle] T8 ON T8.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " T2.[OrderPickup] = 0" & orderString & ""
            End If
        Else
            scmdbuf = "SELECT T1.[DeliveryID], T6.[VehicleID], T8.[CarPlate], T6.[EmployeeID], T7.[EmployeeFirstName], T7.[EmployeeLastName], T6.[DeliveryDate], T1.[OrderID], T2.[OrderNo], T2.[CompanyID], T3.[CompanyName], T3.[CompanyAddress], T3.[CompanyCreditDays], T3.[SuburbID], T5.[SuburbName], T3.[StateID], T4.[StateName], T5.[SuburbPostcode], T2.[OrderHalfPackaged], T2.[OrderPackaged], T1.[DeliveryPriority], T1.[DeliveryInstructions], T2.[OrderPickup] FROM ((((((([DeliveryDetails] T1 INNER JOIN [Orders] T2 ON T2.[OrderID] = T1.[OrderID]) LEFT JOIN [Company] T3 ON T3.[CompanyID] = T2.[CompanyID]) LEFT JOIN [State] T4 ON T4.[StateID] = T3.[StateID]) LEFT JOIN [Suburb] T5 ON T5.[SuburbID] = T3.[SuburbID]) INNER JOIN [Delivery] T6 ON T6.[DeliveryID] = T1.[DeliveryID]) INNER JOIN [Employee] T7 ON T7.[EmployeeID] = T6.[EmployeeID]) INNER JOIN [Vehicle] T8 ON T8.[VehicleID] = T6.[VehicleID]) WHERE " & filterString & " T2.[OrderPickup] = 0" & orderString & " "
        End If
        cmDeliveryDetailsSelect2 = connDeliveryDetailsSelect2.GetCommand(scmdbuf, False)
        cmDeliveryDetailsSelect2.ErrorMask = ErrorMask.NoErrors
        ' The loops treat the reader as already on its first record after FetchData, with
        ' HasMoreRows telling whether that record exists; each Read advances and refreshes
        ' HasMoreRows.
        DeliveryDetailsSelect2 = cmDeliveryDetailsSelect2.FetchData()
        ' Skipping stops early if the results run out, and then nothing is copied.
        While ((cmDeliveryDetailsSelect2.HasMoreRows) AndAlso (startRow > 0))
            cmDeliveryDetailsSelect2.HasMoreRows = DeliveryDetailsSelect2.Read()
            startRow -= 1
        End While
        iRowCount = 0
        While ((cmDeliveryDetailsSelect2.HasMoreRows) AndAlso (iRowCount <> maxRows))
            ' Ordinals 0 to 22 follow the SELECT list, which matches the Attribute enum and
            ' attributeNames; a change to the column list means changing all three together.
            m_DeliveryID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 0, m__DeliveryIDIsNull)
            m_VehicleID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 1, m__VehicleIDIsNull)
            m_CarPlate = dsDefault.Db.GetString(DeliveryDetailsSelect2, 2, m__CarPlateIsNull)
            m_EmployeeID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 3, m__EmployeeIDIsNull)
            m_EmployeeFirstName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 4, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 5, m__EmployeeLastNameIsNull)
            m_DeliveryDate = dsDefault.Db.GetDateTime(DeliveryDetailsSelect2, 6, m__DeliveryDateIsNull)
            m_OrderID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 7, m__OrderIDIsNull)
            m_OrderNo = dsDefault.Db.GetString(DeliveryDetailsSelect2, 8, m__OrderNoIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 9, m__CompanyIDIsNull)
            m_CompanyName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 10, m__CompanyNameIsNull)
            m_CompanyAddress = dsDefault.Db.GetString(DeliveryDetailsSelect2, 11, m__CompanyAddressIsNull)
            m_CompanyCreditDays = dsDefault.Db.GetString(DeliveryDetailsSelect2, 12, m__CompanyCreditDaysIsNull)
            m_SuburbID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 13, m__SuburbIDIsNull)
            m_SuburbName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 14, m__SuburbNameIsNull)
            m_StateID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 15, m__StateIDIsNull)
            m_StateName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 16, m__StateNameIsNull)
            m_SuburbPostcode = dsDefault.Db.GetString(DeliveryDetailsSelect2, 17, m__SuburbPostcodeIsNull)
            m_OrderHalfPackaged = dsDefault.Db.GetBoolean(DeliveryDetailsSelect2, 18, m__OrderHalfPackagedIsNull)
            m_OrderPackaged = dsDefault.Db.GetBoolean(DeliveryDetailsSelect2, 19, m__OrderPackagedIsNull)
            m_DeliveryPriority = dsDefault.Db.GetInt16(DeliveryDetailsSelect2, 20, m__DeliveryPriorityIsNull)
            m_DeliveryInstructions = dsDefault.Db.GetString(DeliveryDetailsSelect2, 21, m__DeliveryInstructionsIsNull)
            m_OrderPickup = dsDefault.Db.GetBoolean(DeliveryDetailsSelect2, 22, m__OrderPickupIsNull)
            m_OrderNo = dsDefault.Db.GetString(DeliveryDetailsSelect2, 8, m__OrderNoIsNull)
            m_CompanyID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 9, m__CompanyIDIsNull)
            m_OrderHalfPackaged = dsDefault.Db.GetBoolean(DeliveryDetailsSelect2, 18, m__OrderHalfPackagedIsNull)
            m_OrderPackaged = dsDefault.Db.GetBoolean(DeliveryDetailsSelect2, 19, m__OrderPackagedIsNull)
            m_OrderPickup = dsDefault.Db.GetBoolean(DeliveryDetailsSelect2, 22, m__OrderPickupIsNull)
            m_CompanyName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 10, m__CompanyNameIsNull)
            m_CompanyAddress = dsDefault.Db.GetString(DeliveryDetailsSelect2, 11, m__CompanyAddressIsNull)
            m_CompanyCreditDays = dsDefault.Db.GetString(DeliveryDetailsSelect2, 12, m__CompanyCreditDaysIsNull)
            m_SuburbID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 13, m__SuburbIDIsNull)
            m_StateID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 15, m__StateIDIsNull)
            m_StateName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 16, m__StateNameIsNull)
            m_SuburbName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 14, m__SuburbNameIsNull)
            m_SuburbPostcode = dsDefault.Db.GetString(DeliveryDetailsSelect2, 17, m__SuburbPostcodeIsNull)
            m_VehicleID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 1, m__VehicleIDIsNull)
            m_EmployeeID = dsDefault.Db.GetInt32(DeliveryDetailsSelect2, 3, m__EmployeeIDIsNull)
            m_DeliveryDate = dsDefault.Db.GetDateTime(DeliveryDetailsSelect2, 6, m__DeliveryDateIsNull)
            m_EmployeeFirstName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 4, m__EmployeeFirstNameIsNull)
            m_EmployeeLastName = dsDefault.Db.GetString(DeliveryDetailsSelect2, 5, m__EmployeeLastNameIsNull)
            m_CarPlate = dsDefault.Db.GetString(DeliveryDetailsSelect2, 2, m__CarPlateIsNull)
            ' Must run before the row is built, because lines below copy m_OrderTotalWeight and
            ' m_OrderTotalCost; it costs one extra query per copied record.
            GetOrderTotalCost(m_OrderID)
            ' A new row for each record, because the previous one now belongs to the table.
            rowDeliveryDetails = DeliveryViewSet.DeliveryDetails.NewDeliveryDetailsRow()
            ' IIf evaluates both branches and returns Object, so each cell receives either DBNull
            ' or the boxed buffer value.
            rowDeliveryDetails.Item("DeliveryID") = IIf(m__DeliveryIDIsNull, Convert.DBNull, m_DeliveryID)
            rowDeliveryDetails.Item("VehicleID") = IIf(m__VehicleIDIsNull, Convert.DBNull, m_VehicleID)
            rowDeliveryDetails.Item("CarPlate") = IIf(m__CarPlateIsNull, Convert.DBNull, m_CarPlate)
            rowDeliveryDetails.Item("EmployeeID") = IIf(m__EmployeeIDIsNull, Convert.DBNull, m_EmployeeID)
            rowDeliveryDetails.Item("EmployeeFirstName") = IIf(m__EmployeeFirstNameIsNull, Convert.DBNull, m_EmployeeFirstName)
            rowDeliveryDetails.Item("EmployeeLastName") = IIf(m__EmployeeLastNameIsNull, Convert.DBNull, m_EmployeeLastName)
            rowDeliveryDetails.Item("DeliveryDate") = IIf(m__DeliveryDateIsNull, Convert.DBNull, m_DeliveryDate)
            rowDeliveryDetails.Item("OrderID") = IIf(m__OrderIDIsNull, Convert.DBNull, m_OrderID)
            rowDeliveryDetails.Item("OrderNo") = IIf(m__OrderNoIsNull, Convert.DBNull, m_OrderNo)
            rowDeliveryDetails.Item("CompanyID") = IIf(m__CompanyIDIsNull, Convert.DBNull, m_CompanyID)
            rowDeliveryDetails.Item("CompanyName") = IIf(m__CompanyNameIsNull, Convert.DBNull, m_CompanyName)
            rowDeliveryDetails.Item("CompanyAddress") = IIf(m__CompanyAddressIsNull, Convert.DBNull, m_CompanyAddress)
            rowDeliveryDetails.Item("CompanyCreditDays") = IIf(m__CompanyCreditDaysIsNull, Convert.DBNull, m_CompanyCreditDays)
            rowDeliveryDetails.Item("SuburbID") = IIf(m__SuburbIDIsNull, Convert.DBNull, m_SuburbID)
            rowDeliveryDetails.Item("SuburbName") = IIf(m__SuburbNameIsNull, Convert.DBNull, m_SuburbName)
            rowDeliveryDetails.Item("StateID") = IIf(m__StateIDIsNull, Convert.DBNull, m_StateID)
            rowDeliveryDetails.Item("StateName") = IIf(m__StateNameIsNull, Convert.DBNull, m_StateName)
            rowDeliveryDetails.Item("SuburbPostcode") = IIf(m__SuburbPostcodeIsNull, Convert.DBNull, m_SuburbPostcode)
            ' Assigned without a null check; both totals are numbers, and 0 when the order has no
            ' detail lines.
            rowDeliveryDetails.OrderTotalWeight = m_OrderTotalWeight
            rowDeliveryDetails.OrderTotalCost = m_OrderTotalCost
            rowDeliveryDetails.Item("OrderHalfPackaged") = IIf(m__OrderHalfPackagedIsNull, Convert.DBNull, m_OrderHalfPackaged)
            rowDeliveryDetails.Item("OrderPackaged") = IIf(m__OrderPackagedIsNull, Convert.DBNull, m_OrderPackaged)
            rowDeliveryDetails.Item("DeliveryPriority") = IIf(m__DeliveryPriorityIsNull, Convert.DBNull, m_DeliveryPriority)
            rowDeliveryDetails.Item("DeliveryInstructions") = IIf(m__DeliveryInstructionsIsNull, Convert.DBNull, m_DeliveryInstructions)
            rowDeliveryDetails.Item("OrderPickup") = IIf(m__OrderPickupIsNull, Convert.DBNull, m_OrderPickup)
            ' Rows are added and accepted one at a time, so a failure mid-read leaves the rows
            ' already copied in the table.
            AddRowDeliverydetails()
            iRowCount += 1
            cmDeliveryDetailsSelect2.HasMoreRows = DeliveryDetailsSelect2.Read()
        End While
        ' Reached only when the loop ends normally; Cleanup then disposes dsDefault, and Fill and
        ' FillPage call it again from their Finally blocks.
        DeliveryDetailsSelect2.Close()
        dsDefault.CloseConnection(connDeliveryDetailsSelect2)
        Cleanup()
    End Sub

#End Region

    '** Fetch the OrderTotalCost and OrderTotalWeight for this order
    Protected Sub GetOrderTotalCost(ByVal OrderID As Integer)
        ' Per detail line, the price is unit price (ordinal 4) times quantity (ordinal 5), or
        ' times weight (ordinal 2) when OrderItemWeightBased (ordinal 3) is true. The weight is
        ' added to the total on every line. Example: a line of 3 at 2.50 with weight 0.5, plus a
        ' weight-based line of 1.2 at 10, gives cost 7.50 + 12 = 19.50 and weight 1.7.
        m_OrderTotalCost = 0
        m_OrderTotalWeight = 0
        connOrdersDetailsSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersDetailsSelect1 = connOrdersDetailsSelect1.GetCommand("SELECT [OrderID], [ProductID], [OrderItemWeight], [OrderItemWeightBased], [ItemUnitPrice], [OrderItemQuantity] FROM [OrdersDetails] WHERE [OrderID] = @OrderID ORDER BY [OrderID] ", False)
        ' The parameter is added only when the command has none, so a command already carrying
        ' @OrderID keeps a single one.
        If cmOrdersDetailsSelect1.IDbCommand.Parameters.Count = 0 Then
            cmOrdersDetailsSelect1.IDbCommand.Parameters.Add(New SqlClient.SqlParameter("@OrderID", SqlDbType.Int))
        End If
        cmOrdersDetailsSelect1.SetParameter(0, OrderID)
        cmOrdersDetailsSelect1.ErrorMask = ErrorMask.NoErrors
        OrdersDetailsSelect1 = cmOrdersDetailsSelect1.FetchData()
        ' Besides running out of rows, the loop stops at the first line whose OrderID differs from
        ' the one requested.
        While ((cmOrdersDetailsSelect1.HasMoreRows) AndAlso OrdersDetailsSelect1.GetInt32(0) = OrderID)
            If Not OrdersDetailsSelect1.GetBoolean(3) Then
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(5) * OrdersDetailsSelect1.GetDecimal(4)
            Else
                m_ItemTotalPrice = OrdersDetailsSelect1.GetDecimal(2) * OrdersDetailsSelect1.GetDecimal(4)
            End If
            m_OrderTotalCost += m_ItemTotalPrice
            ' Weight is summed whether or not the line is priced by weight.
            m_OrderTotalWeight += OrdersDetailsSelect1.GetDecimal(2)
            cmOrdersDetailsSelect1.HasMoreRows = OrdersDetailsSelect1.Read()
        End While
        ' Closed outside any Finally, so an exception in the loop leaves this reader and
        ' connection open.
        OrdersDetailsSelect1.Close()
        dsDefault.CloseConnection(connOrdersDetailsSelect1)
    End Sub

    '** Close and dispose of all datastores
    Protected Sub Cleanup()
        ' Disposes the DataStore that all three selects draw their connections from.
        dsDefault.Dispose()
    End Sub

    Private Sub AddRowDeliverydetails()
        ' AcceptChanges leaves each row Unchanged, so the filled table reports no pending inserts.
        DeliveryViewSet.DeliveryDetails.AddDeliveryDetailsRow(rowDeliveryDetails)
        rowDeliveryDetails.AcceptChanges()
    End Sub

    ''' <summary>
    ''' The setter converts the text at once, so a new filter affects the next Fill, FillPage or
    ''' GetRecordCount.
    ''' </summary>
    Public Property [Filter]() As String Implements IDeliveryViewDataAdapter.Filter
        Get
            Return filterCondition
        End Get
        Set(ByVal Value As String)
            filterCondition = Value
            filterString = QueryHelper.AddFilterString(filterCondition)
        End Set
    End Property

    ''' <summary>
    ''' Stored as given and turned into SQL only at the next Fill or FillPage. Every element must be
    ''' an OrderAttribute, or the For Each cast in GetOrderString throws, and Nothing makes that
    ''' method throw when it reads Count.
    ''' </summary>
    Public Property [Order]() As ArrayList Implements IDeliveryViewDataAdapter.Order
        Get
            Return orderArray
        End Get
        Set(ByVal Value As ArrayList)
            orderArray = Value
        End Set
    End Property

    Private Sub Init_order_Deliverydetails()
        ' Assigned through the property, which simply stores the list.
        Order = New ArrayList()
    End Sub

    ''' <summary>
    ''' Two keys, OrderNo ascending then DeliveryDate descending, give " ORDER BY  T2.[OrderNo],
    ''' T6.[DeliveryDate] DESC"; an empty list gives "". The leading space matters because the
    ''' result follows "= 0" directly.
    ''' </summary>
    Public Shared Function [GetOrderString](ByVal ListOrder As ArrayList) As String
        Dim OrderString As String = ""
        Dim Separator As String = ""
        If (ListOrder.Count > 0) Then
            Separator = " ORDER BY "
        End If
        Dim oa As OrderAttribute
        For Each oa In ListOrder
            If oa.OrderAttributeAscending Then
                OrderString &= Separator & " " & oa.OrderAttributeString
            Else
                OrderString &= Separator & " " & oa.OrderAttributeString & " DESC"
            End If
            Separator = ", "
        Next
        Return OrderString
    End Function

    ''' <summary>
    ''' Each value is both the column ordinal in the fill query and the index into attributeNames,
    ''' so these three must stay in step.
    ''' </summary>
    Public Enum Attribute As Integer
        DeliveryID = 0
        VehicleID = 1
        CarPlate = 2
        EmployeeID = 3
        EmployeeFirstName = 4
        EmployeeLastName = 5
        DeliveryDate = 6
        OrderID = 7
        OrderNo = 8
        CompanyID = 9
        CompanyName = 10
        CompanyAddress = 11
        CompanyCreditDays = 12
        SuburbID = 13
        SuburbName = 14
        StateID = 15
        StateName = 16
        SuburbPostcode = 17
        OrderHalfPackaged = 18
        OrderPackaged = 19
        DeliveryPriority = 20
        DeliveryInstructions = 21
        OrderPickup = 22
    End Enum

    ''' <summary>
    ''' A value outside 0 to 22 throws IndexOutOfRangeException from the array lookup.
    ''' </summary>
    Public Shared Function [GetAttributeName](ByVal attribute As Attribute) As String
        Return (attributeNames(attribute))
    End Function

    ''' <summary>
    ''' Qualified with the aliases T1 to T8 used in the queries, so these names are valid only
    ''' inside those joins.
    ''' </summary>
    Private Shared attributeNames As String() = { _
         "T1.[DeliveryID]", "T6.[VehicleID]", "T8.[CarPlate]", "T6.[EmployeeID]", _
         "T7.[EmployeeFirstName]", "T7.[EmployeeLastName]", "T6.[DeliveryDate]", _
         "T1.[OrderID]", "T2.[OrderNo]", "T2.[CompanyID]", "T3.[CompanyName]", _
         "T3.[CompanyAddress]", "T3.[CompanyCreditDays]", "T3.[SuburbID]", _
         "T5.[SuburbName]", "T3.[StateID]", "T4.[StateName]", "T5.[SuburbPostcode]", _
         "T2.[OrderHalfPackaged]", "T2.[OrderPackaged]", "T1.[DeliveryPriority]", _
         "T1.[DeliveryInstructions]", "T2.[OrderPickup]" _
         }

#Region " Class Methods Code "

    ''' <summary>
    ''' Also filled from the thread's named data slot by Initialize when left unset.
    ''' </summary>
    Public Property [Transaction]() As System.Data.IDbTransaction Implements IDeliveryViewDataAdapter.Transaction
        Get
            Return (daCurrentTransaction)
        End Get
        Set(ByVal Value As System.Data.IDbTransaction)
            daCurrentTransaction = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs at the start of each fill, so values from a previous fill do not carry over into the
    ''' buffers.
    ''' </summary>
    Private Sub Initialize()
        '** This method is used by both Fill overloads
        resourceManager = Deklarit.Utils.ResourceManager.Instance
        m_RecordCount = 0
        scmdbuf = ""
        m__DeliveryIDIsNull = False
        m_DeliveryID = Nothing
        m__VehicleIDIsNull = False
        m_VehicleID = Nothing
        m__CarPlateIsNull = False
        m_CarPlate = ""
        m__EmployeeIDIsNull = False
        m_EmployeeID = Nothing
        m__EmployeeFirstNameIsNull = False
        m_EmployeeFirstName = ""
        m__EmployeeLastNameIsNull = False
        m_EmployeeLastName = ""
        m__DeliveryDateIsNull = False
        m_DeliveryDate = Nothing
        m__OrderIDIsNull = False
        m_OrderID = Nothing
        m__OrderNoIsNull = False
        m_OrderNo = ""
        m__CompanyIDIsNull = False
        m_CompanyID = Nothing
        m__CompanyNameIsNull = False
        m_CompanyName = ""
        m__CompanyAddressIsNull = False
        m_CompanyAddress = ""
        m__CompanyCreditDaysIsNull = False
        m_CompanyCreditDays = ""
        m__SuburbIDIsNull = False
        m_SuburbID = Nothing
        m__SuburbNameIsNull = False
        m_SuburbName = ""
        m__StateIDIsNull = False
        m_StateID = Nothing
        m__StateNameIsNull = False
        m_StateName = ""
        m__SuburbPostcodeIsNull = False
        m_SuburbPostcode = ""
        m__OrderHalfPackagedIsNull = False
        m_OrderHalfPackaged = Nothing
        m__OrderPackagedIsNull = False
        m_OrderPackaged = Nothing
        m__DeliveryPriorityIsNull = False
        m_DeliveryPriority = Nothing
        m__DeliveryInstructionsIsNull = False
        m_DeliveryInstructions = ""
        m__OrderPickupIsNull = False
        m_OrderPickup = Nothing
        m_OrderTotalCost = Nothing
        m_OrderTotalWeight = Nothing
        m_ItemTotalPrice = Nothing
        ' An explicitly set transaction wins; once taken from the thread slot, the value stays for
        ' later fills on this instance.
        If Transaction Is Nothing Then
            Transaction = CType(Threading.Thread.GetData(Threading.Thread.GetNamedDataSlot("_Deklarit_Transaction")), IDbTransaction)
        End If
    End Sub

#End Region

#Region " DeliveryDetailsSelect1 DataReader "

    ''' <summary>
    ''' Connections, commands and readers live in instance fields shared between methods rather than
    ''' in locals.
    ''' </summary>
    Private connDeliveryDetailsSelect1 As ReadOnlyConnection
    Private cmDeliveryDetailsSelect1 As ReadOnlyCommand
    Private DeliveryDetailsSelect1 As IDataReader
    Private connDeliveryDetailsSelect2 As ReadOnlyConnection
    Private cmDeliveryDetailsSelect2 As ReadOnlyCommand
    Private DeliveryDetailsSelect2 As IDataReader
    Private connOrdersDetailsSelect1 As ReadOnlyConnection
    Private cmOrdersDetailsSelect1 As ReadOnlyCommand
    Private OrdersDetailsSelect1 As IDataReader

#End Region

#End Region

End Class

''' <summary>
''' What callers reach on DeliveryViewDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IDeliveryViewDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  ''' <summary>
  ''' Declared Overloads; the adapter's Fill(DataSet) implements both this member and
  ''' IDataAdapter.Fill.
  ''' </summary>
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  ''' <summary>
  ''' Implemented by FillPage(DataSet, Integer, Integer), which returns 0 rather than a row count.
  ''' </summary>
  Function FillPage(ByVal dataSet As System.Data.DataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  ''' <summary>
  ''' Raw filter text; the adapter converts it for its WHERE clause when the property is set.
  ''' </summary>
  Property Filter() As String
  ''' <summary>
  ''' List of OrderAttribute sort keys, applied at the next fill.
  ''' </summary>
  Property Order() As ArrayList
  ''' <summary>
  ''' Transaction whose connection the main fill query uses.
  ''' </summary>
  Property Transaction() As System.Data.IDbTransaction
#End Region
End Interface
