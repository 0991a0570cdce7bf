' Tests report-view adapters, most obtained from DataAdapterFactory, against orders and deliveries
' each test builds itself. NewDb starts from TestDb.Fresh, installs a SimpleDataAdapterFactory as
' the factory's shared Provider and inserts fixed lookup rows; each test calls it before asking
' the factory for an adapter. Line then adds one order line at a time, creating the order row on
' its first call. Lines turns the filled rows into OrderID/ProductID strings, so the asserts check
' both which lines came back and in what order.
Imports RALBETO

''' <summary>
''' The five report views the grids open through DataAdapterFactory (DeliveryRptView,
''' OrderListRptView, OrderRptView, PickingSlipView, PriceChangeReasonRptView), filled with the
''' grids' arguments on rows inserted into a fresh database.
''' </summary>
Public Class ReportViewTests

    ''' <summary>
    ''' Employees 1 Ann Lee and 2 Bob Kay; companies 1 "Acme Meats" and 2 "Best Foods"; products 1
    ''' to 3 of one type and packaging; vehicles 1 "ABC123" and 2 "XYZ9". The adapters come from a
    ''' SimpleDataAdapterFactory, as in the grids.
    ''' </summary>
    Private Shared Function NewDb() As TestDb
        Dim db = TestDb.Fresh()
        ' Provider is shared state on DataAdapterFactory, so it is set on every NewDb call, before
        ' any Get...DataAdapter call uses it.
        DataAdapterFactory.Provider = New SimpleDataAdapterFactory()
        ' Inserts without a column list rely on the column order of EmployeePosition, State,
        ' ProductType, ProductPackaging and Cypher. The Product insert selects n from 1, 2 and 3
        ' and builds 'P' || n and 'Product ' || n from it, giving P1 to P3 with zero for all
        ' twenty price levels.
        db.Exec("INSERT INTO EmployeePosition VALUES (1, 'Driver');
            INSERT INTO Employee (EmployeeID, EmployeeFirstName, EmployeeLastName, EmployeePositionID) VALUES (1, 'Ann', 'Lee', 1), (2, 'Bob', 'Kay', 1);
            INSERT INTO State VALUES (1, 'NSW');
            INSERT INTO Suburb (SuburbID, SuburbName, SuburbPostcode) VALUES (1, 'North', '2060');
            INSERT INTO Company (CompanyID, CompanyTruckRunNo, CompanyDeliveryPriority, CompanyTerminalNo, CompanyPricingLevel, CompanyInactive, CompanyAddress, CompanyWebsite, CompanyCode, CompanyName, SuburbID, StateID)
                VALUES (1, 1, 1, 1, 1, 0, '1 Road', '', 'AC', 'Acme Meats', 1, 1), (2, 1, 1, 1, 1, 0, '2 Road', '', 'BF', 'Best Foods', 1, 1);
            INSERT INTO ProductType VALUES (1, 'Beef');
            INSERT INTO ProductPackaging VALUES (1, 'Box');
            INSERT INTO Cypher VALUES ('C');
            INSERT INTO Product (ProductID, ProductInactive, ProductWeightBased" & String.Concat(Enumerable.Range(1, 20).Select(Function(i) ", PriceLvl" & i)) & ", ProductPLUCode, ProductEANBarcode, ProductAccountingCode, ProductDescription, ProductPrice, ProductTypeID, ProductPackagingID, CyhperType)
                SELECT n, 0, 0" & String.Concat(Enumerable.Repeat(", 0", 20)) & ", 'P' || n, n, 'A', 'Product ' || n, 0, 1, 1, 'C' FROM (SELECT 1 AS n UNION SELECT 2 UNION SELECT 3);
            INSERT INTO Vehicle (VehicleID, CarPlate) VALUES (1, 'ABC123'), (2, 'XYZ9');")
        Return db
    End Function

    ''' <summary>
    ''' A line of 4 of a product at 2.50; its order, of a company, taken by Ann Lee and ordered at
    ''' "ordered", is inserted with its first line.
    ''' </summary>
    Private Shared Sub Line(db As TestDb, orderID As Integer, companyID As Integer, ordered As String, productID As Integer, Optional reason As String = "", Optional inPickingList As Boolean = False)
        ' INSERT OR IGNORE makes a second Line for the same OrderID add only its detail line and
        ' keep the first order row; OrderNo becomes N followed by the ID, and both ordered and
        ' checkout dates take the ordered value.
        db.Exec("INSERT OR IGNORE INTO Orders (OrderID, OrderNote, OrderDelivery, OrderHalfPackaged, OrderPackaged, OrderPickup, OrderNo, OrderedDate, OrderInstructions, OrderCheckoutDate, OrderInactive, EmployeeID, CompanyID)
            VALUES (@p0, '', 1, 0, 0, 0, 'N' || @p0, @p2, '', @p2, 0, 1, @p1)", orderID, companyID, ordered)
        ' 4 at 2.50 gives the line total of 10 the OrderListRptView test expects; inPickingList is
        ' stored as 1 or 0.
        db.Exec("INSERT INTO OrdersDetails (OrderID, InPickingList, OrderItemWeightBased, OrderItemType, ItemUnitPrice, ItemQuantity, OrderItemQuantity, ProductPick, PriceChangeReason, OrderItemNote, ProductID)
            VALUES (@p0, @p1, 0, 'Each', 2.5, 4, 4, 0, @p2, '', @p3)", orderID, If(inPickingList, 1, 0), reason, productID)
    End Sub

    Private Shared Function Lines(table As DataTable) As String()
        ' Each row becomes "OrderID/ProductID", e.g. "2/1" for order 2's product 1 line, in the
        ' order the table holds them.
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("OrderID") & "/" & r("ProductID"))).ToArray()
    End Function

    <Fact>
    Public Sub DeliveryRptViewListsTheOrdersOfTheDriversDeliveriesWithThatPlateOnThatDay()
        Dim db = NewDb()
        For order = 1 To 5
            Line(db, order, 1, "2026-03-01 09:00:00", 1)
        Next
        ' Only delivery 1 is on 2 March with ABC123 and Ann Lee: delivery 2 is the next day, 3
        ' uses XYZ9 and 4 has Bob Kay, so orders 3, 4 and 5 should not appear.
        db.Exec("INSERT INTO Delivery (DeliveryID, DeliveryDate, VehicleID, EmployeeID) VALUES
            (1, '2026-03-02 00:00:00', 1, 1), (2, '2026-03-03 00:00:00', 1, 1), (3, '2026-03-02 00:00:00', 2, 1), (4, '2026-03-02 00:00:00', 1, 2);
            INSERT INTO DeliveryDetails (DeliveryID, OrderID, DeliveryPriority) VALUES (1, 1, 2), (1, 2, 1), (2, 3, 1), (3, 4, 1), (4, 5, 1);")
        Dim da = DataAdapterFactory.GetDeliveryRptViewDataAdapter()
        Dim ds As New DeliveryRptViewDataSet()

        ' Parts of the driver's names, the plate, and a date whose time of day the report is
        ' expected to ignore.
        da.Fill(ds, "An", "Le", "ABC123", #3/2/2026 2:30:00 PM#)

        ' Orders 2 then 1, following DeliveryPriority 1 before 2 rather than OrderID.
        Assert.Equal(New Object() {2, 1}, ds.DeliveryDetails.Rows.Cast(Of DataRow)().Select(Function(r) r("OrderID")).ToArray())
        Assert.Equal("Acme Meats", ds.DeliveryDetails.Rows(0)("CompanyName"))
        Assert.Equal(#3/2/2026#, ds.DeliveryDetails.Rows(0)("DeliveryDate"))
    End Sub

    <Fact>
    Public Sub OrderListRptViewListsTheLinesOfTheOrdersWithinTheDates()
        Dim db = NewDb()
        Line(db, 1, 1, "2026-03-02 10:00:00", 1)
        Line(db, 1, 1, "2026-03-02 10:00:00", 2)
        Line(db, 2, 2, "2026-03-03 18:00:00", 1)
        Line(db, 3, 1, "2026-03-04 09:00:00", 1)
        ' One second before the range starts, so order 4 is left out, like order 3 on 4 March.
        Line(db, 4, 1, "2026-03-01 23:59:59", 1)
        Dim da = DataAdapterFactory.GetOrderListRptViewDataAdapter()
        Dim ds As New OrderListRptViewDataSet()

        da.FillPage(ds, #3/2/2026#, #3/3/2026 11:59:59 PM#, 0, 60)

        Assert.Equal(New String() {"1/1", "1/2", "2/1"}, Lines(ds.OrdersDetails))
        Assert.Equal("Best Foods", ds.OrdersDetails(2)("CompanyName"))
        ' 4 × 2.50 = 10.
        Assert.Equal(10D, ds.OrdersDetails(2)("ItemTotalPrice"))
    End Sub

    <Fact>
    Public Sub APageSkipsItsStartRowsAndTheCountCountsEveryMatch()
        Dim db = NewDb()
        For order = 1 To 3
            Line(db, order, 1, "2026-03-02 10:00:00", 1)
        Next
        Dim da As New OrderListRptViewDataAdapter()
        Dim ds As New OrderListRptViewDataSet()

        ' Start row 1 skips the first of three one-line orders, and a page size of 1 keeps just
        ' order 2's line.
        da.FillPage(ds, #3/2/2026#, #3/2/2026 11:59:59 PM#, 1, 1)

        Assert.Equal(New String() {"2/1"}, Lines(ds.OrdersDetails))
        ' GetRecordCount ignores the paging and counts all three matches.
        Assert.Equal(3, da.GetRecordCount(#3/2/2026#, #3/2/2026 11:59:59 PM#))
    End Sub

    <Fact>
    Public Sub OrderRptViewListsTheLinesOfTheCompanysOrdersOfThatDay()
        Dim db = NewDb()
        Line(db, 1, 1, "2026-03-02 10:00:00", 1)
        Line(db, 1, 1, "2026-03-02 10:00:00", 2)
        Line(db, 2, 2, "2026-03-02 10:00:00", 1)
        Line(db, 3, 1, "2026-03-03 00:00:00", 1)
        ' 23:59:59 on 2 March is still that day, while order 3 at midnight on 3 March is not;
        ' order 2 belongs to company 2.
        Line(db, 4, 1, "2026-03-02 23:59:59", 1)
        Dim da = DataAdapterFactory.GetOrderRptViewDataAdapter()
        Dim ds As New OrderRptViewDataSet()

        ' The 3 PM time is expected not to narrow the day.
        da.Fill(ds, 1, #3/2/2026 3:00:00 PM#)

        Assert.Equal(New String() {"1/1", "1/2", "4/1"}, Lines(ds.OrdersDetails))
    End Sub

    <Fact>
    Public Sub PickingSlipViewListsTheOrdersLinesInThePickingListState()
        Dim db = NewDb()
        Line(db, 1, 1, "2026-03-02 10:00:00", 1, inPickingList:=True)
        Line(db, 1, 1, "2026-03-02 10:00:00", 2)
        Line(db, 2, 1, "2026-03-02 10:00:00", 1, inPickingList:=True)
        Dim da = DataAdapterFactory.GetPickingSlipViewDataAdapter()
        Dim ds As New PickingSlipViewDataSet()

        ' Expected to return only order 1's flagged line: order 1's other line is not in the
        ' picking list, and order 2's flagged line belongs to another order.
        da.FillPage(ds, 1, #3/2/2026 3:00:00 PM#, True, 1, 0, 60)

        Assert.Equal(New String() {"1/1"}, Lines(ds.OrdersDetails))
        Assert.Equal(True, ds.OrdersDetails(0)("InPickingList"))
    End Sub

    <Fact>
    Public Sub PriceChangeReasonRptViewListsTheRepricedLinesOfTheNamedCompaniesWithinTheDates()
        Dim db = NewDb()
        Line(db, 1, 1, "2026-03-02 10:00:00", 1, "Damaged")
        Line(db, 1, 1, "2026-03-02 10:00:00", 2)
        Line(db, 2, 2, "2026-03-02 10:00:00", 1, "Late")
        Line(db, 3, 1, "2026-03-05 10:00:00", 1, "Late")
        Dim da = DataAdapterFactory.GetPriceChangeReasonRptViewDataAdapter()
        Dim ds As New PriceChangeReasonRptViewDataSet()

        da.Fill(ds, "Acme", #3/1/2026#, #3/3/2026#)

        Assert.Equal(New String() {"1/1"}, Lines(ds.OrdersDetails))
        Assert.Equal("Ann", ds.OrdersDetails(0)("EmployeeFirstName"))
        Assert.Equal("Damaged", ds.OrdersDetails(0)("PriceChangeReason"))
    End Sub

End Class
