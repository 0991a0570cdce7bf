Imports System.Globalization
Imports Deklarit.Data

Partial Public Class OrdersDataAdapter
    Inherits MarshalByRefObject
    Implements IDataAdapter, IOrdersDataAdapter

    ''' <summary>
    ''' Dataset that every Fill and Update call works on. Each entry point first sets it to a new
    ''' empty OrdersDataSet through InitializeMembers, then replaces it with the caller's dataset,
    ''' so rows are loaded straight into the caller's object.
    ''' </summary>
    Public OrdersSet As OrdersDataSet
    ''' <summary>
    ''' Transaction handed to GetReadWriteConnection when Update opens its connection. It stays
    ''' Nothing unless a caller sets the Transaction property.
    ''' </summary>
    Public daCurrentTransaction As IDbTransaction
    Public rowOrdersDetails As RALBETO.OrdersDataSet.OrdersDetailsRow
    ''' <summary>
    ''' Shared current order row. The Fill methods use it as a detached row that carries only the
    ''' search key, and Update uses it as its loop variable, so during a save it points at the row
    ''' being written.
    ''' </summary>
    Public rowOrders As RALBETO.OrdersDataSet.OrdersRow
    ''' <summary>
    ''' Parameters that redirect the parameterless typed Fill to a single-order load. Element 0 must
    ''' hold the order ID, because Fill parses its Value through ToString and Integer.Parse.
    ''' </summary>
    Public fillDataParameters() As System.Data.SqlClient.SqlParameter

    Private m__OrderTotalItemOrderedPrevious As Integer
    Private m__OrderTotalItemPickedWeightPrevious As Integer
    Private m__OrderTotalItemPickedPrevious As Integer
    Private m_ProductTypeID As Integer
    Private m_ProductPackagingID As Integer
    Private m_CompanyTypeID As Short
    Private m_OrderTotalCostWithDiscount As Decimal
    Private m_ItemTotalPrice As Decimal
    Private m_ItemtotalCost As Decimal
    Private m__OrderItemQuantityPrevious As Decimal
    Private m__OrderItemWeightPrevious As Decimal
    Private m__ItemTotalPricePrevious As Decimal
    Private m__ItemQuantityPrevious As Decimal
    Private m__OrderTotalWeightPrevious As Decimal
    Private m__OrderTotalCostPrevious As Decimal
    Private m__OrderTotalCostWithDiscountPrevious As Decimal
    Private scmdbuf As String
    ''' <summary>
    ''' Read by FillByOrderID after the load and Cleanup have run. Zero there means no order matched
    ''' the requested ID; that becomes False, or an OrdersNotFoundException when reached through
    ''' Fill.
    ''' </summary>
    Private RcdFound14 As Short
    Private RcdFound22 As Short
    ''' <summary>
    ''' Checked by Update for each changed row that is not newly added. True sends the row to Delete
    ''' and False to UpdateOrders.
    ''' </summary>
    Private _Gxremove As Boolean
    Private _Gxremove89 As Boolean
    Private Gx_mode As StatementType
    Private sMode22 As StatementType
    Private sMode14 As StatementType
    Private m__ProductTypeIDIsNull As Boolean
    Private m__ProductPackagingIDIsNull As Boolean
    Private m__CompanyTypeIDIsNull As Boolean
    Private _Condition As Boolean
    ''' <summary>
    ''' Store that supplies both the read-only connections for the loads and counts and the
    ''' read-write connection for Update. InitializeMembers rebuilds it on every public call from
    ''' Configuration.ConnectionString with the SQL Server handler.
    ''' </summary>
    Private dsDefault As Deklarit.Data.DataStore
    Private resourceManager As System.Resources.ResourceManager
    Private connOrdersSelect1 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersSelect1 As Deklarit.Data.ReadOnlyCommand
    Private OrdersSelect1 As System.Data.IDataReader
    Private connOrdersSelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersSelect2 As Deklarit.Data.ReadOnlyCommand
    Private OrdersSelect2 As System.Data.IDataReader
    Private connDefault As Deklarit.Data.ReadWriteConnection
    Private connOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersDetailsSelect2 As Deklarit.Data.ReadOnlyCommand
    Private OrdersDetailsSelect2 As System.Data.IDataReader
    Private connOrdersSelect5 As Deklarit.Data.ReadOnlyConnection
    Private cmOrdersSelect5 As Deklarit.Data.ReadOnlyCommand
    Private OrdersSelect5 As System.Data.IDataReader

    Private m__OrderItemWeightOriginal As Object
    Private m__InPickingListOriginal As Object
    Private m__OrderItemWeightBasedOriginal As Object
    Private m__OrderItemTypeOriginal As Object
    Private m__ItemUnitPriceOriginal As Object
    Private m__ItemQuantityOriginal As Object
    Private m__OrderItemQuantityOriginal As Object
    Private m__ProductPickOriginal As Object
    Private m__PriceChangeReasonOriginal As Object
    Private m__OrderItemNoteOriginal As Object
    Private m__OrderDetailsIDOriginal As Object
    Private m__OrderItemPickInfoOriginal As Object
    Private m__OrderItemStatusCodeOriginal As Object
    Private m__OrderItemReadyOriginal As Object
    Private m__OrderDiscountOriginal As Object
    Private m__OrderNoteOriginal As Object
    Private m__OrderDeliveryOriginal As Object
    Private m__OrderExportedOriginal As Object
    Private m__OrderReadyOriginal As Object
    Private m__OrderPrintedOriginal As Object
    Private m__OrderSlipOriginal As Object
    Private m__OrderLockedOriginal As Object
    Private m__OrderHalfPackagedOriginal As Object
    Private m__OrderPackagedOriginal As Object
    Private m__OrderPickupOriginal As Object
    Private m__CreditInvoiceNumOriginal As Object
    Private m__CreditNoteOriginal As Object
    Private m__OrderNoOriginal As Object
    Private m__OrderedDateOriginal As Object
    Private m__OrderInstructionsOriginal As Object
    Private m__OrderCartonCountOriginal As Object
    Private m__OrderHookCountOriginal As Object
    Private m__OrderCheckoutDateOriginal As Object
    Private m__OrderAccountIDOriginal As Object
    Private m__OrderInactiveOriginal As Object
    Private m__OrderLockDateTimeOriginal As Object
    Private m__EmployeeIDOriginal As Object
    Private m__SalesRepIDOriginal As Object
    Private m__CompanyIDOriginal As Object
    Private m__OrdersLocationIDOriginal As Object
    Private m__CreditReasonIDOriginal As Object
    Private m__FreightCompanyIDOriginal As Object


    ''' <summary>
    ''' The constructor sets up nothing, so every public method calls InitializeMembers itself
    ''' before touching OrdersSet or dsDefault.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Resets per-call state in a fixed order: a fresh dataset, then Initialize, then a new
    ''' DataStore. Callers that load data overwrite OrdersSet right after this call, so the empty
    ''' dataset created here is only kept when no dataset is supplied.
    ''' </summary>
    Private Sub InitializeMembers()
        OrdersSet = New RALBETO.OrdersDataSet
        Initialize()
        dsDefault = New Deklarit.Data.DataStore(New Deklarit.Data.SqlServerHandler, Configuration.ConnectionString)
    End Sub

    ''' <summary>
    ''' Lets a caller supply a transaction for Update to pass to its read-write connection. Setting
    ''' it has no effect on the Fill or count methods shown here.
    ''' </summary>
    Public Property Transaction() As System.Data.IDbTransaction
        Set(ByVal Value As IDbTransaction)
            daCurrentTransaction = Value
        End Set
        Get
            Return daCurrentTransaction
        End Get
    End Property

    ''' <summary>
    ''' Always reports Passthrough, and the setter discards its value, so callers cannot change
    ''' mapping behavior.
    ''' </summary>
    Public Property MissingMappingAction() As System.Data.MissingMappingAction Implements System.Data.IDataAdapter.MissingMappingAction
        Get
            Return System.Data.MissingMappingAction.Passthrough
        End Get
        Set(ByVal Value As System.Data.MissingMappingAction)
        End Set
    End Property

    ''' <summary>
    ''' Always reports Ignore, and the setter discards its value.
    ''' </summary>
    Public Property MissingSchemaAction() As System.Data.MissingSchemaAction Implements System.Data.IDataAdapter.MissingSchemaAction
        Get
            Return System.Data.MissingSchemaAction.Ignore
        End Get
        Set(ByVal Value As System.Data.MissingSchemaAction)
        End Set
    End Property

    ''' <summary>
    ''' Returns a new empty collection on each read, so mappings added to it are never kept or used.
    ''' </summary>
    Public ReadOnly Property TableMappings() As ITableMappingCollection Implements System.Data.IDataAdapter.TableMappings
        Get
            Dim mappings As New System.Data.Common.DataTableMappingCollection
            Return mappings
        End Get
    End Property

    Public Overridable Function FillSchema(ByVal dataSet As System.Data.DataSet, ByVal schemaType As System.Data.SchemaType) As System.Data.DataTable() Implements System.Data.IDataAdapter.FillSchema
        Dim tables(dataSet.Tables.Count - 1) As DataTable
        dataSet.Tables.CopyTo(tables, 0)
        Return tables
    End Function

    ''' <summary>
    ''' Reads the OrderID column from the record, converts it with CInt, and delegates to the
    ''' order-ID Fill. That overload throws when the order is missing.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As RALBETO.OrdersDataSet, ByVal dataRecord As System.Data.IDataRecord) As Integer
        Return Me.Fill(dataSet, CInt(dataRecord.Item("OrderID")))
    End Function

    Public Overridable Overloads Function Fill(ByVal dataSet As RALBETO.OrdersDataSet, ByVal dataRecord As System.Data.DataRow) As Integer
        Return Me.Fill(dataSet, CInt(dataRecord.Item("OrderID")))
    End Function

    ''' <summary>
    ''' Loads one order by key. It returns True when the order was found and False otherwise,
    ''' leaving the not-found decision to the caller.
    ''' </summary>
    Public Overridable Function FillByOrderID(ByVal dataSet As OrdersDataSet, ByVal orderID As Integer) As Boolean
        InitializeMembers()
        Me.OrdersSet = dataSet

        ' NewOrdersRow creates a row that is not added to the Orders table. It only carries the
        ' key in rowOrders for LoadTableOrders to use.
        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.OrderID = orderID

        Try
            LoadTableOrders()
            ' Marks every loaded row as Unchanged. Without this, Update would see the loaded rows
            ' as changed and could try to insert them again.
            dataSet.AcceptChanges()
        Finally
            ' Cleanup runs even when the load throws. The found flag is read only after it has
            ' run.
            Cleanup()
        End Try

        If RcdFound14 = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Turns a missing order into an OrdersNotFoundException, with the message from the "inex"
    ''' resource formatted under the invariant culture using "Orders". On success it returns 1, the
    ''' one order loaded.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As OrdersDataSet, ByVal orderID As Integer) As Integer
        If Not FillByOrderID(dataSet, orderID) Then _
            Throw New OrdersNotFoundException(String.Format(CultureInfo.InvariantCulture, resourceManager.GetString("inex"), New Object() {"Orders"}))

        Return 1
    End Function

    ''' <summary>
    ''' Two modes. When fillDataParameters is set, it loads the single order named by its first
    ''' value and throws if that order does not exist. Otherwise it loads every order.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As RALBETO.OrdersDataSet) As Integer

        If Not fillDataParameters Is Nothing AndAlso Not fillDataParameters(0).Value Is Nothing Then
            Return Fill(dataSet, Integer.Parse(fillDataParameters(0).Value.ToString))
        Else
            Try
                InitializeMembers()
                Me.OrdersSet = dataSet
                Dim rowsBefore As Integer = dataSet.Orders.Rows.Count

                ' Start row 0 with maxRows -1 is the pair every non-paged Fill passes. The
                ' FillPage variants pass the caller's startRow and maxRows instead.
                LoadChildOrders(0, -1)
                dataSet.AcceptChanges()
                Return dataSet.Orders.Rows.Count - rowsBefore
            Finally
                Cleanup()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Loads the orders of one freight company into the caller's dataset and returns 0. The
    ''' company, employee, sales-rep, location and credit-reason variants follow the same steps and
    ''' differ only in the key column and load routine.
    ''' </summary>
    Public Overridable Function FillByFreightCompanyID(ByVal dataSet As OrdersDataSet, ByVal freightCompanyID As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        ' Only the filter column is set on the detached row. LoadByFreightCompanyID is called
        ' right after, while rowOrders still holds this value.
        rowOrders.FreightCompanyID = freightCompanyID


        Try
            LoadByFreightCompanyID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Paged form of the freight-company load. For example, startRow 20 with maxRows 10 is passed
    ''' unchanged to LoadByFreightCompanyID, where the non-paged form passes 0 and -1.
    ''' </summary>
    Public Overridable Function FillPageByFreightCompanyID(ByVal dataSet As OrdersDataSet, ByVal freightCompanyID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.FreightCompanyID = freightCompanyID

        Try
            LoadByFreightCompanyID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Returns how many orders reference the freight company, without loading any rows. This is
    ''' useful for sizing the pages requested through FillPageByFreightCompanyID.
    ''' </summary>
    Public Overridable Function GetRecordCountByFreightCompanyID(ByVal freightCompanyID As Integer) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountByFreightCompanyID(freightCompanyID)
        Finally
            Cleanup()
        End Try
    End Function


    ''' <summary>
    ''' Each count method reuses the connOrdersSelect1, cmOrdersSelect1 and OrdersSelect1 fields.
    ''' Two counts running at the same time on one instance would overwrite each other's connection
    ''' and reader.
    ''' </summary>
    Private Function GetInternalRecordCountByFreightCompanyID(ByVal freightCompanyID As Integer) As Integer
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        OrdersSelect1 = Nothing
        Try
            ' With NOLOCK, the count reads without taking shared locks and can include uncommitted
            ' changes. It can therefore differ from what a later Fill returns.
            cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM [Orders] (NOLOCK) WHERE [FreightCompanyID] = @FreightCompanyID ", False)

            ' The parameter is added only when the command has none, so a command that already carries
            ' @FreightCompanyID keeps that one parameter. SetParameter(0, ...) then replaces only its
            ' value.
            If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@FreightCompanyID", SqlDbType.Int))
            cmOrdersSelect1.SetParameter(0, freightCompanyID)

            OrdersSelect1 = cmOrdersSelect1.FetchData()
            ' A NULL in the first column yields 0; otherwise the count is read as Int32. Both branches
            ' close the reader and return the connection before returning.
            If OrdersSelect1.IsDBNull(0) Then
                Dim RecordCount As Integer = 0
                OrdersSelect1.Close()
                dsDefault.CloseConnection(connOrdersSelect1)
                Return RecordCount
            Else
                Dim RecordCount As Integer = OrdersSelect1.GetInt32(0)
                OrdersSelect1.Close()
                dsDefault.CloseConnection(connOrdersSelect1)
                Return RecordCount
            End If
        Catch
            If Not OrdersSelect1 Is Nothing Then OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sales-rep variant: the filter column is SalesRepID, and the matching count method runs the
    ''' same COUNT query against that column.
    ''' </summary>
    Public Overridable Function FillBySalesRepID(ByVal dataSet As OrdersDataSet, ByVal salesRepID As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.SalesRepID = salesRepID


        Try
            LoadBySalesRepID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function FillPageBySalesRepID(ByVal dataSet As OrdersDataSet, ByVal salesRepID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.SalesRepID = salesRepID

        Try
            LoadBySalesRepID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function GetRecordCountBySalesRepID(ByVal salesRepID As Integer) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountBySalesRepID(salesRepID)
        Finally
            Cleanup()
        End Try
    End Function


    ''' <summary>
    ''' The count is taken from the first column of the single result row, the same way as the
    ''' freight-company count.
    ''' </summary>
    Private Function GetInternalRecordCountBySalesRepID(ByVal salesRepID As Integer) As Integer
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM [Orders] (NOLOCK) WHERE [SalesRepID] = @SalesRepID ", False)

        If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@SalesRepID", SqlDbType.Int))
        cmOrdersSelect1.SetParameter(0, salesRepID)

        OrdersSelect1 = cmOrdersSelect1.FetchData()
        If OrdersSelect1.IsDBNull(0) Then
            Dim RecordCount As Integer = 0
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        Else
            Dim RecordCount As Integer = OrdersSelect1.GetInt32(0)
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        End If
    End Function


    ''' <summary>
    ''' Credit-reason variant: the filter is on CreditReasonID, loaded through LoadByCreditReasonID.
    ''' </summary>
    Public Overridable Function FillByCreditReasonID(ByVal dataSet As OrdersDataSet, ByVal creditReasonID As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.CreditReasonID = creditReasonID

        Try
            LoadByCreditReasonID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function FillPageByCreditReasonID(ByVal dataSet As OrdersDataSet, ByVal creditReasonID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.CreditReasonID = creditReasonID

        Try
            LoadByCreditReasonID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function GetRecordCountByCreditReasonID(ByVal creditReasonID As Integer) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountByCreditReasonID(creditReasonID)
        Finally
            Cleanup()
        End Try
    End Function


    Private Function GetInternalRecordCountByCreditReasonID(ByVal creditReasonID As Integer) As Integer
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM [Orders] (NOLOCK) WHERE [CreditReasonID] = @CreditReasonID ", False)

        If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CreditReasonID", SqlDbType.Int))
        cmOrdersSelect1.SetParameter(0, creditReasonID)

        OrdersSelect1 = cmOrdersSelect1.FetchData()
        If OrdersSelect1.IsDBNull(0) Then
            Dim RecordCount As Integer = 0
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        Else
            Dim RecordCount As Integer = OrdersSelect1.GetInt32(0)
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        End If
    End Function


    ''' <summary>
    ''' Location variant: the filter is on OrdersLocationID. As with the other keyed loads, the
    ''' return value is always 0.
    ''' </summary>
    Public Overridable Function FillByOrdersLocationID(ByVal dataSet As OrdersDataSet, ByVal ordersLocationID As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.OrdersLocationID = ordersLocationID

        Try
            LoadByOrdersLocationID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function FillPageByOrdersLocationID(ByVal dataSet As OrdersDataSet, ByVal ordersLocationID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.OrdersLocationID = ordersLocationID

        Try
            LoadByOrdersLocationID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function GetRecordCountByOrdersLocationID(ByVal ordersLocationID As Integer) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountByOrdersLocationID(ordersLocationID)
        Finally
            Cleanup()
        End Try
    End Function


    Private Function GetInternalRecordCountByOrdersLocationID(ByVal ordersLocationID As Integer) As Integer
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM [Orders] (NOLOCK) WHERE [OrdersLocationID] = @OrdersLocationID ", False)

        If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@OrdersLocationID", SqlDbType.Int))
        cmOrdersSelect1.SetParameter(0, ordersLocationID)

        OrdersSelect1 = cmOrdersSelect1.FetchData()
        If OrdersSelect1.IsDBNull(0) Then
            Dim RecordCount As Integer = 0
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        Else
            Dim RecordCount As Integer = OrdersSelect1.GetInt32(0)
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        End If
    End Function


    ''' <summary>
    ''' Company variant: the filter is on CompanyID, loaded through LoadByCompanyID.
    ''' </summary>
    Public Overridable Function FillByCompanyID(ByVal dataSet As OrdersDataSet, ByVal companyID As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.CompanyID = companyID

        Try
            LoadByCompanyID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function FillPageByCompanyID(ByVal dataSet As OrdersDataSet, ByVal companyID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.CompanyID = companyID

        Try
            LoadByCompanyID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function GetRecordCountByCompanyID(ByVal companyID As Integer) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountByCompanyID(companyID)
        Finally
            Cleanup()
        End Try
    End Function


    Private Function GetInternalRecordCountByCompanyID(ByVal companyID As Integer) As Integer
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM [Orders] (NOLOCK) WHERE [CompanyID] = @CompanyID ", False)

        If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@CompanyID", SqlDbType.Int))
        cmOrdersSelect1.SetParameter(0, companyID)

        OrdersSelect1 = cmOrdersSelect1.FetchData()
        If OrdersSelect1.IsDBNull(0) Then
            Dim RecordCount As Integer = 0
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        Else
            Dim RecordCount As Integer = OrdersSelect1.GetInt32(0)
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        End If
    End Function


    ''' <summary>
    ''' Employee variant: the filter is on EmployeeID, loaded through LoadByEmployeeID.
    ''' </summary>
    Public Overridable Function FillByEmployeeID(ByVal dataSet As OrdersDataSet, ByVal employeeID As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.EmployeeID = employeeID

        Try
            LoadByEmployeeID(0, -1)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function FillPageByEmployeeID(ByVal dataSet As OrdersDataSet, ByVal employeeID As Integer, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
        InitializeMembers()
        Me.OrdersSet = dataSet

        rowOrders = OrdersSet.Orders.NewOrdersRow()
        rowOrders.EmployeeID = employeeID

        Try
            LoadByEmployeeID(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try

        Return 0
    End Function

    Public Overridable Function GetRecordCountByEmployeeID(ByVal employeeID As Integer) As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCountByEmployeeID(employeeID)
        Finally
            Cleanup()
        End Try
    End Function


    Private Function GetInternalRecordCountByEmployeeID(ByVal employeeID As Integer) As Integer
        connOrdersSelect1 = dsDefault.GetReadOnlyConnection()
        cmOrdersSelect1 = connOrdersSelect1.GetCommand("SELECT COUNT(*) FROM [Orders] (NOLOCK) WHERE [EmployeeID] = @EmployeeID ", False)

        If cmOrdersSelect1.IDbCommand.Parameters.Count = 0 Then cmOrdersSelect1.IDbCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@EmployeeID", SqlDbType.Int))
        cmOrdersSelect1.SetParameter(0, employeeID)

        OrdersSelect1 = cmOrdersSelect1.FetchData()
        If OrdersSelect1.IsDBNull(0) Then
            Dim RecordCount As Integer = 0
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        Else
            Dim RecordCount As Integer = OrdersSelect1.GetInt32(0)
            OrdersSelect1.Close()
            dsDefault.CloseConnection(connOrdersSelect1)
            Return RecordCount
        End If
    End Function


    ''' <summary>
    ''' The IDataAdapter entry point. A dataset that is an OrdersDataSet is assigned to the typed OrdersSet field
    ''' and passed to the typed Fill overload, which loads all orders unless fillDataParameters is
    ''' set.
    ''' </summary>
    Public Overridable Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer Implements System.Data.IDataAdapter.Fill, IOrdersDataAdapter.Fill
        Me.OrdersSet = TryCast(dataSet, RALBETO.OrdersDataSet)
        If Not (Me.OrdersSet Is Nothing) Then
            Return Fill(Me.OrdersSet)
        End If

        Me.OrdersSet = New RALBETO.OrdersDataSet
        Dim rowsLoaded As Integer = Fill(Me.OrdersSet)
        dataSet.Merge(Me.OrdersSet)
        Return rowsLoaded
    End Function

    ''' <summary>
    ''' Unfiltered paged load. For example, startRow 0 with maxRows 50 is passed as-is to
    ''' LoadChildOrders.
    ''' </summary>
    Public Overridable Function FillPage(ByVal dataSet As OrdersDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer Implements IOrdersDataAdapter.FillPage
        InitializeMembers()
        Me.OrdersSet = dataSet

        Try
            LoadChildOrders(startRow, maxRows)
            dataSet.AcceptChanges()
        Finally
            Cleanup()
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Counts every order in the table. It pairs with FillPage the same way the keyed counts pair
    ''' with their FillPage variants.
    ''' </summary>
    Public Overridable Function GetRecordCount() As Integer
        InitializeMembers()
        Try
            Return GetInternalRecordCount()
        Finally
            Cleanup()
        End Try
    End Function


    ''' <summary>
    ''' Uses its own connection, command and reader fields, connOrdersSelect2, cmOrdersSelect2 and
    ''' OrdersSelect2, rather than the ones the keyed counts share. The query takes no parameter.
    ''' </summary>
    Private Function GetInternalRecordCount() As Integer
        connOrdersSelect2 = dsDefault.GetReadOnlyConnection()
        cmOrdersSelect2 = connOrdersSelect2.GetCommand("SELECT COUNT(*) FROM [Orders] (NOLOCK) ", False)

        OrdersSelect2 = cmOrdersSelect2.FetchData()
        If OrdersSelect2.IsDBNull(0) Then
            Dim RecordCount As Integer = 0
            OrdersSelect2.Close()
            dsDefault.CloseConnection(connOrdersSelect2)
            Return RecordCount
        Else
            Dim RecordCount As Integer = OrdersSelect2.GetInt32(0)
            OrdersSelect2.Close()
            dsDefault.CloseConnection(connOrdersSelect2)
            Return RecordCount
        End If
    End Function


    ''' <summary>
    ''' Creates the single OrderID parameter once and returns the same array on later calls. Its
    ''' Value must be set before a parameterless Fill, because that Fill parses Value.ToString as
    ''' the order ID.
    ''' </summary>
    Public Overridable Function GetFillParameters() As System.Data.IDataParameter() Implements System.Data.IDataAdapter.GetFillParameters
        If fillDataParameters Is Nothing Then
            Dim sqlParam As New System.Data.SqlClient.SqlParameter("OrderID", SqlDbType.Int)
            fillDataParameters = New System.Data.SqlClient.SqlParameter() {sqlParam}
        End If
        Return fillDataParameters
    End Function

    ''' <summary>
    ''' Saves every changed order in one transaction on the read-write connection. Any exception
    ''' rolls back all of the work and is rethrown. The method always returns 0.
    ''' </summary>
    Public Overridable Function Update(ByVal dataSet As DataSet) As Integer Implements IDataAdapter.Update, IOrdersDataAdapter.Update
        Dim typedSet As RALBETO.OrdersDataSet = CType(dataSet, RALBETO.OrdersDataSet)
        InitializeMembers()
        ' The connection is created with daCurrentTransaction, so a transaction set earlier
        ' through the Transaction property reaches the save.
        connDefault = Me.dsDefault.GetReadWriteConnection(Me.daCurrentTransaction)

        OrdersSet = typedSet

        If Not OrdersSet Is Nothing Then
            Try
                connDefault.BeginTransaction()

                ' rowOrders is the loop variable, so the save routines called inside the loop see
                ' the current row through that shared field.
                For Each rowOrders In OrdersSet.Orders

                    ' Rows that IsRowChanged does not report are skipped, so a dataset just filled
                    ' and accepted writes nothing.
                    If Deklarit.Data.Helpers.IsRowChanged(rowOrders) Then
                        ' ReadRowOrders runs before the branch below, which then checks RowState
                        ' and _Gxremove.
                        ReadRowOrders()

                        ' Added rows are inserted. Every other changed row is either deleted or
                        ' updated, depending on _Gxremove.
                        If rowOrders.RowState = DataRowState.Added Then
                            InsertOrders()
                        Else

                            If _Gxremove Then

                                Delete()
                            Else
                                UpdateOrders()


                            End If
                        End If
                    End If

                Next rowOrders

                connDefault.Commit()

                ' Changes are accepted in the dataset after the commit, so after a successful
                ' call the rows report Unchanged.
                dataSet.AcceptChanges()

            Catch e As Exception
                ' Rollback discards every insert, update and delete made in this call, not just
                ' the row that failed.
                connDefault.Rollback()
                Throw e

            Finally
                Cleanup()

            End Try
        Else

            ' Thrown when the dataset is Nothing; its message comes from the "nulldset" resource.
            Cleanup()
            Throw New ArgumentException(resourceManager.GetString("nulldset"))

        End If

        Return 0

    End Function


    ''' <summary>
    ''' Runs the detail load actions first and only then adds the detail row, so the added row
    ''' reflects whatever those actions set.
    ''' </summary>
    Private Sub LoadRowOrdersdetails()
        OnLoadActionsOrdersdetails()

        Call AddRowOrdersdetails()

    End Sub


    ''' <summary>
    ''' Paired before and after events for order and order-detail saves, using the
    ''' OrdersDetailsUpdateEventHandler and OrdersUpdateEventHandler delegates.
    ''' </summary>
    Public Event OrdersDetailsUpdating As OrdersDetailsUpdateEventHandler
    Public Event OrdersDetailsUpdated As OrdersDetailsUpdateEventHandler
    Public Event OrdersUpdating As OrdersUpdateEventHandler
    Public Event OrdersUpdated As OrdersUpdateEventHandler


End Class

''' <summary>
''' What callers reach on OrdersDataAdapter through this interface: IDataAdapter, the members the
''' adapter's Implements clauses name, and the fill overloads the grids call.
''' </summary>
Public Interface IOrdersDataAdapter
  Inherits IDataAdapter
#Region "Interface Methods"
  Overloads Function Fill(ByVal dataSet As System.Data.DataSet) As Integer
  Function FillPage(ByVal dataSet As OrdersDataSet, ByVal startRow As Integer, ByVal maxRows As Integer) As Integer
  Overloads Function Update(ByVal dataSet As DataSet) As Integer
#End Region
End Interface
